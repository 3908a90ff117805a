using System;
using System.Collections;
using System.Data;
using System.Linq;

namespace BRANODEX.Connect
{
    /// <summary>
    /// Contains settings for a fdf.
    /// </summary>
    public class CurrentFDF
    {
        /// <summary>
        /// Value to format amount on credit side into file
        /// </summary>
        public String AmountCreditFormat = String.Empty;
        /// <summary>
        /// Value to format amount on debet side into file
        /// </summary>
        public String AmountDebitFormat = String.Empty;
        /// <summary>
        /// Value to format code into file
        /// </summary>
        public String CodeFormat = String.Empty;
        /// <summary>
        /// Character used as decimal point in the amounts
        /// </summary>
        public String DecimalPoint = String.Empty;
        /// <summary>
        /// Formatting for description into outputed file
        /// </summary>
        public String DescriptionFormat = String.Empty;
        /// <summary>
        /// FDF to use
        /// </summary>
        public int FDFID;
        /// <summary>
        /// FDFName to use
        /// </summary>
        public String FDFName = String.Empty;
        /// <summary>
        /// Format which to use for output
        /// </summary>
        public int Format;
        /// <summary>
        /// GlobalTag
        /// </summary>
        public String GlobalTag = String.Empty;
        /// <summary>
        /// Header lines to ignore from outputed file
        /// </summary>
        public int HeaderLines;
        /// <summary>
        /// If InLine 1 line contains all data, otherwise multiple lines are necessary to read data
        /// </summary>
        public bool InLine;
        /// <summary>
        /// Formatting for journalcode
        /// </summary>
        public String JournalCodeFormat = String.Empty;
        /// <summary>
        /// Character for separation between different data
        /// </summary>
        public String LinkCharacter = String.Empty;
        /// <summary>
        /// Macro to execute after finishing the export
        /// </summary>
        public String Macro = String.Empty;
        /// <summary>
        /// If True negative balances are saved for the current record
        /// </summary>
        public bool NegativeCredit;
        /// <summary>
        /// Number of sheets to export
        /// </summary>
        public int NumberOfSheets;
        /// <summary>
        /// Data formatting for the period
        /// </summary>
        public String PeriodFormat = String.Empty;
        /// <summary>
        /// data formatting for status (priority)
        /// </summary>
        public String PriorityFormat = String.Empty;
        /// <summary>
        /// Data formatting for RBE-code
        /// </summary>
        public String RBEFormat = String.Empty;
        /// <summary>
        /// Data formatting for RGS-code
        /// </summary>
        public string RgsCodeFormat = String.Empty;
        /// <summary>
        /// data formatting for Recat code
        /// </summary>
        public String RecatFormat = String.Empty;
        /// <summary>
        /// Remark to export into file
        /// </summary>
        public String Remark = String.Empty;
        /// <summary>
        /// data formatting for remarks
        /// </summary>
        public String RemarkFormat = String.Empty;
        /// <summary>
        /// rowtag
        /// </summary>
        public String RowTag = String.Empty;
        /// <summary>
        /// Formatting for lines to skip
        /// </summary>
        public String SkipLineFormat = String.Empty;
        /// <summary>
        /// Version number for fdf. Is -1 when not _pmx or _xml
        /// </summary>
        public String Version = String.Empty;
        /// <summary>
        /// Data formatting for visited code
        /// </summary>
        public String VisitedFormat = String.Empty;
        /// <summary>
        /// Data formating for year
        /// </summary>
        public String YearFormat = String.Empty;

