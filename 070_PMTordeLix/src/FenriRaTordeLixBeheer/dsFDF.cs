using System;
using System.Data;

namespace FenriRaTordeLixBeheer
{
    /// <summary>
    /// The financial data formats (bb_fdf): how the files of an accounting package are read as a trial balance.
    /// </summary>
    public class dsFDF : DataSet
    {
        public dsFDF()
        {
            DataSetName = "dsFDF";
            bb_fdf = new bb_fdfDataTable();
            Tables.Add(bb_fdf);
        }

        public bb_fdfDataTable bb_fdf { get; private set; }

        public class bb_fdfDataTable : TypedTableBase<bb_fdfRow>
        {
            public bb_fdfDataTable()
            {
                TableName = "bb_fdf";
                Columns.Add("FDFID", typeof(int));
                Columns.Add("Format", typeof(int));
                Columns.Add("FormatText", typeof(string));
                Columns.Add("FDFName", typeof(string));
                Columns.Add("InLine", typeof(string));
                Columns.Add("Version", typeof(string));
                Columns.Add("Macro", typeof(string));
                Columns.Add("Remark", typeof(string));
                Columns.Add("JournalCodeFormat", typeof(string));
                Columns.Add("DescriptionFormat", typeof(string));
                Columns.Add("AmountDebitFormat", typeof(string));
                Columns.Add("AmountCreditFormat", typeof(string));
                Columns.Add("RgsCodeFormat", typeof(string));
                Columns.Add("YearFormat", typeof(string));
                Columns.Add("PeriodFormat", typeof(string));
                Columns.Add("RBEFormat", typeof(string));
                Columns.Add("PriorityFormat", typeof(string));
                Columns.Add("RemarkFormat", typeof(string));
                Columns.Add("CodeFormat", typeof(string));
                Columns.Add("RecatFormat", typeof(string));
                Columns.Add("VisitedFormat", typeof(string));
                Columns.Add("GlobalTag", typeof(string));
                Columns.Add("RowTag", typeof(string));
                Columns.Add("LinkCharacter", typeof(string));
                Columns.Add("SkipLineFormat", typeof(string));
                Columns.Add("HeaderLines", typeof(int));
                Columns.Add("NegativeCredit", typeof(bool));
                Columns.Add("DecimalPoint", typeof(string));
                Columns.Add("NumberOfSheets", typeof(int));
            }

            public DataColumn FDFIDColumn
            {
                get { return Columns["FDFID"]; }
            }

            public DataColumn FormatColumn
            {
                get { return Columns["Format"]; }
            }

            public DataColumn FormatTextColumn
            {
                get { return Columns["FormatText"]; }
            }

            public DataColumn FDFNameColumn
            {
                get { return Columns["FDFName"]; }
            }

            public DataColumn InLineColumn
            {
                get { return Columns["InLine"]; }
            }

            public DataColumn VersionColumn
            {
                get { return Columns["Version"]; }
            }

            public DataColumn MacroColumn
            {
                get { return Columns["Macro"]; }
            }

            public DataColumn RemarkColumn
            {
                get { return Columns["Remark"]; }
            }

            public DataColumn JournalCodeFormatColumn
            {
                get { return Columns["JournalCodeFormat"]; }
            }

            public DataColumn DescriptionFormatColumn
            {
                get { return Columns["DescriptionFormat"]; }
            }

            public DataColumn AmountDebitFormatColumn
            {
                get { return Columns["AmountDebitFormat"]; }
            }

            public DataColumn AmountCreditFormatColumn
            {
                get { return Columns["AmountCreditFormat"]; }
            }

            public DataColumn RgsCodeFormatColumn
            {
                get { return Columns["RgsCodeFormat"]; }
            }

            public DataColumn YearFormatColumn
            {
                get { return Columns["YearFormat"]; }
            }

            public DataColumn PeriodFormatColumn
            {
                get { return Columns["PeriodFormat"]; }
            }

            public DataColumn RBEFormatColumn
            {
                get { return Columns["RBEFormat"]; }
            }

