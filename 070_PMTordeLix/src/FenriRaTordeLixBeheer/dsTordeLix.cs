using System;
using System.Data;

namespace FenriRaTordeLixBeheer
{
    /// <summary>
    /// The TordeLix maintenance tables: bridge scheme, settings, languages, currencies, locks and rubrieken.
    /// </summary>
    public class dsTordeLix : DataSet
    {
        public dsTordeLix()
        {
            DataSetName = "dsTordeLix";
            bb_bridgescheme = new bb_bridgeschemeDataTable();
            Tables.Add(bb_bridgescheme);
            bb_settings = new bb_settingsDataTable();
            Tables.Add(bb_settings);
            bb_languages = new bb_languagesDataTable();
            Tables.Add(bb_languages);
            bb_currencydescription = new bb_currencydescriptionDataTable();
            Tables.Add(bb_currencydescription);
            bb_lock = new bb_lockDataTable();
            Tables.Add(bb_lock);
            bb_labels = new bb_labelsDataTable();
            Tables.Add(bb_labels);
            tblRubrieken = new tblRubriekenDataTable();
            Tables.Add(tblRubrieken);
        }

        public bb_bridgeschemeDataTable bb_bridgescheme { get; private set; }

        public bb_settingsDataTable bb_settings { get; private set; }

        public bb_languagesDataTable bb_languages { get; private set; }

        public bb_currencydescriptionDataTable bb_currencydescription { get; private set; }

        public bb_lockDataTable bb_lock { get; private set; }

        public bb_labelsDataTable bb_labels { get; private set; }

        public tblRubriekenDataTable tblRubrieken { get; private set; }

        public class bb_bridgeschemeDataTable : TypedTableBase<bb_bridgeschemeRow>
        {
            public bb_bridgeschemeDataTable()
            {
                TableName = "bb_bridgescheme";
                Columns.Add("BridgeCode", typeof(string));
                Columns.Add("Description", typeof(string));
                Columns.Add("PLB", typeof(string));
                Columns.Add("TurnoverCode", typeof(string));
                Columns.Add("LanguageID", typeof(string));
                Columns.Add("Parent", typeof(string));
                Columns.Add("LastLevel", typeof(string));
                Columns.Add("ActivePassive", typeof(string));
            }

            public DataColumn BridgeCodeColumn
            {
                get { return Columns["BridgeCode"]; }
            }

            public DataColumn DescriptionColumn
            {
                get { return Columns["Description"]; }
            }

            public DataColumn PLBColumn
            {
                get { return Columns["PLB"]; }
            }

            public DataColumn TurnoverCodeColumn
            {
                get { return Columns["TurnoverCode"]; }
            }

            public DataColumn LanguageIDColumn
            {
                get { return Columns["LanguageID"]; }
            }

            public DataColumn ParentColumn
            {
                get { return Columns["Parent"]; }
            }

            public DataColumn LastLevelColumn
            {
                get { return Columns["LastLevel"]; }
            }