        /// <summary>
        /// Converts a datarow to a CurrentFDF
        /// </summary>
        /// <param name="drFdf">Currentdf as a datarow</param>
        /// <returns>Converted data as CurrentFDF</returns>
        public static CurrentFDF Convert(DataRow drFdf)
        {
            // Stays null when the row is null, so callers must check the result before use; the
            // Hashtable overload has no such guard.
            CurrentFDF tmpFDF = null;
            if (drFdf != null)
            {
                // Each numeric column is read through ToString and TryParse, so DBNull, empty or
                // non-numeric text becomes 0 instead of throwing.
                int headerLines;
                // The null check does not catch DBNull: a DBNull cell gives an empty string, fails
                // the parse and falls back to 0.
                if (!int.TryParse(drFdf["HeaderLines"] != null ? drFdf["HeaderLines"].ToString() : String.Empty, out headerLines))
                    headerLines = 0;

                int numberOfSheets;
                if (!int.TryParse(drFdf["NumberOfSheets"] != null ? drFdf["NumberOfSheets"].ToString() : String.Empty, out numberOfSheets))
                    numberOfSheets = 0;

                int format;
                if (!int.TryParse(drFdf["Format"] != null ? drFdf["Format"].ToString() : String.Empty, out format))
                    format = 0;

                // A missing or unparsable FDFID becomes 0, the same value PmConnectors.None has.
                int fdfId;
                if (!int.TryParse(drFdf["FDFID"] != null ? drFdf["FDFID"].ToString() : String.Empty, out fdfId))
                    fdfId = 0;

                // InLine is false only for exactly "N" (case-sensitive) or a null cast result;
                // "Y", "n" or any other text gives true.
                const string n = "N";
                // A DBNull cell counts as "N"; the direct string cast throws InvalidCastException
                // when the cell holds a non-string value, so InLine must be stored as text.
                bool bInLine = (((drFdf.IsNull("InLine") ? null : (string)drFdf["InLine"]) ?? n) == n) ? false : true;

                // String columns fall back to an empty string only for a null reference; a DBNull
                // cell gives its ToString result.
                tmpFDF = new CurrentFDF
                {
                    AmountCreditFormat = drFdf["AmountCreditFormat"] != null ? drFdf["AmountCreditFormat"].ToString() : String.Empty,
                    AmountDebitFormat = drFdf["AmountDebitFormat"] != null ? drFdf["AmountDebitFormat"].ToString() : String.Empty,
                    CodeFormat = drFdf["CodeFormat"] != null ? drFdf["CodeFormat"].ToString() : String.Empty,
                    DecimalPoint = drFdf["DecimalPoint"] != null ? drFdf["DecimalPoint"].ToString() : String.Empty,
                    DescriptionFormat = drFdf["DescriptionFormat"] != null ? drFdf["DescriptionFormat"].ToString() : String.Empty,
                    FDFID = fdfId,
                    FDFName = drFdf["FDFName"] != null ? drFdf["FDFName"].ToString() : String.Empty,
                    Format = format,
                    GlobalTag = drFdf["GlobalTag"] != null ? drFdf["GlobalTag"].ToString() : String.Empty,
                    HeaderLines = headerLines,
                    InLine = bInLine,
                    JournalCodeFormat = drFdf["JournalCodeFormat"] != null ? drFdf["JournalCodeFormat"].ToString() : String.Empty,
                    LinkCharacter = drFdf["LinkCharacter"] != null ? drFdf["LinkCharacter"].ToString() : String.Empty,
                    Macro = drFdf["Macro"] != null ? drFdf["Macro"].ToString() : String.Empty,
                    NegativeCredit = !drFdf.IsNull("NegativeCredit") ? (bool)drFdf["NegativeCredit"] : false,
                    NumberOfSheets = numberOfSheets,
                    PeriodFormat = drFdf["PeriodFormat"] != null ? drFdf["PeriodFormat"].ToString() : String.Empty,
                    PriorityFormat = drFdf["PriorityFormat"] != null ? drFdf["PriorityFormat"].ToString() : String.Empty,
                    RBEFormat = drFdf["RBEFormat"] != null ? drFdf["RBEFormat"].ToString() : String.Empty,
                    RecatFormat = drFdf["RecatFormat"] != null ? drFdf["RecatFormat"].ToString() : String.Empty,
                    Remark = drFdf["Remark"] != null ? drFdf["Remark"].ToString() : String.Empty,
                    RemarkFormat = drFdf["RemarkFormat"] != null ? drFdf["RemarkFormat"].ToString() : String.Empty,
                    RowTag = drFdf["RowTag"] != null ? drFdf["RowTag"].ToString() : String.Empty,
                    SkipLineFormat = drFdf["SkipLineFormat"] != null ? drFdf["SkipLineFormat"].ToString() : String.Empty,
                    Version = drFdf["Version"] != null ? drFdf["Version"].ToString() : String.Empty,
                    VisitedFormat = drFdf["VisitedFormat"] != null ? drFdf["VisitedFormat"].ToString() : String.Empty,
                    YearFormat = drFdf["YearFormat"] != null ? drFdf["YearFormat"].ToString() : String.Empty,
                    RgsCodeFormat = drFdf["RgsCodeFormat"] != null ? drFdf["RgsCodeFormat"].ToString() : String.Empty
                };
            }
            // Either a fully filled CurrentFDF or null, never a partly filled one.
            return tmpFDF;
        }