            public DataColumn PriorityFormatColumn
            {
                get { return Columns["PriorityFormat"]; }
            }

            public DataColumn RemarkFormatColumn
            {
                get { return Columns["RemarkFormat"]; }
            }

            public DataColumn CodeFormatColumn
            {
                get { return Columns["CodeFormat"]; }
            }

            public DataColumn RecatFormatColumn
            {
                get { return Columns["RecatFormat"]; }
            }

            public DataColumn VisitedFormatColumn
            {
                get { return Columns["VisitedFormat"]; }
            }

            public DataColumn GlobalTagColumn
            {
                get { return Columns["GlobalTag"]; }
            }

            public DataColumn RowTagColumn
            {
                get { return Columns["RowTag"]; }
            }

            public DataColumn LinkCharacterColumn
            {
                get { return Columns["LinkCharacter"]; }
            }

            public DataColumn SkipLineFormatColumn
            {
                get { return Columns["SkipLineFormat"]; }
            }

            public DataColumn HeaderLinesColumn
            {
                get { return Columns["HeaderLines"]; }
            }

            public DataColumn NegativeCreditColumn
            {
                get { return Columns["NegativeCredit"]; }
            }

            public DataColumn DecimalPointColumn
            {
                get { return Columns["DecimalPoint"]; }
            }

