// Stand-in for SnelStartGatewayNET (SnelStart local gateway): clsGWaySnelStart, AuditFileSettings and the
// login result. The real gateway reads the local SnelStart installation; this one reads the XML file that
// the environment variable SNELSTART_GATEWAY_DATA names, and fails to start, as the real one does on a
// machine without SnelStart, when there is none. The file:
//   <gateway version="12.80">
//     <administration name="Demo" user="u" password="p" onlineId="0" databaseType="SqlServer" selected="true">
//       <account id="1000" description="Kas" type="B" />
//       <line date="2024-01-31" account="1000" amount="10.00" type="D" description="..." journal="MEM" />
//     </administration>
//   </gateway>
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;

namespace SnelStartGatewayNET
{
    public enum AuditFileType
    {
        GbkXafSBasis
    }

    public class AuditFileSettings
    {
        public AuditFileType AuditFileVersie { get; set; }
        public DateTime BeginDatum { get; set; }
        public DateTime EindDatum { get; set; }
        public string DoelFile { get; set; }
        public bool NawGegevensOpnemen { get; set; }
    }

    public class LoginResult
    {
        public bool Succeeded { get; set; }
    }

    public class clsGWaySnelStart : IDisposable
    {
        private readonly XElement data;
        private string loggedOnUser;
        private XElement openAdministration;

        public clsGWaySnelStart()
        {
            string path = Environment.GetEnvironmentVariable("SNELSTART_GATEWAY_DATA");
            if (string.IsNullOrEmpty(path) || !File.Exists(path))
            {
                throw new TypeInitializationException("SnelStartGatewayNET.clsGWaySnelStart",
                    new FileNotFoundException("SnelStart is niet geïnstalleerd.", path));
            }
            data = XElement.Load(path);
        }

        public string prpGWayVersieSnelStartGet()
        {
            return (string)data.Attribute("version") ?? throw new InvalidOperationException("Geen SnelStart versie.");
        }

        public LoginResult Login(string userName, string password, bool remember)
        {
            bool succeeded = data.Elements("administration").Any(a => (string)a.Attribute("user") == userName && (string)a.Attribute("password") == password);
            loggedOnUser = succeeded ? userName : null;
            return new LoginResult { Succeeded = succeeded };
        }

        public bool IsLoggedOn()
        {
            return loggedOnUser != null;
        }

        public void LogOut()
        {
            loggedOnUser = null;
            openAdministration = null;
        }

        public clsGWayLoginSettings GetSettingsForOnlineAdministration(int onlineAdministrationId)
        {
            XElement administration = data.Elements("administration").FirstOrDefault(a => (int?)a.Attribute("onlineId") == onlineAdministrationId);
            return administration == null ? null : ToSettings(administration);
        }

        /// <summary>The administration the user picks in the gateway's own dialog: the one marked selected, or null.</summary>
        public clsGWayLoginSettings prpGWayLoginSettingsGet
        {
            get
            {
                XElement administration = data.Elements("administration").FirstOrDefault(a => (bool?)a.Attribute("selected") == true);
                return administration == null ? null : ToSettings(administration);
            }
        }

        public bool mtdGWayAdmiOpenenViaLoginSettings(int handle, clsGWayLoginSettings loginSettings)
        {
            openAdministration = data.Elements("administration").FirstOrDefault(a =>
                (string)a.Attribute("name") == loginSettings.prpGWayDbAdministratieNaamGet && (string)a.Attribute("user") == loggedOnUser);
            return openAdministration != null;
        }