        /// <summary>
        /// Converts FDF to Hashtable
        /// </summary>
        /// <param name="tmpFDF">FDF to convert</param>
        /// <returns>Converted FDF</returns>
        public static implicit operator Hashtable(CurrentFDF tmpFDF)
        {
            // A null CurrentFDF still yields an empty, non-null Hashtable, so a later
            // Convert(Hashtable) gives default values.
            Hashtable ht = new Hashtable();

            if (tmpFDF != null)
            {
                // The keys match the DataRow column names and the keys read by Convert(Hashtable);
                // renaming one breaks the round trip.
                ht["AmountCreditFormat"] = tmpFDF.AmountCreditFormat;
                ht["AmountDebitFormat"] = tmpFDF.AmountDebitFormat;
                ht["CodeFormat"] = tmpFDF.CodeFormat;
                ht["DecimalPoint"] = tmpFDF.DecimalPoint;
                ht["DescriptionFormat"] = tmpFDF.DescriptionFormat;
                // The numeric fields are stored boxed as int; Convert(Hashtable) reads them back
                // through ToString and TryParse.
                ht["FDFID"] = tmpFDF.FDFID;
                ht["FDFName"] = tmpFDF.FDFName;
                ht["Format"] = tmpFDF.Format;
                ht["GlobalTag"] = tmpFDF.GlobalTag;
                ht["HeaderLines"] = tmpFDF.HeaderLines;
                // The bools are stored as "True"/"False" text so Boolean.TryParse can read them
                // back; the DataRow form uses "N" instead.
                ht["InLine"] = tmpFDF.InLine.ToString();
                ht["JournalCodeFormat"] = tmpFDF.JournalCodeFormat;
                ht["LinkCharacter"] = tmpFDF.LinkCharacter;
                ht["Macro"] = tmpFDF.Macro;
                ht["NegativeCredit"] = tmpFDF.NegativeCredit.ToString();
                ht["NumberOfSheets"] = tmpFDF.NumberOfSheets;
                ht["PeriodFormat"] = tmpFDF.PeriodFormat;
                ht["PriorityFormat"] = tmpFDF.PriorityFormat;
                ht["RBEFormat"] = tmpFDF.RBEFormat;
                ht["RecatFormat"] = tmpFDF.RecatFormat;
                ht["Remark"] = tmpFDF.Remark;
                ht["RemarkFormat"] = tmpFDF.RemarkFormat;
                ht["RowTag"] = tmpFDF.RowTag;
                ht["SkipLineFormat"] = tmpFDF.SkipLineFormat;
                ht["Version"] = tmpFDF.Version;
                ht["VisitedFormat"] = tmpFDF.VisitedFormat;
                ht["YearFormat"] = tmpFDF.YearFormat;
                ht["RgsCodeFormat"] = tmpFDF.RgsCodeFormat;
            }
            // The table is new on each call, so changing it does not change the CurrentFDF.
            return ht;
        }

