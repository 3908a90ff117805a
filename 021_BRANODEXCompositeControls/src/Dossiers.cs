/*
 * Loads the list of dossier schemas from the database and keeps, per storage type, one
 * application-level setting that holds a default folder path for each schema. The setting is a
 * string of "id:path" entries joined by "|", where path is a schema's FullPath with the
 * "<Klantdossier>\" prefix removed. Bewaar writes the current selections into it, and HasChanges
 * compares them with it. SetCurrentSchemaDossier reads it back by walking each path down the
 * Schema and Folder selections, and the GetDefaultPath overloads turn a stored entry into a usable
 * path.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using BRANODEX.Configuration;
using System.Windows.Forms;
using System.IO;
using System.Data;
using System.Data.SqlClient;

namespace BRANODEX.CompositeControls
{
    public class Dossiers : Notify
    {
        /// <summary>
        /// Setting key used by every read and write here; its last part is the storage type name,
        /// so each OpslagType keeps its own defaults.
        /// </summary>
        private readonly Setter _opslagPadSetter;
        Schema selectedSchema;
        List<Schema> schemas;

        public Schema SelectedSchema { get { return selectedSchema; } set { selectedSchema = value; RaisePropertyChanged("SelectedSchema"); } }

        public List<Schema> Schemas { get { return schemas; } set { RaisePropertyChanged("Schemas"); } }

        /// <summary>
        /// Schemas are read once, ordered by name; with SetCurrentSetting true the saved defaults
        /// are applied right after loading, which needs the schema list to exist first.
        /// </summary>
        public Dossiers(OpslagType type, bool SetCurrentSetting = false)
        {
            _opslagPadSetter = new Setter(ConfigLevel.Application, "RegisterDocument", "DefaultPaths", type.ToString());
            using (var cn = new SqlConnection(ConfigService.Current.SqlConnectionString))
            {
                cn.Open();
            
                var sb = new StringBuilder();
                sb.Append("SELECT DossierSchemaId, DossierSchemaNaam FROM tblExplFoldersParent ORDER BY DossierSchemaNaam");

                using (SqlDataAdapter da = new SqlDataAdapter(sb.ToString(), cn))
                {
                    var dt = new DataTable();
                    da.Fill(dt);
                    schemas = new List<Schema>(from row in dt.AsEnumerable()
                                               select new Schema(row.Field<int>("DossierSchemaId"), row.Field<string>("DossierSchemaNaam")));
                }
            }

            if (SetCurrentSetting)
                SetCurrentSchemaDossier();
        }

        /// <summary>
        /// Only schemas with a selected dossier are written, so a schema whose selection was
        /// cleared loses its stored default. Example: schema 3 with dossier A and folder B has
        /// FullPath "&lt;Klantdossier&gt;\A\B" and is written as "3:A\B".
        /// </summary>
        public void Bewaar()
        {
            var path = new StringBuilder();
            var sep = "";
            foreach (var item in this.Schemas)
            {
                if (item.SelectedDossier != null)
                {
                    path.AppendFormat("{0}{1}:{2}", sep, item.Id, item.FullPath.Replace(@"<Klantdossier>\", ""));
                    // After the first written entry, each following entry is prefixed with "|", so
                    // the result never starts with one.
                    sep = "|";
                }
            }
            ConfigService.Current.SetVariable<string>(_opslagPadSetter, path.ToString());

        }

        /// <summary>
        /// Only schemas with a selected dossier are compared, so clearing a selection alone does
        /// not count as a change; each comparison reads the setting again through GetDefaultPath.
        /// </summary>
        public bool HasChanges
        {
            get
            {
                foreach (var item in this.Schemas)
                {
                    if (item.SelectedDossier != null)
                    {
                        if (item.FullPath.Replace(@"<Klantdossier>\", "") != GetDefaultPath(item.Id))
                        { return true; }
                    }
                }
                return false;
            }
        }

        public void SetCurrentSchemaDossier()
        {
            foreach (var item in schemas)
            {
                var pad = GetDefaultPath(item.Id);
                if (!String.IsNullOrWhiteSpace(pad))
                {
                    // The first segment names the dossier and the rest name subfolders from the
                    // top down; Split always yields at least one element.
                    var folders = pad.Split(Path.DirectorySeparatorChar);
                    if (folders.Length >= 1)
                    {
                        item.SetDossier(folders[0]);
                        // If the dossier name is not found, SelectedDossier stays null and the
                        // walk stops at once.
                        SetCurrentDefaultFolder(item.SelectedDossier, folders, 1);
                    }
                }
            }
        }


        public string GetDefaultPath(int SchemaId)
        {
            var draadPad = ConfigService.Current.GetVariable<string>(_opslagPadSetter, null);
            if (draadPad == null)
                return null;
            // Entries that do not split into exactly two parts on ':' are skipped, including one
            // whose path itself contains ':'. The first entry with a matching id wins; no match or
            // no setting gives null.
            var parts = draadPad.Split('|');
            if (parts.Length == 0)
                return null;

            for (int i = 0; i < parts.Length; i++)
            {
                var voorkeur = parts[i].Split(':');
                if (voorkeur.Length == 2)
                {
                    int schemaId = -1;
                    if (int.TryParse(voorkeur[0], out schemaId))
                    {
                        if (schemaId == SchemaId)
                        {
                            return voorkeur[1];
                        }
                    }
                }
            }
            return null;
        }
        /// <summary>
        /// A stored path starting with "Jaar\" gets the year inserted after that first segment:
        /// "Jaar\Post" with Jaar 2023 becomes "Jaar\2023\Post", and Jaar 0 means the current year.
        /// With no stored path the builder starts empty, so this overload returns an empty string
        /// rather than null.
        /// </summary>
        public string GetDefaultPath(int SchemaId, int Jaar)
        {
            StringBuilder pad = new StringBuilder(this.GetDefaultPath(SchemaId));
            if (pad.ToString().IndexOf(@"Jaar" + @"\") == 0)
            {
                if (Jaar == 0)
                    Jaar = DateTime.Today.Year;
                // The replace is limited to the first four characters, so a later "Jaar" in the
                // path is left alone.
                pad.Replace(@"Jaar", @"Jaar" + @"\" + Jaar.ToString(), 0, 4);
            }
            return pad.ToString();
        }
        /// <summary>
        /// A null year means the current year. An empty path or an empty Zoekcode returns the
        /// relative path unchanged; otherwise it is placed under the configured DigitaalDossier
        /// root and the Zoekcode folder.
        /// </summary>
        public string GetDefaultPath(int SchemaId, string Zoekcode, int? Jaar = null)
        {
            var pad = this.GetDefaultPath(SchemaId, Jaar ?? DateTime.Today.Year);
            if (String.IsNullOrWhiteSpace(pad))
                return pad;
            if (String.IsNullOrWhiteSpace(Zoekcode))
                return pad;
            return ConfigService.Current.DigitaalDossier + @"\" + Zoekcode + @"\" + pad.ToString();
        }
        /// <summary>
        /// Selects pad[padIndex] in folder and recurses into the new selection; it stops when a
        /// name is not found, because the selection is then null, or when all segments are used.
        /// </summary>
        private void SetCurrentDefaultFolder(Folder folder, string[] pad, int padIndex)
        {
            if (folder == null)
                return;
            if (padIndex >= pad.Length)
                return;

            folder.SetFolder(pad[padIndex]);

            SetCurrentDefaultFolder(folder.SelectedFolder, pad, padIndex + 1);



        }
    }
}
