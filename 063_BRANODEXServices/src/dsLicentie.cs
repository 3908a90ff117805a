using System;
using System.Data;

namespace BRANODEX.Services
{
    /// <summary>
    /// Typed DataSet of the licence file (BRANODEX-License.xml): the licence holder in Client and
    /// the licensed modules in Modules.
    /// </summary>
    public class dsLicentie : DataSet
    {
        public dsLicentie()
        {
            DataSetName = "dsLicentie";
            Client = new ClientDataTable();
            Modules = new ModulesDataTable();
            Tables.Add(Client);
            Tables.Add(Modules);
        }

        public ClientDataTable Client { get; }

        public ModulesDataTable Modules { get; }

        public class ClientDataTable : DataTable
        {
            public ClientDataTable()
                : base("Client")
            {
                Columns.Add("LicenseNumber", typeof(string));
                Columns.Add("Name", typeof(string));
                Columns.Add("StartDate", typeof(DateTime));
                Columns.Add("EndDate", typeof(DateTime));
                Columns.Add("Adres", typeof(string));
                Columns.Add("Huisnummer", typeof(string));
                Columns.Add("Extensie", typeof(string));
                Columns.Add("Postcode", typeof(string));
                Columns.Add("Plaats", typeof(string));
                Columns.Add("Key", typeof(string));
            }

            protected override Type GetRowType() => typeof(ClientRow);

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) => new ClientRow(builder);
        }

        public class ClientRow : DataRow
        {
            internal ClientRow(DataRowBuilder builder)
                : base(builder)
            {
            }

            public string LicenseNumber { get => (string)this["LicenseNumber"]; set => this["LicenseNumber"] = value; }
            public string Name { get => (string)this["Name"]; set => this["Name"] = value; }
            public DateTime StartDate { get => (DateTime)this["StartDate"]; set => this["StartDate"] = value; }
            public DateTime EndDate { get => (DateTime)this["EndDate"]; set => this["EndDate"] = value; }
            public string Adres { get => (string)this["Adres"]; set => this["Adres"] = value; }
            public string Huisnummer { get => (string)this["Huisnummer"]; set => this["Huisnummer"] = value; }
            public string Extensie { get => (string)this["Extensie"]; set => this["Extensie"] = value; }
            public string Postcode { get => (string)this["Postcode"]; set => this["Postcode"] = value; }
            public string Plaats { get => (string)this["Plaats"]; set => this["Plaats"] = value; }
            public string Key { get => (string)this["Key"]; set => this["Key"] = value; }

            public bool IsAdresNull() => IsNull("Adres");
            public bool IsHuisnummerNull() => IsNull("Huisnummer");
            public bool IsExtensieNull() => IsNull("Extensie");
            public bool IsPostcodeNull() => IsNull("Postcode");
            public bool IsPlaatsNull() => IsNull("Plaats");
        }

        public class ModulesDataTable : DataTable
        {
            public ModulesDataTable()
                : base("Modules")
            {
                Columns.Add("LicenseNumber", typeof(string));
                Columns.Add("Module", typeof(string));
                Columns.Add("Name", typeof(string));
                Columns.Add("StartDate", typeof(DateTime));
                Columns.Add("EndDate", typeof(DateTime));
                Columns.Add("Seats", typeof(int));
            }

            protected override Type GetRowType() => typeof(ModulesRow);

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) => new ModulesRow(builder);
        }

        public class ModulesRow : DataRow
        {
            internal ModulesRow(DataRowBuilder builder)
                : base(builder)
            {
            }

            public string LicenseNumber { get => (string)this["LicenseNumber"]; set => this["LicenseNumber"] = value; }
            public string Module { get => (string)this["Module"]; set => this["Module"] = value; }
            public string Name { get => (string)this["Name"]; set => this["Name"] = value; }
            public DateTime StartDate { get => (DateTime)this["StartDate"]; set => this["StartDate"] = value; }
            public DateTime EndDate { get => (DateTime)this["EndDate"]; set => this["EndDate"] = value; }
            public int Seats { get => (int)this["Seats"]; set => this["Seats"] = value; }
        }
    }
}