        /// <summary>
        /// Converts HashTable to FDF
        /// </summary>
        /// <param name="tmpHT">Hashtable to convert</param>
        /// <returns>Converted Hashtable</returns>
        public static CurrentFDF Convert(Hashtable tmpHT)
        {
            // tmpHT is not null-checked; a null table throws NullReferenceException on this first
            // lookup.
            int headerLines;
            if (!int.TryParse(tmpHT["HeaderLines"] != null ? tmpHT["HeaderLines"].ToString() : String.Empty, out headerLines))
                headerLines = 0;

            int numberOfSheets;
            if (!int.TryParse(tmpHT["NumberOfSheets"] != null ? tmpHT["NumberOfSheets"].ToString() : String.Empty, out numberOfSheets))
                numberOfSheets = 0;

            int format;
            if (!int.TryParse(tmpHT["Format"] != null ? tmpHT["Format"].ToString() : String.Empty, out format))
                format = 0;

            int fdfId;
            if (!int.TryParse(tmpHT["FDFID"] != null ? tmpHT["FDFID"].ToString() : String.Empty, out fdfId))
                fdfId = 0;

            // InLine and NegativeCredit accept only text that Boolean.TryParse takes
            // ("True"/"false", any case); "N", "Y" or "1" become false.
            bool bInLine;
            if (!Boolean.TryParse(tmpHT["InLine"] != null ? tmpHT["InLine"].ToString() : String.Empty, out bInLine))
                bInLine = false;

            bool negativeCredit;
            if (!Boolean.TryParse(tmpHT["NegativeCredit"] != null ? tmpHT["NegativeCredit"].ToString() : String.Empty, out negativeCredit))
                negativeCredit = false;

            // Missing keys give empty strings or zero, so a partial table still gives a complete
            // object.
            return new CurrentFDF
                {
                    AmountCreditFormat = tmpHT["AmountCreditFormat"] != null ? tmpHT["AmountCreditFormat"].ToString() : String.Empty,
                    AmountDebitFormat = tmpHT["AmountDebitFormat"] != null ? tmpHT["AmountDebitFormat"].ToString() : String.Empty,
                    CodeFormat = tmpHT["CodeFormat"] != null ? tmpHT["CodeFormat"].ToString() : String.Empty,
                    DecimalPoint = tmpHT["DecimalPoint"] != null ? tmpHT["DecimalPoint"].ToString() : String.Empty,
                    DescriptionFormat = tmpHT["DescriptionFormat"] != null ? tmpHT["DescriptionFormat"].ToString() : String.Empty,
                    FDFID = fdfId,
                    FDFName = tmpHT["FDFName"] != null ? tmpHT["FDFName"].ToString() : String.Empty,
                    Format = format,
                    GlobalTag = tmpHT["GlobalTag"] != null ? tmpHT["GlobalTag"].ToString() : String.Empty,
                    HeaderLines = headerLines,
                    InLine = bInLine,
                    JournalCodeFormat = tmpHT["JournalCodeFormat"] != null ? tmpHT["JournalCodeFormat"].ToString() : String.Empty,
                    LinkCharacter = tmpHT["LinkCharacter"] != null ? tmpHT["LinkCharacter"].ToString() : String.Empty,
                    Macro = tmpHT["Macro"] != null ? tmpHT["Macro"].ToString() : String.Empty,
                    NegativeCredit = negativeCredit,
                    NumberOfSheets = numberOfSheets,
                    PeriodFormat = tmpHT["PeriodFormat"] != null ? tmpHT["PeriodFormat"].ToString() : String.Empty,
                    PriorityFormat = tmpHT["PriorityFormat"] != null ? tmpHT["PriorityFormat"].ToString() : String.Empty,
                    RBEFormat = tmpHT["RBEFormat"] != null ? tmpHT["RBEFormat"].ToString() : String.Empty,
                    RecatFormat = tmpHT["RecatFormat"] != null ? tmpHT["RecatFormat"].ToString() : String.Empty,
                    Remark = tmpHT["Remark"] != null ? tmpHT["Remark"].ToString() : String.Empty,
                    RemarkFormat = tmpHT["RemarkFormat"] != null ? tmpHT["RemarkFormat"].ToString() : String.Empty,
                    RowTag = tmpHT["RowTag"] != null ? tmpHT["RowTag"].ToString() : String.Empty,
                    SkipLineFormat = tmpHT["SkipLineFormat"] != null ? tmpHT["SkipLineFormat"].ToString() : String.Empty,
                    Version = tmpHT["Version"] != null ? tmpHT["Version"].ToString() : String.Empty,
                    VisitedFormat = tmpHT["VisitedFormat"] != null ? tmpHT["VisitedFormat"].ToString() : String.Empty,
                    YearFormat = tmpHT["YearFormat"] != null ? tmpHT["YearFormat"].ToString() : String.Empty,
                    RgsCodeFormat = tmpHT["RgsCodeFormat"] != null ? tmpHT["RgsCodeFormat"].ToString() : String.Empty
                };
        }
    }
}
