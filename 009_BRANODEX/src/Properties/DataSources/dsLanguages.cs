using System;
using System.Data;

namespace BRANODEX.Properties.DataSources
{
    /// <summary>
    /// Typed DataSet of the UI translations: the languages (PM-Languages.xml) and the label texts per form
    /// (&lt;form&gt;.lng.xml).
    /// </summary>
    public class dsLanguages : DataSet
    {
        public dsLanguages()
        {
            DataSetName = "dsLanguages";
            Languages = new LanguagesDataTable();
            Labels = new LabelsDataTable();
            Tables.Add(Languages);
            Tables.Add(Labels);
        }

        public LanguagesDataTable Languages { get; private set; }

        public LabelsDataTable Labels { get; private set; }

        public class LanguagesDataTable : DataTable
        {
            public LanguagesDataTable() : base("Languages")
            {
                Columns.Add("LanguageID", typeof(string));
                Columns.Add("Description", typeof(string));
                PrimaryKey = new[] { Columns["LanguageID"] };
            }

            public LanguagesRow NewLanguagesRow()
            {
                return (LanguagesRow)NewRow();
            }

            protected override Type GetRowType()
            {
                return typeof(LanguagesRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new LanguagesRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new LanguagesDataTable();
            }
        }

        public class LanguagesRow : DataRow
        {
            internal LanguagesRow(DataRowBuilder builder) : base(builder) { }

            public string LanguageID
            {
                get { return (string)this["LanguageID"]; }
                set { this["LanguageID"] = value; }
            }

            public string Description
            {
                get { return this["Description"] as string ?? ""; }
                set { this["Description"] = value; }
            }
        }

        public class LabelsDataTable : DataTable
        {
            public LabelsDataTable() : base("Labels")
            {
                Columns.Add("Form", typeof(string));
                Columns.Add("LanguageID", typeof(string));
                Columns.Add("LabelName", typeof(string));
                Columns.Add("LabelCaption", typeof(string));
                Columns.Add("Description", typeof(string));
            }

            public LabelsRow NewLabelsRow()
            {
                return (LabelsRow)NewRow();
            }

            public void AddLabelsRow(LabelsRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(LabelsRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new LabelsRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new LabelsDataTable();
            }
        }

        public class LabelsRow : DataRow
        {
            internal LabelsRow(DataRowBuilder builder) : base(builder) { }

            public string Form
            {
                get { return (string)this["Form"]; }
                set { this["Form"] = value; }
            }

            public string LanguageID
            {
                get { return (string)this["LanguageID"]; }
                set { this["LanguageID"] = value; }
            }

            public string LabelName
            {
                get { return (string)this["LabelName"]; }
                set { this["LabelName"] = value; }
            }

            public string LabelCaption
            {
                get { return this["LabelCaption"] as string ?? ""; }
                set { this["LabelCaption"] = value; }
            }

            public string Description
            {
                get { return this["Description"] as string ?? ""; }
                set { this["Description"] = value; }
            }
        }
    }
}
