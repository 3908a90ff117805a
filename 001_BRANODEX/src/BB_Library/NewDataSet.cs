using System;
using System.Data;

namespace BB_Library
{
    /// <summary>
    /// Report data of the trial balance: MeerJarenBalans (five years side by side per bridge code) and PeriodeBalans (periods 0-13 per bridge code).
    /// </summary>
    public class NewDataSet : DataSet
    {
        public NewDataSet()
        {
            DataSetName = "NewDataSet";
            MeerJarenBalans = new MeerJarenBalansDataTable();
            Tables.Add(MeerJarenBalans);
            PeriodeBalans = new PeriodeBalansDataTable();
            Tables.Add(PeriodeBalans);
        }

        public MeerJarenBalansDataTable MeerJarenBalans { get; private set; }

        public PeriodeBalansDataTable PeriodeBalans { get; private set; }

        public class MeerJarenBalansDataTable : TypedTableBase<MeerJarenBalansRow>
        {
            public MeerJarenBalansDataTable()
            {
                TableName = "MeerJarenBalans";
                Columns.Add("Bridge", typeof(int));
                Columns.Add("OmsBridge", typeof(string));
                Columns.Add("Parent", typeof(int));
                Columns.Add("OmsParent", typeof(string));
                Columns.Add("Granny", typeof(int));
                Columns.Add("OmsGranny", typeof(string));
                Columns.Add("PLB", typeof(string));
                Columns.Add("RekeningSoort", typeof(string));
                Columns.Add("SJ1", typeof(double));
                Columns.Add("SJ2", typeof(double));
                Columns.Add("SJ3", typeof(double));
                Columns.Add("SJ4", typeof(double));
                Columns.Add("SJ5", typeof(double));
                Columns.Add("BJ1", typeof(double));
                Columns.Add("BJ2", typeof(double));
                Columns.Add("BJ3", typeof(double));
                Columns.Add("BJ4", typeof(double));
                Columns.Add("BJ5", typeof(double));
                Columns.Add("JJ1", typeof(double));
                Columns.Add("JJ2", typeof(double));
                Columns.Add("JJ3", typeof(double));
                Columns.Add("JJ4", typeof(double));
                Columns.Add("JJ5", typeof(double));
                Columns.Add("HJ1", typeof(double));
                Columns.Add("HJ2", typeof(double));
                Columns.Add("HJ3", typeof(double));
                Columns.Add("HJ4", typeof(double));
                Columns.Add("HJ5", typeof(double));
                Columns.Add("FJ1", typeof(double));
                Columns.Add("FJ2", typeof(double));
                Columns.Add("FJ3", typeof(double));
                Columns.Add("FJ4", typeof(double));
                Columns.Add("FJ5", typeof(double));
                Columns.Add("Verschil", typeof(double));
                Columns.Add("Procent", typeof(double));
                Columns.Add("Plaatje", typeof(byte[]));
                PrimaryKey = new[] { Columns["Bridge"] };
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public MeerJarenBalansRow this[int index]
            {
                get { return (MeerJarenBalansRow)Rows[index]; }
            }

            public MeerJarenBalansRow NewMeerJarenBalansRow()
            {
                return (MeerJarenBalansRow)NewRow();
            }

            public void AddMeerJarenBalansRow(MeerJarenBalansRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(MeerJarenBalansRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new MeerJarenBalansRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new MeerJarenBalansDataTable();
            }
        }

        public class MeerJarenBalansRow : DataRow
        {
            internal MeerJarenBalansRow(DataRowBuilder builder) : base(builder) { }

            public int Bridge
            {
                get
                {
                    if (IsNull("Bridge")) throw new StrongTypingException("The value for column 'Bridge' in table 'MeerJarenBalans' is DBNull.", null);
                    return (int)this["Bridge"];
                }
                set { this["Bridge"] = value; }
            }

            public string OmsBridge
            {
                get
                {
                    return IsNull("OmsBridge") ? null : (string)this["OmsBridge"];
                }
                set { this["OmsBridge"] = value; }
            }

            public int Parent
            {
                get
                {
                    if (IsNull("Parent")) throw new StrongTypingException("The value for column 'Parent' in table 'MeerJarenBalans' is DBNull.", null);
                    return (int)this["Parent"];
                }
                set { this["Parent"] = value; }
            }

            public string OmsParent
            {
                get
                {
                    return IsNull("OmsParent") ? null : (string)this["OmsParent"];
                }
                set { this["OmsParent"] = value; }
            }

            public int Granny
            {
                get
                {
                    if (IsNull("Granny")) throw new StrongTypingException("The value for column 'Granny' in table 'MeerJarenBalans' is DBNull.", null);
                    return (int)this["Granny"];
                }
                set { this["Granny"] = value; }
            }

            public string OmsGranny
            {
                get
                {
                    return IsNull("OmsGranny") ? null : (string)this["OmsGranny"];
                }
                set { this["OmsGranny"] = value; }
            }

            public string PLB
            {
                get
                {
                    return IsNull("PLB") ? null : (string)this["PLB"];
                }
                set { this["PLB"] = value; }
            }

            public string RekeningSoort
            {
                get
                {
                    return IsNull("RekeningSoort") ? null : (string)this["RekeningSoort"];
                }
                set { this["RekeningSoort"] = value; }
            }

            public double SJ1
            {
                get
                {
                    if (IsNull("SJ1")) throw new StrongTypingException("The value for column 'SJ1' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["SJ1"];
                }
                set { this["SJ1"] = value; }
            }

            public bool IsSJ1Null() { return IsNull("SJ1"); }

            public void SetSJ1Null() { this["SJ1"] = DBNull.Value; }

            public double SJ2
            {
                get
                {
                    if (IsNull("SJ2")) throw new StrongTypingException("The value for column 'SJ2' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["SJ2"];
                }
                set { this["SJ2"] = value; }
            }

            public bool IsSJ2Null() { return IsNull("SJ2"); }

            public void SetSJ2Null() { this["SJ2"] = DBNull.Value; }

            public double SJ3
            {
                get
                {
                    if (IsNull("SJ3")) throw new StrongTypingException("The value for column 'SJ3' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["SJ3"];
                }
                set { this["SJ3"] = value; }
            }

            public bool IsSJ3Null() { return IsNull("SJ3"); }

            public void SetSJ3Null() { this["SJ3"] = DBNull.Value; }

            public double SJ4
            {
                get
                {
                    if (IsNull("SJ4")) throw new StrongTypingException("The value for column 'SJ4' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["SJ4"];
                }
                set { this["SJ4"] = value; }
            }

            public bool IsSJ4Null() { return IsNull("SJ4"); }

            public void SetSJ4Null() { this["SJ4"] = DBNull.Value; }

            public double SJ5
            {
                get
                {
                    if (IsNull("SJ5")) throw new StrongTypingException("The value for column 'SJ5' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["SJ5"];
                }
                set { this["SJ5"] = value; }
            }

            public double BJ1
            {
                get
                {
                    if (IsNull("BJ1")) throw new StrongTypingException("The value for column 'BJ1' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["BJ1"];
                }
                set { this["BJ1"] = value; }
            }

            public double BJ2
            {
                get
                {
                    if (IsNull("BJ2")) throw new StrongTypingException("The value for column 'BJ2' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["BJ2"];
                }
                set { this["BJ2"] = value; }
            }

            public double BJ3
            {
                get
                {
                    if (IsNull("BJ3")) throw new StrongTypingException("The value for column 'BJ3' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["BJ3"];
                }
                set { this["BJ3"] = value; }
            }

            public double BJ4
            {
                get
                {
                    if (IsNull("BJ4")) throw new StrongTypingException("The value for column 'BJ4' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["BJ4"];
                }
                set { this["BJ4"] = value; }
            }

            public double BJ5
            {
                get
                {
                    if (IsNull("BJ5")) throw new StrongTypingException("The value for column 'BJ5' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["BJ5"];
                }
                set { this["BJ5"] = value; }
            }

            public double JJ1
            {
                get
                {
                    if (IsNull("JJ1")) throw new StrongTypingException("The value for column 'JJ1' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["JJ1"];
                }
                set { this["JJ1"] = value; }
            }

            public double JJ2
            {
                get
                {
                    if (IsNull("JJ2")) throw new StrongTypingException("The value for column 'JJ2' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["JJ2"];
                }
                set { this["JJ2"] = value; }
            }

            public double JJ3
            {
                get
                {
                    if (IsNull("JJ3")) throw new StrongTypingException("The value for column 'JJ3' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["JJ3"];
                }
                set { this["JJ3"] = value; }
            }

            public double JJ4
            {
                get
                {
                    if (IsNull("JJ4")) throw new StrongTypingException("The value for column 'JJ4' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["JJ4"];
                }
                set { this["JJ4"] = value; }
            }

            public double JJ5
            {
                get
                {
                    if (IsNull("JJ5")) throw new StrongTypingException("The value for column 'JJ5' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["JJ5"];
                }
                set { this["JJ5"] = value; }
            }

            public double HJ1
            {
                get
                {
                    if (IsNull("HJ1")) throw new StrongTypingException("The value for column 'HJ1' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["HJ1"];
                }
                set { this["HJ1"] = value; }
            }

            public double HJ2
            {
                get
                {
                    if (IsNull("HJ2")) throw new StrongTypingException("The value for column 'HJ2' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["HJ2"];
                }
                set { this["HJ2"] = value; }
            }

            public double HJ3
            {
                get
                {
                    if (IsNull("HJ3")) throw new StrongTypingException("The value for column 'HJ3' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["HJ3"];
                }
                set { this["HJ3"] = value; }
            }

            public double HJ4
            {
                get
                {
                    if (IsNull("HJ4")) throw new StrongTypingException("The value for column 'HJ4' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["HJ4"];
                }
                set { this["HJ4"] = value; }
            }

            public double HJ5
            {
                get
                {
                    if (IsNull("HJ5")) throw new StrongTypingException("The value for column 'HJ5' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["HJ5"];
                }
                set { this["HJ5"] = value; }
            }

            public double FJ1
            {
                get
                {
                    if (IsNull("FJ1")) throw new StrongTypingException("The value for column 'FJ1' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["FJ1"];
                }
                set { this["FJ1"] = value; }
            }

            public double FJ2
            {
                get
                {
                    if (IsNull("FJ2")) throw new StrongTypingException("The value for column 'FJ2' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["FJ2"];
                }
                set { this["FJ2"] = value; }
            }

            public double FJ3
            {
                get
                {
                    if (IsNull("FJ3")) throw new StrongTypingException("The value for column 'FJ3' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["FJ3"];
                }
                set { this["FJ3"] = value; }
            }

            public double FJ4
            {
                get
                {
                    if (IsNull("FJ4")) throw new StrongTypingException("The value for column 'FJ4' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["FJ4"];
                }
                set { this["FJ4"] = value; }
            }

            public double FJ5
            {
                get
                {
                    if (IsNull("FJ5")) throw new StrongTypingException("The value for column 'FJ5' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["FJ5"];
                }
                set { this["FJ5"] = value; }
            }

            public double Verschil
            {
                get
                {
                    if (IsNull("Verschil")) throw new StrongTypingException("The value for column 'Verschil' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["Verschil"];
                }
                set { this["Verschil"] = value; }
            }

            public double Procent
            {
                get
                {
                    if (IsNull("Procent")) throw new StrongTypingException("The value for column 'Procent' in table 'MeerJarenBalans' is DBNull.", null);
                    return (double)this["Procent"];
                }
                set { this["Procent"] = value; }
            }

            public bool IsProcentNull() { return IsNull("Procent"); }

            public void SetProcentNull() { this["Procent"] = DBNull.Value; }

            public byte[] Plaatje
            {
                get
                {
                    if (IsNull("Plaatje")) throw new StrongTypingException("The value for column 'Plaatje' in table 'MeerJarenBalans' is DBNull.", null);
                    return (byte[])this["Plaatje"];
                }
                set { this["Plaatje"] = value; }
            }

        }

        public class PeriodeBalansDataTable : TypedTableBase<PeriodeBalansRow>
        {
            public PeriodeBalansDataTable()
            {
                TableName = "PeriodeBalans";
                Columns.Add("Bridge", typeof(string));
                Columns.Add("OmsBridge", typeof(string));
                Columns.Add("Parent", typeof(string));
                Columns.Add("OmsParent", typeof(string));
                Columns.Add("Granny", typeof(string));
                Columns.Add("OmsGranny", typeof(string));
                Columns.Add("Periode0", typeof(double));
                Columns.Add("Periode1", typeof(double));
                Columns.Add("Periode2", typeof(double));
                Columns.Add("Periode3", typeof(double));
                Columns.Add("Periode4", typeof(double));
                Columns.Add("Periode5", typeof(double));
                Columns.Add("Periode6", typeof(double));
                Columns.Add("Periode7", typeof(double));
                Columns.Add("Periode8", typeof(double));
                Columns.Add("Periode9", typeof(double));
                Columns.Add("Periode10", typeof(double));
                Columns.Add("Periode11", typeof(double));
                Columns.Add("Periode12", typeof(double));
                Columns.Add("Periode13", typeof(double));
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public PeriodeBalansRow this[int index]
            {
                get { return (PeriodeBalansRow)Rows[index]; }
            }

            public PeriodeBalansRow NewPeriodeBalansRow()
            {
                return (PeriodeBalansRow)NewRow();
            }

            public void AddPeriodeBalansRow(PeriodeBalansRow row)
            {
                Rows.Add(row);
            }

            protected override Type GetRowType()
            {
                return typeof(PeriodeBalansRow);
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new PeriodeBalansRow(builder);
            }

            protected override DataTable CreateInstance()
            {
                return new PeriodeBalansDataTable();
            }
        }

        public class PeriodeBalansRow : DataRow
        {
            internal PeriodeBalansRow(DataRowBuilder builder) : base(builder) { }

            public string Bridge
            {
                get
                {
                    return IsNull("Bridge") ? null : (string)this["Bridge"];
                }
                set { this["Bridge"] = value; }
            }

            public string OmsBridge
            {
                get
                {
                    return IsNull("OmsBridge") ? null : (string)this["OmsBridge"];
                }
                set { this["OmsBridge"] = value; }
            }

            public string Parent
            {
                get
                {
                    return IsNull("Parent") ? null : (string)this["Parent"];
                }
                set { this["Parent"] = value; }
            }

            public string OmsParent
            {
                get
                {
                    return IsNull("OmsParent") ? null : (string)this["OmsParent"];
                }
                set { this["OmsParent"] = value; }
            }

            public string Granny
            {
                get
                {
                    return IsNull("Granny") ? null : (string)this["Granny"];
                }
                set { this["Granny"] = value; }
            }

            public string OmsGranny
            {
                get
                {
                    return IsNull("OmsGranny") ? null : (string)this["OmsGranny"];
                }
                set { this["OmsGranny"] = value; }
            }

            public double Periode0
            {
                get
                {
                    if (IsNull("Periode0")) throw new StrongTypingException("The value for column 'Periode0' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode0"];
                }
                set { this["Periode0"] = value; }
            }

            public bool IsPeriode0Null() { return IsNull("Periode0"); }

            public void SetPeriode0Null() { this["Periode0"] = DBNull.Value; }

            public double Periode1
            {
                get
                {
                    if (IsNull("Periode1")) throw new StrongTypingException("The value for column 'Periode1' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode1"];
                }
                set { this["Periode1"] = value; }
            }

            public bool IsPeriode1Null() { return IsNull("Periode1"); }

            public void SetPeriode1Null() { this["Periode1"] = DBNull.Value; }

            public double Periode2
            {
                get
                {
                    if (IsNull("Periode2")) throw new StrongTypingException("The value for column 'Periode2' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode2"];
                }
                set { this["Periode2"] = value; }
            }

            public bool IsPeriode2Null() { return IsNull("Periode2"); }

            public void SetPeriode2Null() { this["Periode2"] = DBNull.Value; }

            public double Periode3
            {
                get
                {
                    if (IsNull("Periode3")) throw new StrongTypingException("The value for column 'Periode3' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode3"];
                }
                set { this["Periode3"] = value; }
            }

            public bool IsPeriode3Null() { return IsNull("Periode3"); }

            public void SetPeriode3Null() { this["Periode3"] = DBNull.Value; }

            public double Periode4
            {
                get
                {
                    if (IsNull("Periode4")) throw new StrongTypingException("The value for column 'Periode4' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode4"];
                }
                set { this["Periode4"] = value; }
            }

            public bool IsPeriode4Null() { return IsNull("Periode4"); }

            public void SetPeriode4Null() { this["Periode4"] = DBNull.Value; }

            public double Periode5
            {
                get
                {
                    if (IsNull("Periode5")) throw new StrongTypingException("The value for column 'Periode5' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode5"];
                }
                set { this["Periode5"] = value; }
            }

            public bool IsPeriode5Null() { return IsNull("Periode5"); }

            public void SetPeriode5Null() { this["Periode5"] = DBNull.Value; }

            public double Periode6
            {
                get
                {
                    if (IsNull("Periode6")) throw new StrongTypingException("The value for column 'Periode6' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode6"];
                }
                set { this["Periode6"] = value; }
            }

            public bool IsPeriode6Null() { return IsNull("Periode6"); }

            public void SetPeriode6Null() { this["Periode6"] = DBNull.Value; }

            public double Periode7
            {
                get
                {
                    if (IsNull("Periode7")) throw new StrongTypingException("The value for column 'Periode7' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode7"];
                }
                set { this["Periode7"] = value; }
            }

            public bool IsPeriode7Null() { return IsNull("Periode7"); }

            public void SetPeriode7Null() { this["Periode7"] = DBNull.Value; }

            public double Periode8
            {
                get
                {
                    if (IsNull("Periode8")) throw new StrongTypingException("The value for column 'Periode8' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode8"];
                }
                set { this["Periode8"] = value; }
            }

            public bool IsPeriode8Null() { return IsNull("Periode8"); }

            public void SetPeriode8Null() { this["Periode8"] = DBNull.Value; }

            public double Periode9
            {
                get
                {
                    if (IsNull("Periode9")) throw new StrongTypingException("The value for column 'Periode9' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode9"];
                }
                set { this["Periode9"] = value; }
            }

            public bool IsPeriode9Null() { return IsNull("Periode9"); }

            public void SetPeriode9Null() { this["Periode9"] = DBNull.Value; }

            public double Periode10
            {
                get
                {
                    if (IsNull("Periode10")) throw new StrongTypingException("The value for column 'Periode10' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode10"];
                }
                set { this["Periode10"] = value; }
            }

            public bool IsPeriode10Null() { return IsNull("Periode10"); }

            public void SetPeriode10Null() { this["Periode10"] = DBNull.Value; }

            public double Periode11
            {
                get
                {
                    if (IsNull("Periode11")) throw new StrongTypingException("The value for column 'Periode11' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode11"];
                }
                set { this["Periode11"] = value; }
            }

            public bool IsPeriode11Null() { return IsNull("Periode11"); }

            public void SetPeriode11Null() { this["Periode11"] = DBNull.Value; }

            public double Periode12
            {
                get
                {
                    if (IsNull("Periode12")) throw new StrongTypingException("The value for column 'Periode12' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode12"];
                }
                set { this["Periode12"] = value; }
            }

            public bool IsPeriode12Null() { return IsNull("Periode12"); }

            public void SetPeriode12Null() { this["Periode12"] = DBNull.Value; }

            public double Periode13
            {
                get
                {
                    if (IsNull("Periode13")) throw new StrongTypingException("The value for column 'Periode13' in table 'PeriodeBalans' is DBNull.", null);
                    return (double)this["Periode13"];
                }
                set { this["Periode13"] = value; }
            }

            public bool IsPeriode13Null() { return IsNull("Periode13"); }

            public void SetPeriode13Null() { this["Periode13"] = DBNull.Value; }

        }

    }
}
