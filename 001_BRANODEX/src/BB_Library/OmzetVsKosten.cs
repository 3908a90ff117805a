using System;
using System.Data;

namespace BB_Library
{
    /// <summary>
    /// Chart data of the revenue-versus-costs report: revenue and costs per year, and the profit split per category.
    /// </summary>
    public class OmzetVsKosten : DataSet
    {
        public OmzetVsKosten()
        {
            DataSetName = "OmzetVsKosten";
            dtOmzetVsKosten = new dtOmzetVsKostenDataTable();
            Tables.Add(dtOmzetVsKosten);
            dtWinst = new dtWinstDataTable();
            Tables.Add(dtWinst);
        }

        public dtOmzetVsKostenDataTable dtOmzetVsKosten { get; private set; }

        public dtWinstDataTable dtWinst { get; private set; }

        public class dtOmzetVsKostenDataTable : TypedTableBase<dtOmzetVsKostenRow>
        {
            public dtOmzetVsKostenDataTable()
            {
                TableName = "dtOmzetVsKosten";
                Columns.Add("Jaar", typeof(int));
                Columns.Add("Omzet", typeof(double));
                Columns.Add("Kosten", typeof(double));
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public dtOmzetVsKostenRow this[int index]
            {
                get { return (dtOmzetVsKostenRow)Rows[index]; }
            }

            public dtOmzetVsKostenRow NewdtOmzetVsKostenRow()
            {
                return (dtOmzetVsKostenRow)NewRow();
            }

            public void AdddtOmzetVsKostenRow(dtOmzetVsKostenRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(dtOmzetVsKostenRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new dtOmzetVsKostenRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new dtOmzetVsKostenDataTable();
            }
        }

        public class dtOmzetVsKostenRow : DataRow
        {
            internal dtOmzetVsKostenRow(DataRowBuilder builder) : base(builder) { }

            public int Jaar
            {
                get
                {
                    if (IsNull("Jaar")) throw new StrongTypingException("The value for column 'Jaar' in table 'dtOmzetVsKosten' is DBNull.", null);
                    return (int)this["Jaar"];
                }
                set { this["Jaar"] = value; }
            }

            public double Omzet
            {
                get
                {
                    if (IsNull("Omzet")) throw new StrongTypingException("The value for column 'Omzet' in table 'dtOmzetVsKosten' is DBNull.", null);
                    return (double)this["Omzet"];
                }
                set { this["Omzet"] = value; }
            }

            public double Kosten
            {
                get
                {
                    if (IsNull("Kosten")) throw new StrongTypingException("The value for column 'Kosten' in table 'dtOmzetVsKosten' is DBNull.", null);
                    return (double)this["Kosten"];
                }
                set { this["Kosten"] = value; }
            }

        }

        public class dtWinstDataTable : TypedTableBase<dtWinstRow>
        {
            public dtWinstDataTable()
            {
                TableName = "dtWinst";
                Columns.Add("Jaar", typeof(int));
                Columns.Add("Omschrijving", typeof(string));
                Columns.Add("BridgeCode", typeof(string));
                Columns.Add("Bedrag", typeof(double));
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public dtWinstRow this[int index]
            {
                get { return (dtWinstRow)Rows[index]; }
            }

            public dtWinstRow NewdtWinstRow()
            {
                return (dtWinstRow)NewRow();
            }

            public void AdddtWinstRow(dtWinstRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(dtWinstRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new dtWinstRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new dtWinstDataTable();
            }
        }

        public class dtWinstRow : DataRow
        {
            internal dtWinstRow(DataRowBuilder builder) : base(builder) { }

            public int Jaar
            {
                get
                {
                    if (IsNull("Jaar")) throw new StrongTypingException("The value for column 'Jaar' in table 'dtWinst' is DBNull.", null);
                    return (int)this["Jaar"];
                }
                set { this["Jaar"] = value; }
            }

            public string Omschrijving
            {
                get
                {
                    return IsNull("Omschrijving") ? null : (string)this["Omschrijving"];
                }
                set { this["Omschrijving"] = value; }
            }

            public string BridgeCode
            {
                get
                {
                    return IsNull("BridgeCode") ? null : (string)this["BridgeCode"];
                }
                set { this["BridgeCode"] = value; }
            }

            public double Bedrag
            {
                get
                {
                    if (IsNull("Bedrag")) throw new StrongTypingException("The value for column 'Bedrag' in table 'dtWinst' is DBNull.", null);
                    return (double)this["Bedrag"];
                }
                set { this["Bedrag"] = value; }
            }

        }

    }
}