        /// <summary>
        /// Writes an audit file (XAF 3.2) of the open administration: its accounts, the opening balance of the
        /// balance accounts from the lines before the begin date, and the lines from begin to end date.
        /// </summary>
        public void AuditfileMaken(AuditFileSettings settings)
        {
            if (openAdministration == null)
            {
                throw new InvalidOperationException("Er is geen administratie geopend.");
            }
            CultureInfo ci = CultureInfo.InvariantCulture;
            var lines = openAdministration.Elements("line").Select(l => new
            {
                Date = DateTime.Parse((string)l.Attribute("date"), ci),
                Account = (string)l.Attribute("account"),
                Amount = decimal.Parse((string)l.Attribute("amount"), ci),
                Type = (string)l.Attribute("type"),
                Description = (string)l.Attribute("description") ?? "",
                Journal = (string)l.Attribute("journal") ?? "MEM"
            }).ToList();
            var balanceAccounts = openAdministration.Elements("account").Where(a => (string)a.Attribute("type") == "B").Select(a => (string)a.Attribute("id")).ToList();
            var period = lines.Where(l => l.Date >= settings.BeginDatum.Date && l.Date <= settings.EindDatum).ToList();
            if (period.Count == 0)
            {
                return;
            }
            var opening = lines.Where(l => l.Date < settings.BeginDatum.Date && balanceAccounts.Contains(l.Account))
                .GroupBy(l => l.Account)
                .Select(g => new { Account = g.Key, Amount = g.Sum(l => l.Type == "D" ? l.Amount : -l.Amount) })
                .Where(o => o.Amount != 0).ToList();
            int nr = 0;
            var auditfile = new XElement("auditfile",
                new XElement("header",
                    new XElement("fiscalYear", settings.BeginDatum.Year),
                    new XElement("startDate", settings.BeginDatum.ToString("yyyy-MM-dd", ci)),
                    new XElement("endDate", settings.EindDatum.ToString("yyyy-MM-dd", ci)),
                    new XElement("softwareDesc", "SnelStart"),
                    new XElement("softwareVersion", prpGWayVersieSnelStartGet())),
                new XElement("company",
                    new XElement("companyName", (string)openAdministration.Attribute("name")),
                    new XElement("generalLedger", openAdministration.Elements("account").Select(a => new XElement("ledgerAccount",
                        new XElement("accID", (string)a.Attribute("id")),
                        new XElement("accDesc", (string)a.Attribute("description")),
                        new XElement("accTp", (string)a.Attribute("type"))))),
                    new XElement("openingBalance",
                        new XElement("opBalDate", settings.BeginDatum.ToString("yyyy-MM-dd", ci)),
                        opening.Select(o => new XElement("obLine",
                            new XElement("nr", ++nr),
                            new XElement("accID", o.Account),
                            new XElement("amnt", Math.Abs(o.Amount).ToString("0.00", ci)),
                            new XElement("amntTp", o.Amount >= 0 ? "D" : "C")))),
                    new XElement("transactions", period.GroupBy(l => l.Journal).Select(j => new XElement("journal",
                        new XElement("jrnID", j.Key),
                        new XElement("desc", j.Key),
                        new XElement("jrnTp", "M"),
                        j.Select(l => new XElement("transaction",
                            new XElement("nr", ++nr),
                            new XElement("desc", l.Description),
                            new XElement("periodNumber", l.Date.Month),
                            new XElement("trDt", l.Date.ToString("yyyy-MM-dd", ci)),
                            new XElement("amnt", l.Amount.ToString("0.00", ci)),
                            new XElement("amntTp", l.Type),
                            new XElement("trLine",
                                new XElement("nr", 1),
                                new XElement("accID", l.Account),
                                new XElement("docRef", ""),
                                new XElement("effDate", l.Date.ToString("yyyy-MM-dd", ci)),
                                new XElement("desc", l.Description),
                                new XElement("amnt", l.Amount.ToString("0.00", ci)),
                                new XElement("amntTp", l.Type)))))))));
            auditfile.Save(settings.DoelFile);
        }

        public void Dispose()
        {
            LogOut();
        }

        private static clsGWayLoginSettings ToSettings(XElement administration)
        {
            return new clsGWayLoginSettings
            {
                prpGWayDbAdministratieNaamSet = (string)administration.Attribute("name"),
                OnlineAdministrationIdSet = (int?)administration.Attribute("onlineId") ?? 0,
                OnlineAdministrationNameGet = (string)administration.Attribute("name"),
                DatabaseTypeGet = (DatabaseType)Enum.Parse(typeof(DatabaseType), (string)administration.Attribute("databaseType") ?? "SqlServer")
            };
        }
    }
}
