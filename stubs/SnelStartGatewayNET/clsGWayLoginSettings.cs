// Stand-in for SnelStartGatewayNET (SnelStart local gateway): the login settings of one administration.
// Each setting has a ...Get and a ...Set property that read and write the same value.
namespace SnelStartGatewayNET
{
    public enum DatabaseType
    {
        SqlServer,
        AzureSql,
        LocalDb
    }

    public class clsGWayLoginSettings
    {
        private string userName, userPassword, administratieNaam, jetFolder, sqlPassword, sqlServerName, sqlUserName, typeOmschrijving;
        private bool sqlConnectTypeWindows, typeJet;
        private int onlineAdministrationId;

        public string prpGWayAdmiUserNameGet { get => userName; set => userName = value; }
        public string prpGWayAdmiUserNameSet { get => userName; set => userName = value; }
        public string prpGWayAdmiUserPasswordGet { get => userPassword; set => userPassword = value; }
        public string prpGWayAdmiUserPasswordSet { get => userPassword; set => userPassword = value; }
        public string prpGWayDbAdministratieNaamGet { get => administratieNaam; set => administratieNaam = value; }
        public string prpGWayDbAdministratieNaamSet { get => administratieNaam; set => administratieNaam = value; }
        public string prpGWayDbJetFolderGet { get => jetFolder; set => jetFolder = value; }
        public string prpGWayDbJetFolderSet { get => jetFolder; set => jetFolder = value; }
        public bool prpGWayDbSqlConnectTypeWindowsGet { get => sqlConnectTypeWindows; set => sqlConnectTypeWindows = value; }
        public bool prpGWayDbSqlConnectTypeWindowsSet { get => sqlConnectTypeWindows; set => sqlConnectTypeWindows = value; }
        public string prpGWayDbSqlPasswordGet { get => sqlPassword; set => sqlPassword = value; }
        public string prpGWayDbSqlPasswordSet { get => sqlPassword; set => sqlPassword = value; }
        public string prpGWayDbSqlServerNameGet { get => sqlServerName; set => sqlServerName = value; }
        public string prpGWayDbSqlServerNameSet { get => sqlServerName; set => sqlServerName = value; }
        public string prpGWayDbSqlUserNameGet { get => sqlUserName; set => sqlUserName = value; }
        public string prpGWayDbSqlUserNameSet { get => sqlUserName; set => sqlUserName = value; }
        public bool prpGWayDbTypeJetGet { get => typeJet; set => typeJet = value; }
        public bool prpGWayDbTypeJetSet { get => typeJet; set => typeJet = value; }
        public string prpGWayDbTypeOmschrijvingGet { get => typeOmschrijving; set => typeOmschrijving = value; }
        public string prpGWayDbTypeOmschrijvingSet { get => typeOmschrijving; set => typeOmschrijving = value; }
        public int OnlineAdministrationIdGet { get => onlineAdministrationId; set => onlineAdministrationId = value; }
        public int OnlineAdministrationIdSet { get => onlineAdministrationId; set => onlineAdministrationId = value; }
        public string OnlineAdministrationNameGet { get; set; }
        public DatabaseType DatabaseTypeGet { get; set; }
        public bool AllUsers { get; set; }
        public string Foutmelding { get; set; }
    }
}