            public DataColumn ActivePassiveColumn
            {
                get { return Columns["ActivePassive"]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public bb_bridgeschemeRow this[int index]
            {
                get { return (bb_bridgeschemeRow)Rows[index]; }
            }

            public bb_bridgeschemeRow Newbb_bridgeschemeRow()
            {
                return (bb_bridgeschemeRow)NewRow();
            }

            public void Addbb_bridgeschemeRow(bb_bridgeschemeRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(bb_bridgeschemeRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new bb_bridgeschemeRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new bb_bridgeschemeDataTable();
            }
        }

        public class bb_bridgeschemeRow : DataRow
        {
            internal bb_bridgeschemeRow(DataRowBuilder builder) : base(builder) { }

            public string BridgeCode
            {
                get
                {
                    return IsNull("BridgeCode") ? null : (string)this["BridgeCode"];
                }
                set { this["BridgeCode"] = value; }
            }

            public string Description
            {
                get
                {
                    return IsNull("Description") ? null : (string)this["Description"];
                }
                set { this["Description"] = value; }
            }

            public string PLB
            {
                get
                {
                    return IsNull("PLB") ? null : (string)this["PLB"];
                }
                set { this["PLB"] = value; }
            }

            public string TurnoverCode
            {
                get
                {
                    return IsNull("TurnoverCode") ? null : (string)this["TurnoverCode"];
                }
                set { this["TurnoverCode"] = value; }
            }

            public string LanguageID
            {
                get
                {
                    return IsNull("LanguageID") ? null : (string)this["LanguageID"];
                }
                set { this["LanguageID"] = value; }
            }

            public string Parent
            {
                get
                {
                    return IsNull("Parent") ? null : (string)this["Parent"];
                }
                set { this["Parent"] = value; }
            }

            public string LastLevel
            {
                get
                {
                    return IsNull("LastLevel") ? null : (string)this["LastLevel"];
                }
                set { this["LastLevel"] = value; }
            }

            public string ActivePassive
            {
                get
                {
                    return IsNull("ActivePassive") ? null : (string)this["ActivePassive"];
                }
                set { this["ActivePassive"] = value; }
            }

        }

        public class bb_settingsDataTable : TypedTableBase<bb_settingsRow>
        {
            public bb_settingsDataTable()
            {
                TableName = "bb_settings";
                Columns.Add("CurrencyID", typeof(string));
                Columns.Add("LanguageID", typeof(string));
                Columns.Add("LinkCharacter", typeof(string));
                Columns.Add("GlobalTag", typeof(string));
                Columns.Add("RowTag", typeof(string));
                Columns.Add("GroupTag", typeof(string));
                Columns.Add("CurrencyRef", typeof(string));
                Columns.Add("UsersSystem", typeof(string));
                Columns.Add("DecimalPoint", typeof(string));
                Columns.Add("LeadsheetTemplate", typeof(string));
            }

            public DataColumn CurrencyIDColumn
            {
                get { return Columns["CurrencyID"]; }
            }

            public DataColumn LanguageIDColumn
            {
                get { return Columns["LanguageID"]; }
            }

            public DataColumn LinkCharacterColumn
            {
                get { return Columns["LinkCharacter"]; }
            }

            public DataColumn GlobalTagColumn
            {
                get { return Columns["GlobalTag"]; }
            }

            public DataColumn RowTagColumn
            {
                get { return Columns["RowTag"]; }
            }

            public DataColumn GroupTagColumn
            {
                get { return Columns["GroupTag"]; }
            }

            public DataColumn CurrencyRefColumn
            {
                get { return Columns["CurrencyRef"]; }
            }

            public DataColumn UsersSystemColumn
            {
                get { return Columns["UsersSystem"]; }
            }

            public DataColumn DecimalPointColumn
            {
                get { return Columns["DecimalPoint"]; }
            }

            public DataColumn LeadsheetTemplateColumn
            {
                get { return Columns["LeadsheetTemplate"]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public bb_settingsRow this[int index]
            {
                get { return (bb_settingsRow)Rows[index]; }
            }

            public bb_settingsRow Newbb_settingsRow()
            {
                return (bb_settingsRow)NewRow();
            }

            public void Addbb_settingsRow(bb_settingsRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(bb_settingsRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new bb_settingsRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new bb_settingsDataTable();
            }
        }

        public class bb_settingsRow : DataRow
        {
            internal bb_settingsRow(DataRowBuilder builder) : base(builder) { }

            public string CurrencyID
            {
                get
                {
                    return IsNull("CurrencyID") ? null : (string)this["CurrencyID"];
                }
                set { this["CurrencyID"] = value; }
            }

            public string LanguageID
            {
                get
                {
                    return IsNull("LanguageID") ? null : (string)this["LanguageID"];
                }
                set { this["LanguageID"] = value; }
            }

            public string LinkCharacter
            {
                get
                {
                    return IsNull("LinkCharacter") ? null : (string)this["LinkCharacter"];
                }
                set { this["LinkCharacter"] = value; }
            }

            public string GlobalTag
            {
                get
                {
                    return IsNull("GlobalTag") ? null : (string)this["GlobalTag"];
                }
                set { this["GlobalTag"] = value; }
            }

            public string RowTag
            {
                get
                {
                    return IsNull("RowTag") ? null : (string)this["RowTag"];
                }
                set { this["RowTag"] = value; }
            }

            public string GroupTag
            {
                get
                {
                    return IsNull("GroupTag") ? null : (string)this["GroupTag"];
                }
                set { this["GroupTag"] = value; }
            }

            public string CurrencyRef
            {
                get
                {
                    return IsNull("CurrencyRef") ? null : (string)this["CurrencyRef"];
                }
                set { this["CurrencyRef"] = value; }
            }

            public string UsersSystem
            {
                get
                {
                    return IsNull("UsersSystem") ? null : (string)this["UsersSystem"];
                }
                set { this["UsersSystem"] = value; }
            }

            public string DecimalPoint
            {
                get
                {
                    return IsNull("DecimalPoint") ? null : (string)this["DecimalPoint"];
                }
                set { this["DecimalPoint"] = value; }
            }

            public string LeadsheetTemplate
            {
                get
                {
                    return IsNull("LeadsheetTemplate") ? null : (string)this["LeadsheetTemplate"];
                }
                set { this["LeadsheetTemplate"] = value; }
            }

        }

        public class bb_languagesDataTable : TypedTableBase<bb_languagesRow>
        {
            public bb_languagesDataTable()
            {
                TableName = "bb_languages";
                Columns.Add("LanguageID", typeof(string));
                Columns.Add("Description", typeof(string));
            }

            public DataColumn LanguageIDColumn
            {
                get { return Columns["LanguageID"]; }
            }

            public DataColumn DescriptionColumn
            {
                get { return Columns["Description"]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public bb_languagesRow this[int index]
            {
                get { return (bb_languagesRow)Rows[index]; }
            }

            public bb_languagesRow Newbb_languagesRow()
            {
                return (bb_languagesRow)NewRow();
            }

            public void Addbb_languagesRow(bb_languagesRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(bb_languagesRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new bb_languagesRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new bb_languagesDataTable();
            }
        }

        public class bb_languagesRow : DataRow
        {
            internal bb_languagesRow(DataRowBuilder builder) : base(builder) { }

            public string LanguageID
            {
                get
                {
                    return IsNull("LanguageID") ? null : (string)this["LanguageID"];
                }
                set { this["LanguageID"] = value; }
            }

            public string Description
            {
                get
                {
                    return IsNull("Description") ? null : (string)this["Description"];
                }
                set { this["Description"] = value; }
            }

        }

        public class bb_currencydescriptionDataTable : TypedTableBase<bb_currencydescriptionRow>
        {
            public bb_currencydescriptionDataTable()
            {
                TableName = "bb_currencydescription";
                Columns.Add("CurrencyID", typeof(string));
                Columns.Add("CurrencyName", typeof(string));
                Columns.Add("LanguageID", typeof(string));
            }

            public DataColumn CurrencyIDColumn
            {
                get { return Columns["CurrencyID"]; }
            }

            public DataColumn CurrencyNameColumn
            {
                get { return Columns["CurrencyName"]; }
            }

            public DataColumn LanguageIDColumn
            {
                get { return Columns["LanguageID"]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public bb_currencydescriptionRow this[int index]
            {
                get { return (bb_currencydescriptionRow)Rows[index]; }
            }

            public bb_currencydescriptionRow Newbb_currencydescriptionRow()
            {
                return (bb_currencydescriptionRow)NewRow();
            }

            public void Addbb_currencydescriptionRow(bb_currencydescriptionRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(bb_currencydescriptionRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new bb_currencydescriptionRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new bb_currencydescriptionDataTable();
            }
        }

        public class bb_currencydescriptionRow : DataRow
        {
            internal bb_currencydescriptionRow(DataRowBuilder builder) : base(builder) { }

            public string CurrencyID
            {
                get
                {
                    return IsNull("CurrencyID") ? null : (string)this["CurrencyID"];
                }
                set { this["CurrencyID"] = value; }
            }

            public string CurrencyName
            {
                get
                {
                    return IsNull("CurrencyName") ? null : (string)this["CurrencyName"];
                }
                set { this["CurrencyName"] = value; }
            }

            public string LanguageID
            {
                get
                {
                    return IsNull("LanguageID") ? null : (string)this["LanguageID"];
                }
                set { this["LanguageID"] = value; }
            }

        }

        public class bb_lockDataTable : TypedTableBase<bb_lockRow>
        {
            public bb_lockDataTable()
            {
                TableName = "bb_lock";
                Columns.Add("ComputerName", typeof(string));
                Columns.Add("TableName", typeof(string));
                Columns.Add("currentID", typeof(int));
            }

            public DataColumn ComputerNameColumn
            {
                get { return Columns["ComputerName"]; }
            }

            public DataColumn TableNameColumn
            {
                get { return Columns["TableName"]; }
            }

            public DataColumn currentIDColumn
            {
                get { return Columns["currentID"]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public bb_lockRow this[int index]
            {
                get { return (bb_lockRow)Rows[index]; }
            }

            public bb_lockRow Newbb_lockRow()
            {
                return (bb_lockRow)NewRow();
            }

            public void Addbb_lockRow(bb_lockRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(bb_lockRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new bb_lockRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new bb_lockDataTable();
            }
        }

        public class bb_lockRow : DataRow
        {
            internal bb_lockRow(DataRowBuilder builder) : base(builder) { }

            public string ComputerName
            {
                get
                {
                    return IsNull("ComputerName") ? null : (string)this["ComputerName"];
                }
                set { this["ComputerName"] = value; }
            }

            public string TableName
            {
                get
                {
                    return IsNull("TableName") ? null : (string)this["TableName"];
                }
                set { this["TableName"] = value; }
            }

            public int currentID
            {
                get
                {
                    if (IsNull("currentID")) throw new StrongTypingException("The value for column 'currentID' in table 'bb_lock' is DBNull.", null);
                    return (int)this["currentID"];
                }
                set { this["currentID"] = value; }
            }

        }

        public class bb_labelsDataTable : TypedTableBase<bb_labelsRow>
        {
            public bb_labelsDataTable()
            {
                TableName = "bb_labels";
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public bb_labelsRow this[int index]
            {
                get { return (bb_labelsRow)Rows[index]; }
            }

            public bb_labelsRow Newbb_labelsRow()
            {
                return (bb_labelsRow)NewRow();
            }

            public void Addbb_labelsRow(bb_labelsRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(bb_labelsRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new bb_labelsRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new bb_labelsDataTable();
            }
        }

        public class bb_labelsRow : DataRow
        {
            internal bb_labelsRow(DataRowBuilder builder) : base(builder) { }

        }

        public class tblRubriekenDataTable : TypedTableBase<tblRubriekenRow>
        {
            public tblRubriekenDataTable()
            {
                TableName = "tblRubrieken";
                Columns.Add("ID", typeof(int));
                Columns.Add("RubriekSjabloon", typeof(string));
                Columns.Add("SubRubriekID", typeof(string));
                Columns.Add("SubRubriekOmschrijving", typeof(string));
            }

            public DataColumn IDColumn
            {
                get { return Columns["ID"]; }
            }

            public DataColumn RubriekSjabloonColumn
            {
                get { return Columns["RubriekSjabloon"]; }
            }

            public DataColumn SubRubriekIDColumn
            {
                get { return Columns["SubRubriekID"]; }
            }

            public DataColumn SubRubriekOmschrijvingColumn
            {
                get { return Columns["SubRubriekOmschrijving"]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public tblRubriekenRow this[int index]
            {
                get { return (tblRubriekenRow)Rows[index]; }
            }

            public tblRubriekenRow NewtblRubriekenRow()
            {
                return (tblRubriekenRow)NewRow();
            }

            public void AddtblRubriekenRow(tblRubriekenRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(tblRubriekenRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new tblRubriekenRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new tblRubriekenDataTable();
            }
        }

        public class tblRubriekenRow : DataRow
        {
            internal tblRubriekenRow(DataRowBuilder builder) : base(builder) { }

            public int ID
            {
                get
                {
                    if (IsNull("ID")) throw new StrongTypingException("The value for column 'ID' in table 'tblRubrieken' is DBNull.", null);
                    return (int)this["ID"];
                }
                set { this["ID"] = value; }
            }

            public string RubriekSjabloon
            {
                get
                {
                    return IsNull("RubriekSjabloon") ? null : (string)this["RubriekSjabloon"];
                }
                set { this["RubriekSjabloon"] = value; }
            }

            public string SubRubriekID
            {
                get
                {
                    return IsNull("SubRubriekID") ? null : (string)this["SubRubriekID"];
                }
                set { this["SubRubriekID"] = value; }
            }

            public string SubRubriekOmschrijving
            {
                get
                {
                    return IsNull("SubRubriekOmschrijving") ? null : (string)this["SubRubriekOmschrijving"];
                }
                set { this["SubRubriekOmschrijving"] = value; }
            }

        }

    }
}
