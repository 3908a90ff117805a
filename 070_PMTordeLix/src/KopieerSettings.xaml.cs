/*
 * Lets the user set, for each code of a three-level bridge scheme, the percentage used when
 * budgets are copied, either as general rules (CompanyID 0) or for the single relation passed to
 * the constructor. FillData reads every scheme code for the configured language, with its stored
 * percentage, into AllLevels. Level3, Level2 and Level1 are filtered views of that list, each
 * driven by the item selected one level up. Changing an item's Percentage calls back into the
 * window, which pushes the value down to every descendant, so setting a top code, or the balance
 * or profit-and-loss default, rewrites its whole subtree. Opslaan replaces all stored rules for
 * the current CompanyID in one batch, Verwijder deletes them, and both reload the data.
 */
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using System.ComponentModel;

using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.CompositeControls;
using Setter = BRANODEX.Configuration.Setter;

namespace PM_TordeLix
{
    public partial class KopieerSettings : Window, INotifyPropertyChanged, IDataErrorInfo
    {
        #region PROPERTIES

        /// <summary>
        /// Created in the constructor and shared by loading, saving and deleting; its batch list is
        /// cleared before and after each save or delete so statements never carry over between
        /// actions.
        /// </summary>
        DataBase DB;
        public event PropertyChangedEventHandler PropertyChanged;    // voor data-binding, nodig voor melding van wijziging van scalar

        private Miscelaneous MC = new Miscelaneous();
        /// <summary>
        /// Language code read once in the constructor (default "NL"), used to select scheme rows by
        /// LanguageID.
        /// </summary>
        private string sTaal = "";
        /// <summary>
        /// Relation from the constructor; it becomes the CompanyID when relation-specific rules are
        /// chosen and is also used to look up the name and customer number.
        /// </summary>
        private int iRelatieID = -1;
        /// <summary>
        /// The indexer below only removes entries from this dictionary; nothing in this window adds
        /// to it, because the error text there stays empty.
        /// </summary>
        public Dictionary<string, string> ValidationErrors = new Dictionary<string, string>();

        /// <summary>
        /// Configuration key from which the language code is read.
        /// </summary>
        readonly Setter _taalSetter = new Setter("TordeLix", "LocalSettings", "Taal");

