/*
 * Represents one node in a dossier's folder tree: a node without Parent is the dossier itself, and
 * each child is a subfolder one level deeper, down to four subfolder levels. Folders lazily
 * queries the distinct names one level down, filtering on the names of the node and all its
 * ancestors. Setting SelectedFolder picks one child, clears that child's own selection and makes
 * the owning Schema raise notifications for FullPath and its Level flags. A Schema and its chain
 * of selected Folders thus form the current path.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using BRANODEX.Configuration;
using System.Data.SqlClient;
using System.Data;

namespace BRANODEX.CompositeControls
{
    public class Folder : Notify
    {
        Schema scheme;
        Folder parent;
        string naam;
        /// <summary>
        /// Only the direct child selection is held here; deeper selections live on the selected
        /// child.
        /// </summary>
        Folder selectedFolder;
        List<Folder> _folders;

        public Schema Scheme { get { return scheme; } set { scheme = value; RaisePropertyChanged("Scheme"); } }

        public Folder Parent { get { return parent; } set { parent = value; RaisePropertyChanged("Parent"); } }

        public String Naam { get { return naam; } set { naam = value; RaisePropertyChanged("Naam"); } }

        public Folder SelectedFolder
        {
            get
            {
                return selectedFolder;
            }
            // Clearing the new child's selection keeps a stale deeper choice from surviving when a
            // branch is picked again. The assignment to Scheme.FullPath only raises its change
            // notification, because the path is rebuilt from the selections.
            set
            {
                selectedFolder = value;
                RaisePropertyChanged("SelectedFolder");
                if (selectedFolder != null)
                {
                    this.Scheme.FullPath = selectedFolder.Naam;
                    selectedFolder.SelectedFolder = null;
                }
                this.Scheme.TouchLevels();
            }
        }

        public List<Folder> Folders
        {
            // The depth counted through Parent picks the column: a dossier lists Submap1, its
            // child Submap2, and so on up to Submap4. A node four levels below the dossier builds
            // no query and returns null, which ends the tree. The names are bound as @Naam1 to
            // @NaamN from the topmost ancestor down, with null bound as an empty string.
            get
            {
                if (_folders == null)
                {
                    using (var cn = new SqlConnection(ConfigService.Current.SqlConnectionString))
                    {
                        cn.Open();

                        var sb = new StringBuilder();
                        var namen = new List<string>();
                        if (this.Parent == null)
                        {
                            sb.AppendFormat(@"SELECT distinct Submap1 as Map FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID = {0} AND Dossier_id = @Naam1 ORDER BY Submap1", this.scheme.Id);
                            namen.Add(this.Naam);
                        }
                        else if (this.Parent.Parent == null)
                        {
                            sb.AppendFormat(@"SELECT distinct Submap2 as Map FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID = {0} AND Dossier_id = @Naam1 AND Submap1 = @Naam2 ORDER BY Submap2", this.scheme.Id);
                            namen.Add(this.Parent.Naam);
                            namen.Add(this.Naam);
                        }
                        else if (this.Parent.Parent.Parent == null)
                        {
                            sb.AppendFormat(@"SELECT distinct Submap3 as Map FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID = {0} AND Dossier_id = @Naam1 AND Submap1 = @Naam2 AND Submap2 = @Naam3 ORDER BY Submap3", this.scheme.Id);
                            namen.Add(this.Parent.Parent.Naam);
                            namen.Add(this.Parent.Naam);
                            namen.Add(this.Naam);
                        }
                        else if (this.Parent.Parent.Parent.Parent == null)
                        {
                            sb.AppendFormat(@"SELECT distinct Submap4 as Map FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID = {0} AND Dossier_id = @Naam1 AND Submap1 = @Naam2 AND Submap2 = @Naam3 AND Submap3 = @Naam4 ORDER BY Submap4", this.scheme.Id);
                            namen.Add(this.Parent.Parent.Parent.Naam);
                            namen.Add(this.Parent.Parent.Naam);
                            namen.Add(this.Parent.Naam);
                            namen.Add(this.Naam);
                        }
                        if (sb.Length == 0)
                            return null;
                        using (SqlDataAdapter da = new SqlDataAdapter(sb.ToString(), cn))
                        {
                            for (int i = 0; i < namen.Count; i++)
                                da.SelectCommand.Parameters.AddWithValue("@Naam" + (i + 1), namen[i] ?? "");
                            var dt = new DataTable();
                            da.Fill(dt);
                            // No rows leave _folders null. A single row holding NULL or blank text
                            // means the path exists but has no deeper level, so null is returned.
                            // Null results are not cached, so the next read queries the database
                            // again.
                            if (dt.Rows.Count > 0)
                            {
                                if (dt.Rows.Count == 1)
                                {
                                    if (dt.Rows[0].ItemArray.Length == 0)
                                        return null;
                                    if (dt.Rows[0].ItemArray[0] == null)
                                        return null;
                                    if (dt.Rows[0].ItemArray[0] == System.DBNull.Value)
                                        return null;
                                    if (String.IsNullOrWhiteSpace(dt.Rows[0].ItemArray[0].ToString()))
                                        return null;
                                }

                                // Each child shares this node's Schema and gets this node as
                                // Parent, which is how its own query finds its depth.
                                _folders = new List<Folder>(from row in dt.AsEnumerable()
                                                            select new Folder(scheme, row.Field<string>("Map"), this));
                            }
                        }
                    }
                }

                return _folders;
            }
            private set { _folders = value; RaisePropertyChanged("Folders"); }

        }

        public Folder(Schema DossierSchema, string Naam)
        {
            scheme = DossierSchema;
            this.Naam = Naam;
        }

        /// <summary>
        /// Used for subfolders; the two-argument constructor creates a dossier-level node without
        /// Parent.
        /// </summary>
        public Folder(Schema DossierSchema, string Naam, Folder Parent)
            : this(DossierSchema, Naam)
        {
            this.Parent = Parent;
        }

        /// <summary>
        /// Clears the selection first, then selects the first child whose name matches exactly and
        /// case-sensitively. An unknown name or a missing child list leaves the selection null,
        /// which stops SetCurrentDefaultFolder in Dossiers.
        /// </summary>
        public void SetFolder(string FolderNaam)
        {
            this.SelectedFolder = null;
            foreach (var folder in Folders ?? Enumerable.Empty<Folder>())
            {
                if (folder.Naam == FolderNaam)
                {
                    this.SelectedFolder = folder;
                    return;
                }
            }
        }
    }
}
