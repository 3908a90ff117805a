using System;
using System.Data;

namespace BB_Library
{
    /// <summary>
    /// Report data of the ledger accounts with their correction entries (journal, reclassification and fiscal amounts).
    /// </summary>
    public class PrintDataSet : DataSet
    {
        public PrintDataSet()
        {
            DataSetName = "PrintDataSet";
            CorrectiePosten = new CorrectiePostenDataTable();
            Tables.Add(CorrectiePosten);
        }

        public CorrectiePostenDataTable CorrectiePosten { get; private set; }

        public class CorrectiePostenDataTable : TypedTableBase<CorrectiePostenRow>
        {
            public CorrectiePostenDataTable()
            {
                TableName = "CorrectiePosten";
                Columns.Add("JournalCode", typeof(string));
                Columns.Add("Description", typeof(string));
                Columns.Add("SubCode", typeof(string));
                Columns.Add("SubDescription", typeof(string));
                Columns.Add("Code", typeof(string));
                Columns.Add("LeadsheetCode", typeof(string));
                Columns.Add("Opmerking", typeof(string));
                Columns.Add("Bedrag", typeof(double));
                Columns.Add("Saldo", typeof(double));
                Columns.Add("JournaalBedrag", typeof(double));
                Columns.Add("HerrubBedrag", typeof(double));
                Columns.Add("FiscaalBedrag", typeof(double));
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public CorrectiePostenRow this[int index]
            {
                get { return (CorrectiePostenRow)Rows[index]; }
            }

            public CorrectiePostenRow NewCorrectiePostenRow()
            {
                return (CorrectiePostenRow)NewRow();
            }

            public void AddCorrectiePostenRow(CorrectiePostenRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(CorrectiePostenRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new CorrectiePostenRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new CorrectiePostenDataTable();
            }
        }

        public class CorrectiePostenRow : DataRow
        {
            internal CorrectiePostenRow(DataRowBuilder builder) : base(builder) { }

            public string JournalCode
            {
                get
                {
                    return IsNull("JournalCode") ? null : (string)this["JournalCode"];
                }
                set { this["JournalCode"] = value; }
            }

            public string Description
            {
                get
                {
                    return IsNull("Description") ? null : (string)this["Description"];
                }
                set { this["Description"] = value; }
            }

            public string SubCode
            {
                get
                {
                    return IsNull("SubCode") ? null : (string)this["SubCode"];
                }
                set { this["SubCode"] = value; }
            }

            public string SubDescription
            {
                get
                {
                    return IsNull("SubDescription") ? null : (string)this["SubDescription"];
                }
                set { this["SubDescription"] = value; }
            }

            public string Code
            {
                get
                {
                    return IsNull("Code") ? null : (string)this["Code"];
                }
                set { this["Code"] = value; }
            }

            public string LeadsheetCode
            {
                get
                {
                    return IsNull("LeadsheetCode") ? null : (string)this["LeadsheetCode"];
                }
                set { this["LeadsheetCode"] = value; }
            }

            public string Opmerking
            {
                get
                {
                    return IsNull("Opmerking") ? null : (string)this["Opmerking"];
                }
                set { this["Opmerking"] = value; }
            }

            public double Bedrag
            {
                get
                {
                    if (IsNull("Bedrag")) throw new StrongTypingException("The value for column 'Bedrag' in table 'CorrectiePosten' is DBNull.", null);
                    return (double)this["Bedrag"];
                }
                set { this["Bedrag"] = value; }
            }

            public double Saldo
            {
                get
                {
                    if (IsNull("Saldo")) throw new StrongTypingException("The value for column 'Saldo' in table 'CorrectiePosten' is DBNull.", null);
                    return (double)this["Saldo"];
                }
                set { this["Saldo"] = value; }
            }

            public double JournaalBedrag
            {
                get
                {
                    if (IsNull("JournaalBedrag")) throw new StrongTypingException("The value for column 'JournaalBedrag' in table 'CorrectiePosten' is DBNull.", null);
                    return (double)this["JournaalBedrag"];
                }
                set { this["JournaalBedrag"] = value; }
            }

            public double HerrubBedrag
            {
                get
                {
                    if (IsNull("HerrubBedrag")) throw new StrongTypingException("The value for column 'HerrubBedrag' in table 'CorrectiePosten' is DBNull.", null);
                    return (double)this["HerrubBedrag"];
                }
                set { this["HerrubBedrag"] = value; }
            }

            public double FiscaalBedrag
            {
                get
                {
                    if (IsNull("FiscaalBedrag")) throw new StrongTypingException("The value for column 'FiscaalBedrag' in table 'CorrectiePosten' is DBNull.", null);
                    return (double)this["FiscaalBedrag"];
                }
                set { this["FiscaalBedrag"] = value; }
            }

        }

    }
}