            public DataColumn NumberOfSheetsColumn
            {
                get { return Columns["NumberOfSheets"]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public bb_fdfRow this[int index]
            {
                get { return (bb_fdfRow)Rows[index]; }
            }

            public bb_fdfRow Newbb_fdfRow()
            {
                return (bb_fdfRow)NewRow();
            }

            public void Addbb_fdfRow(bb_fdfRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(bb_fdfRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new bb_fdfRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new bb_fdfDataTable();
            }
        }

        public class bb_fdfRow : DataRow
        {
            internal bb_fdfRow(DataRowBuilder builder) : base(builder) { }

            public int FDFID
            {
                get
                {
                    if (IsNull("FDFID")) throw new StrongTypingException("The value for column 'FDFID' in table 'bb_fdf' is DBNull.", null);
                    return (int)this["FDFID"];
                }
                set { this["FDFID"] = value; }
            }

            public int Format
            {
                get
                {
                    if (IsNull("Format")) throw new StrongTypingException("The value for column 'Format' in table 'bb_fdf' is DBNull.", null);
                    return (int)this["Format"];
                }
                set { this["Format"] = value; }
            }

            public string FormatText
            {
                get
                {
                    return IsNull("FormatText") ? null : (string)this["FormatText"];
                }
                set { this["FormatText"] = value; }
            }

            public string FDFName
            {
                get
                {
                    return IsNull("FDFName") ? null : (string)this["FDFName"];
                }
                set { this["FDFName"] = value; }
            }

            public string InLine
            {
                get
                {
                    return IsNull("InLine") ? null : (string)this["InLine"];
                }
                set { this["InLine"] = value; }
            }

            public string Version
            {
                get
                {
                    return IsNull("Version") ? null : (string)this["Version"];
                }
                set { this["Version"] = value; }
            }

            public string Macro
            {
                get
                {
                    return IsNull("Macro") ? null : (string)this["Macro"];
                }
                set { this["Macro"] = value; }
            }

            public string Remark
            {
                get
                {
                    return IsNull("Remark") ? null : (string)this["Remark"];
                }
                set { this["Remark"] = value; }
            }

            public string JournalCodeFormat
            {
                get
                {
                    return IsNull("JournalCodeFormat") ? null : (string)this["JournalCodeFormat"];
                }
                set { this["JournalCodeFormat"] = value; }
            }

            public string DescriptionFormat
            {
                get
                {
                    return IsNull("DescriptionFormat") ? null : (string)this["DescriptionFormat"];
                }
                set { this["DescriptionFormat"] = value; }
            }

            public string AmountDebitFormat
            {
                get
                {
                    return IsNull("AmountDebitFormat") ? null : (string)this["AmountDebitFormat"];
                }
                set { this["AmountDebitFormat"] = value; }
            }

            public string AmountCreditFormat
            {
                get
                {
                    return IsNull("AmountCreditFormat") ? null : (string)this["AmountCreditFormat"];
                }
                set { this["AmountCreditFormat"] = value; }
            }

            public string RgsCodeFormat
            {
                get
                {
                    return IsNull("RgsCodeFormat") ? null : (string)this["RgsCodeFormat"];
                }
                set { this["RgsCodeFormat"] = value; }
            }

            public string YearFormat
            {
                get
                {
                    return IsNull("YearFormat") ? null : (string)this["YearFormat"];
                }
                set { this["YearFormat"] = value; }
            }

            public string PeriodFormat
            {
                get
                {
                    return IsNull("PeriodFormat") ? null : (string)this["PeriodFormat"];
                }
                set { this["PeriodFormat"] = value; }
            }

            public string RBEFormat
            {
                get
                {
                    return IsNull("RBEFormat") ? null : (string)this["RBEFormat"];
                }
                set { this["RBEFormat"] = value; }
            }

            public string PriorityFormat
            {
                get
                {
                    return IsNull("PriorityFormat") ? null : (string)this["PriorityFormat"];
                }
                set { this["PriorityFormat"] = value; }
            }

            public string RemarkFormat
            {
                get
                {
                    return IsNull("RemarkFormat") ? null : (string)this["RemarkFormat"];
                }
                set { this["RemarkFormat"] = value; }
            }

            public string CodeFormat
            {
                get
                {
                    return IsNull("CodeFormat") ? null : (string)this["CodeFormat"];
                }
                set { this["CodeFormat"] = value; }
            }

            public string RecatFormat
            {
                get
                {
                    return IsNull("RecatFormat") ? null : (string)this["RecatFormat"];
                }
                set { this["RecatFormat"] = value; }
            }

            public string VisitedFormat
            {
                get
                {
                    return IsNull("VisitedFormat") ? null : (string)this["VisitedFormat"];
                }
                set { this["VisitedFormat"] = value; }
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

            public string LinkCharacter
            {
                get
                {
                    return IsNull("LinkCharacter") ? null : (string)this["LinkCharacter"];
                }
                set { this["LinkCharacter"] = value; }
            }

            public string SkipLineFormat
            {
                get
                {
                    return IsNull("SkipLineFormat") ? null : (string)this["SkipLineFormat"];
                }
                set { this["SkipLineFormat"] = value; }
            }

            public int HeaderLines
            {
                get
                {
                    if (IsNull("HeaderLines")) throw new StrongTypingException("The value for column 'HeaderLines' in table 'bb_fdf' is DBNull.", null);
                    return (int)this["HeaderLines"];
                }
                set { this["HeaderLines"] = value; }
            }

            public bool NegativeCredit
            {
                get
                {
                    if (IsNull("NegativeCredit")) throw new StrongTypingException("The value for column 'NegativeCredit' in table 'bb_fdf' is DBNull.", null);
                    return (bool)this["NegativeCredit"];
                }
                set { this["NegativeCredit"] = value; }
            }

            public string DecimalPoint
            {
                get
                {
                    return IsNull("DecimalPoint") ? null : (string)this["DecimalPoint"];
                }
                set { this["DecimalPoint"] = value; }
            }

            public bool IsDecimalPointNull() { return IsNull("DecimalPoint"); }

            public void SetDecimalPointNull() { this["DecimalPoint"] = DBNull.Value; }

            public int NumberOfSheets
            {
                get
                {
                    if (IsNull("NumberOfSheets")) throw new StrongTypingException("The value for column 'NumberOfSheets' in table 'bb_fdf' is DBNull.", null);
                    return (int)this["NumberOfSheets"];
                }
                set { this["NumberOfSheets"] = value; }
            }

            public bool IsNumberOfSheetsNull() { return IsNull("NumberOfSheets"); }

            public void SetNumberOfSheetsNull() { this["NumberOfSheets"] = DBNull.Value; }

        }

    }
}
