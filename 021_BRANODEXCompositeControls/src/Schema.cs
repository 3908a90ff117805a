/*
 * Represents one dossier schema with its lazily loaded dossiers and the selected dossier, which is
 * the root of a chain of selected Folder objects. FullPath shows that chain as a
 * backslash-separated path under "<Klantdossier>", and the Level flags tell which of five
 * selection levels have choices available. Changing a selection here or on a Folder calls
 * TouchLevels, so bound controls refresh all five flags at once.
 */
using BRANODEX.Configuration;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data.SqlClient;
using System.Data;

namespace BRANODEX.CompositeControls
{
    public class Schema : Notify
    {
        int id;
        string naam;
        Folder selectedDossier;
        List<Folder> _dossier;

        public int Id { get { return id; } set { id = value; RaisePropertyChanged("Id"); } }

        public string Naam { get { return naam; } set { naam = value; RaisePropertyChanged("Naam"); } }

        /// <summary>
        /// Appends the names down the selection chain, at most five segments. Example: dossier A
        /// with folders B and C gives "&lt;Klantdossier&gt;\A\B\C"; with no dossier the result is
        /// "&lt;Klantdossier&gt;", because the trailing backslash is trimmed.
        /// </summary>
        public string FullPath
        {
            get
            {
                StringBuilder pad = new StringBuilder(@"<Klantdossier>\");
                if (selectedDossier != null)
                {
                    pad.Append(selectedDossier.Naam + @"\");
                    if (this.selectedDossier.SelectedFolder != null)
                    {
                        pad.Append(this.selectedDossier.SelectedFolder.Naam + @"\");
                        if (this.selectedDossier.SelectedFolder.SelectedFolder != null)
                        {
                            pad.Append(this.selectedDossier.SelectedFolder.SelectedFolder.Naam + @"\");
                            if (this.selectedDossier.SelectedFolder.SelectedFolder.SelectedFolder != null)
                            {
                                pad.Append(this.selectedDossier.SelectedFolder.SelectedFolder.SelectedFolder.Naam + @"\");
                                if (this.selectedDossier.SelectedFolder.SelectedFolder.SelectedFolder.SelectedFolder != null)
                                {
                                    pad.Append(this.selectedDossier.SelectedFolder.SelectedFolder.SelectedFolder.SelectedFolder.Naam + @"\");
                                }
                            }
                        }
                    }
                }
                return pad.ToString().TrimEnd('\\');
            }
            // Assigning only raises the change notification; the value always comes from the
            // current selections.
            set { RaisePropertyChanged("FullPath"); }
        }

        public void TouchLevels()
        {
            RaisePropertyChanged("Level1");
            RaisePropertyChanged("Level2");
            RaisePropertyChanged("Level3");
            RaisePropertyChanged("Level4");
            RaisePropertyChanged("Level5");
        }

        public bool Level1
        {
            get { return true; }
        }

        /// <summary>
        /// Each level needs the previous one plus a selection one level up whose Folders list is
        /// not null. Reading Level2 to Level5 reads Folders, so the first read can query the
        /// database.
        /// </summary>
        public bool Level2
        {
            get { return this.Level1 && this.selectedDossier != null && this.selectedDossier.Folders != null; }
        }

        public bool Level3
        {
            get { return this.Level2 && this.selectedDossier.SelectedFolder != null && this.selectedDossier.SelectedFolder.Folders != null; }
        }

        public bool Level4
        {
            get { return this.Level3 && this.selectedDossier.SelectedFolder.SelectedFolder != null && this.selectedDossier.SelectedFolder.SelectedFolder.Folders != null; }
        }

        public bool Level5
        {
            get { return this.Level4 && this.selectedDossier.SelectedFolder.SelectedFolder.SelectedFolder != null && this.selectedDossier.SelectedFolder.SelectedFolder.SelectedFolder.Folders != null; }
        }

        public Folder SelectedDossier
        {
            get
            {
                return selectedDossier;
            }
            // Clearing the new dossier's folder selection also raises that Folder's notifications;
            // the FullPath assignment only triggers a notification.
            set
            {
                selectedDossier = value;
                RaisePropertyChanged("SelectedDossier");
                if (selectedDossier != null)
                {
                    selectedDossier.SelectedFolder = null;
                }
                this.FullPath = Naam;
                this.TouchLevels();
            }
        }

        /// <summary>
        /// Loaded once with this schema's distinct dossier ids; no rows give an empty list, not
        /// null.
        /// </summary>
        public List<Folder> Dossier
        {
            get
            {
                if (_dossier == null)
                {
                    using (var cn = new SqlConnection(ConfigService.Current.SqlConnectionString))
                    {
                        cn.Open();
                        using (SqlDataAdapter da = new SqlDataAdapter(String.Format(@"SELECT distinct dossier_id FROM tblExplFoldersDossierSchemas WHERE DossierSchemaID = {0}", this.Id), cn))
                        {
                            var dt = new DataTable();
                            da.Fill(dt);
                            _dossier = new List<Folder>(from row in dt.AsEnumerable()
                                                        select new Folder(this, row.Field<string>("Dossier_id")));
                        }
                    }
                }

                return _dossier;
            }
            set { _dossier = value; RaisePropertyChanged("Dossier"); }
        }

        public Schema(int Id, string Naam)
        {
            this.Id = Id;
            this.Naam = Naam;
        }

        /// <summary>
        /// Clears the selection first; an unknown name leaves SelectedDossier null, and Dossiers
        /// then skips the subfolders.
        /// </summary>
        public void SetDossier(string DossierNaam)
        {
            this.SelectedDossier = null;
            foreach (var dossier in Dossier)
            {
                if (dossier.Naam == DossierNaam)
                {
                    this.SelectedDossier = dossier;
                    return;
                }
            }
        }
    }
}