        private string bedrijfsNaam;
        protected void RaisePropertyChanged(string Eigenschap)
        {
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(Eigenschap));
            }
        }
        #endregion
        #region IDataErrorInfo Members
        public string Error
        {
            get { return null; }
        }
        /// <summary>
        /// The error text starts empty and is never filled, so every field validates without error
        /// (null); the only effect is removing any stored entry for that field name.
        /// </summary>
        public string this[string fieldName]
        {
            get
            {
                string error = "";
                if (ValidationErrors.ContainsKey(fieldName)) ValidationErrors.Remove(fieldName);
                if (error.Length > 0)
                {
                    ValidationErrors.Add(fieldName, error);
                    return error;
                }
                else return null;
            }
        }
        #endregion

        #region COMMANDS

        public double BalansWaarden { get; set; }
        public double WenVWaarden { get; set; }

        public RelayCommand OpslaanCommand { get; set; }
        public RelayCommand VerwijderCommand { get; set; }
        public RelayCommand SetToTopLevelCommand { get; set; }
        public RelayCommand SetToGroepLevelCommand { get; set; }
        public RelayCommand SetToSubGroepLevelCommand { get; set; }

        /// <summary>
        /// allLevels holds every scheme row; level3, level2 and level1 hold the lists shown per
        /// level, each a subset of allLevels or null.
        /// </summary>
        private List<BudgetCopyData> allLevels = new List<BudgetCopyData>();
        private List<BudgetCopyData> level3 = new List<BudgetCopyData>();
        private List<BudgetCopyData> level2 = new List<BudgetCopyData>();
        private List<BudgetCopyData> level1 = new List<BudgetCopyData>();

        private BudgetCopyData level3Item;
        private BudgetCopyData level2Item;
        private BudgetCopyData level1Item;

        /// <summary>
        /// One scheme code with its percentage. Level 3 is a top code (Parent "0"), level 2 a group
        /// below it, level 1 the lowest code.
        /// </summary>
        public class BudgetCopyData : INotifyPropertyChanged, IDataErrorInfo
        {
            public delegate void SetPercentage(BudgetCopyData Item, double? Percentage);

            /// <summary>
            /// The Percentage setter invokes this callback without a null check, so it must be
            /// assigned before Percentage is first set; FillData's object initializer lists it
            /// first for that reason.
            /// </summary>
            public SetPercentage UpdatePercentage;
            
            public event PropertyChangedEventHandler PropertyChanged;    // voor data-binding, nodig voor melding van wijziging van scalar

            protected void RaisePropertyChanged(string Eigenschap)
            {
                if (PropertyChanged != null)
                {
                    PropertyChanged(this, new PropertyChangedEventArgs(Eigenschap));
                }
            }
            #region IDataErrorInfo Members
            public string Error
            {
                get { return null; }
            }

            public string this[string fieldName]
            {
                get
                {
                    string error = "";
                    if (ValidationErrors.ContainsKey(fieldName)) ValidationErrors.Remove(fieldName);
                    if (error.Length > 0)
                    {
                        ValidationErrors.Add(fieldName, error);
                        return error;
                    }
                    else return null;
                }
            }
            #endregion


            public string BridgeCode
            {
                get
                {
                    return bridgeCode;
                }
                set
                {
                    bridgeCode = value;
                    RaisePropertyChanged("BridgeCode");
                }
            }

            public string Description
            {
                get
                {
                    return description;
                }
                set
                {
                    description = value;
                    RaisePropertyChanged("Description");
                }
            }

            /// <summary>
            /// The setter calls the callback before notifying, and the callback sets Percentage on
            /// the child items, so one assignment can cascade down the tree before this item's own
            /// PropertyChanged is raised.
            /// </summary>
            public double? Percentage
            {
                get
                {
                    return percentage;
                }
                set
                {
                    percentage = value;
                    UpdatePercentage(this, percentage);
                    RaisePropertyChanged("Percentage");
                }
            }

            public string PLB
            {
                get
                {
                    return pLB;
                }
                set
                {
                    pLB = value;
                    RaisePropertyChanged("PLB");
                }
            }

            /// <summary>
            /// BridgeCode of the parent item, or "0" for a top code; FillData maps a database null
            /// to "0".
            /// </summary>
            public string Parent
            {
                get
                {
                    return parent;
                }
                set
                {
                    parent = value;
                    RaisePropertyChanged("Parent");
                }
            }

            public int Level
            {
                get
                {
                    return level;
                }
                set
                {
                    level = value;
                    RaisePropertyChanged("Level");
                }
            }

            /// <summary>
            /// These private auto-properties are the storage; the public wrappers above add change
            /// notification and, for Percentage, the cascade.
            /// </summary>
            private string bridgeCode { get; set; }
            private string description { get; set; }
            private double? percentage { get; set; }
            private string pLB { get; set; }
            private string parent { get; set; }
            private int level { get; set; }
            public Dictionary<string, string> ValidationErrors = new Dictionary<string, string>();
        }
        #endregion
        #region SETTINGS
        public string BedrijfsNaam
        {
            get
            {
                return bedrijfsNaam;
            }
            set
            {
                bedrijfsNaam = value;
                RaisePropertyChanged("BedrijfsNaam");
            }
        }

        public List<BudgetCopyData> AllLevels
        {
            get
            {
                return allLevels;
            }
            set
            {
                allLevels = value;
                RaisePropertyChanged("AllLevels");
            }
        }

        /// <summary>
        /// Assigning any list, null included, clears Level3Item, whose setter nulls Level2, which
        /// clears Level2Item and Level1 in turn, so no lower selection survives a new top list.
        /// </summary>
        public List<BudgetCopyData> Level3
        {
            get
            {
                return level3;
            }
            set
            {
                level3 = value;
                RaisePropertyChanged("Level3");
                Level3Item = null;
            }
        }

        public List<BudgetCopyData> Level2
        {
            get
            {
                return level2;
            }
            set
            {
                level2 = value;
                RaisePropertyChanged("Level2");
                Level2Item = null;
            }
        }

        public List<BudgetCopyData> Level1
        {
            get
            {
                return level1;
            }
            set
            {
                level1 = value;
                RaisePropertyChanged("Level1");
                Level1Item = null;
            }
        }

        private IList selectedLevel3Items;
        public IList SelectedLevel3Items
        {
            get
            {
                return selectedLevel3Items;
            }
            set
            {
                selectedLevel3Items = value;
                RaisePropertyChanged("SelectedLevel3Items");
            }
        }
        /// <summary>
        /// Selecting a top item fills Level2 with its direct children, matched by Parent equal to
        /// its BridgeCode; e.g. selecting code "1000" shows every row whose Parent is "1000".
        /// Clearing it sets Level2 to null, which clears the levels below. Any exception is
        /// swallowed by the empty catch, and then the notification is not raised.
        /// </summary>
        public BudgetCopyData Level3Item
        {
            get
            {
                return level3Item;
            }
            set
            {
                try
                {
                    level3Item = value;
                    if (level3Item != null)
                    {
                        Level2 = AllLevels.Where(f => (f.Parent ?? "0") == level3Item.BridgeCode).ToList();
                    }
                    else Level2 = null;
                    RaisePropertyChanged("Level3Item");
                }
                catch
                {

                }
            }
        }

        /// <summary>
        /// Same as Level3Item one level down: a selected group fills Level1 with its children, and
        /// null clears Level1 and Level1Item.
        /// </summary>
        public BudgetCopyData Level2Item
        {
            get
            {
                return level2Item;
            }
            set
            {
                try
                {
                    level2Item = value;
                    if (level2Item != null)
                    {
                        Level1 = AllLevels.Where(f => (f.Parent ?? "0") == level2Item.BridgeCode).ToList();
                    }
                    else Level1 = null;
                    RaisePropertyChanged("Level2Item");
                }
                catch
                {

                }
            }
        }

        public BudgetCopyData Level1Item
        {
            get
            {
                return level1Item;
            }
            set
            {
                try
                {
                    level1Item = value;
                    RaisePropertyChanged("Level1Item");
                }
                catch
                {

                }
            }
        }

        private bool isRelatieRegels = false;
        /// <summary>
        /// The two flags are kept opposite; the other one is written through its field so its
        /// setter, and a second FillData, does not run. Becoming true reloads the relation's rules;
        /// setting it to false only flips the flags without reloading.
        /// </summary>
        public bool IsRelatieRegels
        {
            get
            {
                return isRelatieRegels;
            }
            set
            {
                isRelatieRegels = value;
                isAlgemeneRegels = !value;
                if (isRelatieRegels)
                {
                    FillData();
                }

                RaisePropertyChanged("IsRelatieRegels");
            }
        }

        private bool isAlgemeneRegels = true;
        /// <summary>
        /// Mirror of IsRelatieRegels: becoming true reloads the general rules stored under
        /// CompanyID 0.
        /// </summary>
        public bool IsAlgemeneRegels
        {
            get
            {
                return isAlgemeneRegels;
            }
            set
            {
                isAlgemeneRegels = value;
                isRelatieRegels = !value;

                if (isAlgemeneRegels)
                {
                    FillData();
                }
                RaisePropertyChanged("IsAlgemeneRegels");
            }
        }

        private double balansPercentage;
        /// <summary>
        /// Applies the value to each top-level balance item (PLB "B"), and each assignment cascades
        /// through UpdatePercentLevel to all of its descendants. In the constructor AllLevels is
        /// still empty, so there the value is only stored.
        /// </summary>
        public double BalansPercentage
        {
            get
            {
                return balansPercentage;
            }
            set
            {
                balansPercentage = value;
                RaisePropertyChanged("BalansPercentage");
                foreach(BudgetCopyData item in AllLevels)
                {
                    if(item.PLB == "B" && item.Parent == "0")
                    {
                        item.Percentage = balansPercentage;
                    }
                }
            }
        }

        private double venwPercentage;
        /// <summary>
        /// Same as BalansPercentage, but for the top-level profit-and-loss items (PLB "P").
        /// </summary>
        public double VenWPercentage
        {
            get
            {
                return venwPercentage;
            }
            set
            {
                venwPercentage = value;
                RaisePropertyChanged("VenWPercentage");
                foreach (BudgetCopyData item in AllLevels)
                {
                    if (item.PLB == "P" && item.Parent == "0")
                    {
                        item.Percentage = venwPercentage;
                    }
                }
            }
        }

        private bool showBalansRekeningen;
        /// <summary>
        /// Turning this on replaces Level3 with the top-level balance codes, which also clears
        /// every selection below; turning it off leaves the lists unchanged.
        /// </summary>
        public bool ShowBalansRekeningen
        {
            get
            {
                return showBalansRekeningen;
            }
            set
            {
                showBalansRekeningen = value;
                if(showBalansRekeningen)
                Level3 = AllLevels.Where(f => (f.Parent ?? "0") == "0" && f.PLB == "B").ToList();
                RaisePropertyChanged("ShowBalansRekeningen");
            }
        }

        private bool showVenWRekeningen;
        /// <summary>
        /// Turning this on shows the top-level profit-and-loss codes instead, with the same
        /// clearing of selections.
        /// </summary>
        public bool ShowVenWRekeningen
        {
            get
            {
                return showVenWRekeningen;
            }
            set
            {
                showVenWRekeningen = value;
                if (showVenWRekeningen)
                Level3 = AllLevels.Where(f => (f.Parent ?? "0") == "0" && f.PLB == "P").ToList();
                RaisePropertyChanged("ShowVenWRekeningen");
            }
        }
        #endregion

        /// <summary>
        /// The two default percentages are read before FillData, while AllLevels is empty, so they
        /// are not pushed onto rows and the loaded rows keep their stored percentages. The commands
        /// are created before FillData so bindings find them.
        /// </summary>
        public KopieerSettings(int RelatieID)
        {
            InitializeComponent();
            DB = new DataBase(ConfigService.Current.OdbcConnectionString);
           
            sTaal = ConfigService.Current.GetVariable(_taalSetter, "NL");

            iRelatieID = RelatieID;
            BalansPercentage = ConfigService.Current.GetVariable(ConfigService.Current.ModuleName, this.Name, "BudgetBalansWaardenAanpassenMet", 0);
            VenWPercentage = ConfigService.Current.GetVariable(ConfigService.Current.ModuleName, this.Name, "BudgetWinstEnVerliesWaardenAanpassenMet", 0);

            OpslaanCommand = new RelayCommand(param => this.Opslaan());
            VerwijderCommand = new RelayCommand(param => this.Verwijder());

            SetToTopLevelCommand = new RelayCommand(param => SetToTopLevel(), param => CanSetToTopLevel());
            SetToGroepLevelCommand = new RelayCommand(param => SetToGroepLevel(), param => CanSetToGroepLevel());
            SetToSubGroepLevelCommand = new RelayCommand(param => SetToSubGroepLevel(), param => CanSetToSubGroepLevel());

            // The customer number is appended to the company name for display; e.g. name "A" and
            // number "12" give "A - 12".
            string KlantNr = DB.GetValue("KlantNr", "Klanten", string.Format("RelatieID = {0}", iRelatieID), "").ToString();


            BedrijfsNaam = DB.GetValue("BedrijfsNaam", "tblNaw", string.Format("RelatieID = {0}", iRelatieID), "").ToString() + " - " + KlantNr;
            // isAlgemeneRegels starts true, so the general rules (CompanyID 0) are loaded first.
            FillData();
        }

        /// <summary>
        /// Resets each shown top code to the default for its kind: "B" gets BalansPercentage and
        /// anything else gets VenWPercentage, and each value cascades to that code's subtree.
        /// </summary>
        private void SetToTopLevel()
        {
            if (level3 == null) return;
            foreach (BudgetCopyData item in level3)
            {
                item.Percentage = item.PLB=="B" ? BalansPercentage : VenWPercentage;
            }
        }

        private bool CanSetToTopLevel()
        {
            if (Level3 == null) return false;
            return true;
        }

        /// <summary>
        /// Copies the selected top item's percentage onto every visible group item, and each copy
        /// cascades to that group's children; e.g. a top code at 5 makes each shown group and its
        /// codes 5.
        /// </summary>
        private void SetToGroepLevel()
        {
            if (level2 == null) return;

            if(Level3Item!=null)
            foreach (BudgetCopyData item in level2)
            {
                item.Percentage = Level3Item.Percentage;
            }
        }

        private bool CanSetToGroepLevel()
        {
            if (Level2 == null || Level3Item == null) return false;
            return true;
        }

        /// <summary>
        /// Copies the selected group's percentage onto every visible lowest-level code; level-1
        /// items do not cascade further.
        /// </summary>
        private void SetToSubGroepLevel()
        {
            if (level1 == null) return;
            if (Level2Item != null)
                foreach (BudgetCopyData item in level1)
                {
                    item.Percentage = Level2Item.Percentage;
                }
        }
        private bool CanSetToSubGroepLevel()
        {
            if (Level1 == null || Level2Item==null) return false;
            return true;
        }
        /// <summary>
        /// Shows a wait cursor while it loads, and reset at the end.
        /// </summary>
        private void FillData(int RelatieId = -1)
        {
            System.Windows.Input.Mouse.OverrideCursor = System.Windows.Input.Cursors.Wait;

            int iCompanyID = DB.GetCount("bb_copybudgetrules", "CompanyID = " + iRelatieID.ToString());
            // CompanyID 0 selects the general rules, otherwise the relation's own rules.
            if (IsAlgemeneRegels)
            {
                iCompanyID = 0;
            } 
            else
            {
                iCompanyID = iRelatieID;
            }

            // Single quotes in the language code are doubled so the value stays one SQL string
            // literal.
            string taal = sTaal?.Replace("'", "''");
            DataTable DTD = new DataTable();
            // The subquery picks the stored percentage for each BridgeCode under the chosen
            // CompanyID; with no stored rule it yields NULL, which becomes a null Percentage.
            DB.GetData($"SELECT distinct b.BridgeCode as BridgeCode, b.Description as Description, (Select percentage from bb_copybudgetrules r WHERE r.BridgeCode= b.BridgeCode AND r.CompanyID = {iCompanyID} ) as Percentage, b.PLB as PLB, b.Parent as Parent, b.LastLevel as LastLevel FROM bb_bridgescheme b WHERE b.LanguageID ='{taal}'", DTD);
            // Level comes from Parent and LastLevel: Parent null or "0" gives 3; otherwise
            // LastLevel null or "N" gives 2, and any other value gives 1. While the initializer
            // runs, AllLevels still holds the previous list, so a cascade from Percentage reaches
            // the old items, not the new ones.
            AllLevels = DTD.AsEnumerable().Select(row => 
            new BudgetCopyData 
            {
               UpdatePercentage= UpdatePercentLevel,
               BridgeCode = row.Field<string>("BridgeCode"),
               Description = row.Field<string>("Description"),
               PLB = row.Field<string>("PLB"),
               Parent = row.Field<string>("Parent") ?? "0",
               Percentage = row.Field<double?>("Percentage"),
               Level = (row.Field<string>("Parent") ?? "0")=="0" ?3: (row.Field<string>("LastLevel") ?? "N") == "N" ? 2: 1
            }
            ).ToList();
            // Nulls are replaced through the setter, so the 0 also cascades to that item's
            // descendants and overwrites the percentages they loaded.
            foreach(BudgetCopyData item in AllLevels)
            {
                if (item.Percentage == null) item.Percentage = 0;
            }

            // Shows the top-level balance codes again, which also clears every selection.
            ShowBalansRekeningen = true;
            System.Windows.Input.Mouse.OverrideCursor = null;
        }

        /// <summary>
        /// Called by every item's Percentage setter. Each direct child (Parent equal to
        /// root.BridgeCode) gets the root's percentage, with null as 0; its setter calls back here,
        /// so the whole subtree is walked, and the walk stops at level 1. The ToList snapshot is
        /// taken before the loop.
        /// </summary>
        private void UpdatePercentLevel(BudgetCopyData root, double? percent)
        {
            if (root.Level == 1) return;
            foreach (BudgetCopyData item in AllLevels.Where(f => (f.Parent ?? "0") == root.BridgeCode).ToList())
            {
                item.Percentage = root.Percentage ?? 0;
            }
        }

        /// <summary>
        /// Deletes the stored rules for the current CompanyID (0 for general rules) in a single
        /// batch statement, then reloads, so every percentage shows 0, and reports which set was
        /// removed.
        /// </summary>
        private void Verwijder()
        {
            DB.ClearBatch();
            
            int CompanyID = isRelatieRegels ? iRelatieID : 0;
            Hashtable fields = new Hashtable();
            fields.Add("CompanyID", CompanyID);

            DataBase.BatchStatement DBS = new DataBase.BatchStatement(DataBase.Actions.Delete, "bb_copybudgetrules", true, true);
            DBS.condition.Add("CompanyID", CompanyID);
            DB.BatchStatements.Add(DBS);
            DB.ExecuteBatch(null);
            DB.ClearBatch();

            FillData();

            if (CompanyID == 0)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information("De algemene kopieerinstellingen zijn verwijderd.", null);
            }
            else
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(string.Format("De kopieerinstellingen voor {0} zijn verwijderd.", this.BedrijfsNaam), null);
            }


        }

        /// <summary>
        /// The delete for this CompanyID is queued before the inserts, one per item in AllLevels,
        /// so after one batch the table holds exactly the current values for that CompanyID and no
        /// duplicates build up.
        /// </summary>
        private void Opslaan()
        {
            DB.ClearBatch();

            int CompanyID = isRelatieRegels ? iRelatieID : 0;

            Hashtable fields = new Hashtable();
            fields.Add("CompanyID", CompanyID);

            DataBase.BatchStatement DBS = new DataBase.BatchStatement(DataBase.Actions.Delete, "bb_copybudgetrules", true, true);
            DBS.condition.Add("CompanyID", CompanyID);
            DB.BatchStatements.Add(DBS);

            foreach (BudgetCopyData item in AllLevels)
            {
                
                DBS = new DataBase.BatchStatement(DataBase.Actions.Insert, "bb_copybudgetrules", true, true);
                DBS.fields.Add("CompanyID", CompanyID);
                DBS.fields.Add("BridgeCode", item.BridgeCode);
                DBS.fields.Add("Parent", item.Parent);
                DBS.fields.Add("Percentage", item.Percentage);
                DB.BatchStatements.Add(DBS);
            }


            // Only after a successful batch are the two default percentages written to the
            // configuration; on failure the database's error messages are shown and the
            // configuration is left as it was.
            if (DB.ExecuteBatch(null))
            {
                ConfigService.Current.SetVariable(ConfigService.Current.ModuleName, this.Name, "BudgetBalansWaardenAanpassenMet", BalansPercentage);
                ConfigService.Current.SetVariable(ConfigService.Current.ModuleName, this.Name, "BudgetWinstEnVerliesWaardenAanpassenMet", VenWPercentage);
                if (CompanyID == 0)
                {
                    BRANODEX.CompositeControls.Show.Dialog.Information("De algemene kopieerinstellingen zijn opgeslagen.", null);
                }
                else
                {
                    BRANODEX.CompositeControls.Show.Dialog.Information(string.Format("De kopieerinstellingen voor {0} zijn opgeslagen.", this.BedrijfsNaam), null);
                }

            }
            else
            {
                BRANODEX.CompositeControls.Show.Dialog.Error("\r\nDe volgende fout opgetreden bij het opslaan van de kopieerinstellingen:\r\n\r\n" + DB.GetErrorMessages(false), null);
            }

            // Cleared again so the next save or delete starts with an empty batch.
            DB.ClearBatch();
        }




        #region Event Handlers

        /// <summary>
        /// The save command is always enabled.
        /// </summary>
        private void cmdOpslaan_CanExecute(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = true;
        }
        #endregion

        /// <summary>
        /// Each change of the grid's cell selection sends a Tab virtual-key press through
        /// EmulateInput.
        /// </summary>
        private void CopySettings_SelectedCellsChanged(object sender, System.Windows.Controls.SelectedCellsChangedEventArgs e)
        {
            EmulateInput Input = new EmulateInput();
            Input.PressKey(EmulateInput.VirtualKey.VK_TAB);
        }
    }
}
