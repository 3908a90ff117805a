/*
 * Pulls a saldi balance (account balances per ledger account) for a chosen financial year and
 * period out of a King administration over ODBC and returns it as XML, or writes that XML to a
 * file. The constructor finds the calling application's id and loads its connector settings;
 * getSaldiBalans then maps the year to a King year id, opens the connection, reads the account
 * rows and the debtor and creditor paragraph totals into one list, and serializes it. Each query
 * method opens kingConn through CreateConnection and closes it itself, so the connection is never
 * held between calls. The static members describe the output format and connector properties
 * through the IPMConnectorLocal interface.
 */
using System;
using System.Data.Odbc;
using System.Collections.Generic;
using System.Xml;
using System.Text;
using System.Reflection;

using BRANODEX.Connect.King.AppLogic;

namespace BRANODEX.Connect.King.AppLogic
{
    public class KingConnector : IPMConnectorLocal
    {
        public ConnectorParameters CurrentConnAdminParameters { get; set; }

        /// <summary>
        /// Format slots are {0} the King year id, {1} the period id and {2} the GebaseerdOp number;
        /// the 0 between them is fixed. For year id 5, period 3 and SoortCijfers parsing to
        /// Voorlopig this becomes "select * from KingSystem.Maatwerk_WelraLor_NormaleBalans (5, 0,
        /// 3, 1);".
        /// </summary>
        private static readonly string querySaldiBalans = "select * from KingSystem.Maatwerk_WelraLor_NormaleBalans ({0}, 0, {1}, {2});";
        /// <summary>
        /// Matches on the calendar year of the year's start date, so the year is inserted as a
        /// plain number.
        /// </summary>
        private static readonly string queryGetBoekjaarId = "select BjGID from KingSystem.tabBoekjaar where DATEPART(year, BjBeginDatum) = {0}";

        public PMConnectorProperties currentConnProperties { get; set; }
        /// <summary>
        /// Replaced by a new connection object on every CreateConnection(out) call; only the method
        /// that opened it closes it.
        /// </summary>
        private OdbcConnection kingConn { get; set; }
        /// <summary>
        /// Rebuilt from scratch on each getSaldiBalans call and holds account rows followed by the
        /// debtor and creditor paragraph rows.
        /// </summary>
        private List<KingSaldiBalansRegel> saldiBalans { get; set; }


        public KingConnector(PMConnectorProperties currConnProps)
        {
            currentConnProperties = currConnProps;
            // The name of the assembly that constructs the connector decides which application id,
            // and so which stored settings, are used.
            string applicationName = Assembly.GetCallingAssembly().GetName().Name;

            currentConnProperties.CurrentAppId = PmConnectHelperService.getPMConnectApplicatieID(applicationName, PmConnectors.King);

            // Must run after CurrentAppId is set, because that id is one of the keys the settings
            // are loaded by.
            CurrentConnAdminParameters = ConnectorParameters.getCurrentSettings(currentConnProperties.CurrentKlantId,
                                                                                currentConnProperties.CurrentMedewerkerId,
                                                                                currentConnProperties.EnableSettingsPerUser,
                                                                                currentConnProperties.CurrentAppId);
        }

        #region public

        public void CreateConnection()
        {
        }


        /// <summary>
        /// Verbinding maken met de King Administratie via de opgegeven ODBC driver.
        /// Hierbij worden de instellingen in het FDF gebruikt
        /// </summary>
        public void CreateConnection(out string result)
        {
            result = "";

            // The DSN name, user and password all come from the stored connector settings.
            String connectionString = String.Format("Dsn={0};Uid={1};Pwd={2};", CurrentConnAdminParameters.OdbcDsnNaam, CurrentConnAdminParameters.Username, CurrentConnAdminParameters.Wachtwoord);
            kingConn = new OdbcConnection(connectionString);

            try
            {
                // On failure the message goes into result and kingConn stays unopened, so a later
                // ExecuteReader on it throws InvalidOperationException, which getSaldiBalans
                // catches for the year lookup.
                kingConn.Open();
            }
            catch (OdbcException ex)
            {
                //Error Handling
                result = String.Format(@"Er kon geen verbinding gemaakt worden met de DataDigger koppeling met de naam: {0}. {1}{1}" +
                                            @"Controleer de volgende zaken:{1}" +
                                            "- Is de betreffende DataDigger koppeling op uw PC aanwezig?{1}" +
                                            "- Is de King database beschikbaar?{1}" +
                                            "Neem voor King DataDigger problemen contact op met de King helpdesk.",
                                            CurrentConnAdminParameters.OdbcDsnNaam, Environment.NewLine);
            }
        }


        /// <summary>
        /// Only DSN names containing the King DataDigger prefix are returned, with duplicates
        /// removed by OdbcService.
        /// </summary>
        public static List<String> getDataDiggerConnections()
        {
            List<string> result = new List<string>();
            OdbcService oDBCService = new OdbcService();

            result = oDBCService.ListODBCsources("localhost", "King");

            return result;
        }


        public String doTestConnector(int boekJaar, int periodeNummer = 1)
        {
            CurrentConnAdminParameters.CurrentBoekjaar = boekJaar;

            return null;
        }



        /// <summary>
        /// Returns an error message, the XML of the balance, or an empty string when the XML was
        /// written to CurrentOutputFile; callers tell these apart by content. Year and period are
        /// stored in the settings first because later messages and steps read them from there.
        /// </summary>
        public String getSaldiBalans(int boekJaar, int periodeNummer)
        {
            String result = null;

            CurrentConnAdminParameters.CurrentBoekjaar = boekJaar;
            CurrentConnAdminParameters.CurrentPeriodeNummer = periodeNummer;

            // Bepaal eerst wat de gekozen boekjaar en periode ID's zijn
            int? boekjaarId;

            try {
                // Opens and closes its own connection; a failed open surfaces here as
                // InvalidOperationException from ExecuteReader.
                boekjaarId = getBoekjaarIdFromKing(boekJaar);
            }
            catch (InvalidOperationException ex) {

                return "Er kon geen verbinding met King gemaakt worden. heeft u de juiste fdf instellingen voor de gewenste administratie ingevuld? Mogelijk is de ODBC driver voor King niet op deze werkplek geconfigureerd!";
            }

            if (!boekjaarId.HasValue) {
                return String.Format("Het gevraagde boekjaar {0} komt niet voor in deze King administratie!", CurrentConnAdminParameters.CurrentBoekjaar);
            }

            // The period id is the period number itself, so any number passes through.
            int? periodeId = getPeriodeIdFromKing(CurrentConnAdminParameters.CurrentPeriodeNummer);

            if (!boekjaarId.HasValue) {
                return String.Format("De gevraagde periode {0} komt niet voor in deze King administratie!", CurrentConnAdminParameters.CurrentPeriodeNummer);
            }

            // Zet verbinding op met King administratie
            CreateConnection(out result);
            if (result != null && result != String.Empty)
                return result;

            // Voer query uit
            OdbcCommand queryCommand = new OdbcCommand(String.Format(querySaldiBalans, boekjaarId, periodeId, (int) PmConnectHelperService.ParseEnum<GebaseerdOp>(CurrentConnAdminParameters.SoortCijfers)), kingConn);


            saldiBalans = new List<KingSaldiBalansRegel>();
            OdbcDataReader queryReader = queryCommand.ExecuteReader();
            while (queryReader.Read()) {
                // Rows without an account number in column 1 are skipped; columns 15 and 16 hold
                // the saldi debit and credit, with a database null read as 0.
                if (queryReader[1] != null && !DBNull.Value.Equals(queryReader[1])) {
                    KingSaldiBalansRegel saldiBalansregel = new KingSaldiBalansRegel();
                    saldiBalansregel.RksNummer = (string) queryReader[1];
                    saldiBalansregel.RksNaam = (string)queryReader[2];
                    saldiBalansregel.SaldiDebet = DBNull.Value.Equals(queryReader[15]) ? 0m : Convert.ToDecimal(queryReader[15] ?? "0");
                    saldiBalansregel.SaldiCredit = DBNull.Value.Equals(queryReader[16]) ? 0m : Convert.ToDecimal(queryReader[16] ?? "0");
                    saldiBalans.Add(saldiBalansregel);
                }
            }

            queryReader.Close();
            // "0" marks a paragraph that was not found.
            string crediteuren = "0";
            string debiteuren = "0";

            // ParSoort 10 gives the debtors paragraph and 20 the creditors paragraph; if several
            // rows of one kind come back, the last one read wins.
            OdbcCommand ledenCommand = new OdbcCommand(
                @"
select ParSoort, LabelOmschrijving, Paragraaf
from   KingSystem.tabParagraaf
       join KingSystem.tabBalansCodeDetail
         on ParBlGid = BlGid
where  ParSoort in (10,20) /* Soort 10 = Debiteuren, 20 = Crediteuren */ 
"
                , kingConn);
            OdbcDataReader ledenStateReader = ledenCommand.ExecuteReader();
            while (ledenStateReader.Read())
            {
                if (ledenStateReader[0] != null && !DBNull.Value.Equals(ledenStateReader[0]) && (int)ledenStateReader[0] == 10)
                    debiteuren = (string)ledenStateReader[2];
                if (ledenStateReader[0] != null && !DBNull.Value.Equals(ledenStateReader[0]) && (int)ledenStateReader[0] == 20)
                    crediteuren = (string)ledenStateReader[2];
            }
            ledenStateReader.Close();
            // Both paragraphs are needed to pick out their totals below, so the import stops here;
            // a paragraph stored literally as "0" also counts as missing.
            if (debiteuren == "0" || crediteuren == "0")
            {
                kingConn.Close();
                return "Het was niet mogelijk om in King de Debiteuren en of Crediteuren paragraaf op te halen. De import kan niet plaatsvinden. Corrigeer dit aub in uw administratie.";
            }


            // Voer query uit
            OdbcCommand saldibalansCommand = new OdbcCommand(String.Format(querySaldiBalans, boekjaarId, periodeId, (int) PmConnectHelperService.ParseEnum<GebaseerdOp>(CurrentConnAdminParameters.SoortCijfers)), kingConn);
            OdbcDataReader saldibalansReader = saldibalansCommand.ExecuteReader();
            while (saldibalansReader.Read())
            {
                if (saldibalansReader[0] != null && !DBNull.Value.Equals(saldibalansReader[0]))
                {
                    string paragr = (string)saldibalansReader[0];
                    if (paragr == debiteuren + " :" || paragr == crediteuren + " :")
                    {
                        KingSaldiBalansRegel saldiBalansregel = new KingSaldiBalansRegel();
                        // The paragraph becomes the account number, padded on the right with zeros
                        // to four characters: "14" becomes "1400", and a value of four or more
                        // characters is kept as is.
                        saldiBalansregel.RksNummer = ((string)saldibalansReader[0] == debiteuren + " :") ? debiteuren.PadRight(4, '0') : crediteuren.PadRight(4, '0');
                        saldiBalansregel.RksNaam = ((string)saldibalansReader[0] == debiteuren + " :") ? "debiteuren" : "crediteuren";
                        saldiBalansregel.SaldiDebet = DBNull.Value.Equals(saldibalansReader[15]) ? 0m : Convert.ToDecimal(saldibalansReader[15] ?? "0");
                        saldiBalansregel.SaldiCredit = DBNull.Value.Equals(saldibalansReader[16]) ? 0m : Convert.ToDecimal(saldibalansReader[16] ?? "0");
                        saldiBalans.Add(saldiBalansregel);
                    }
                }
            }


            saldibalansReader.Close();
            // Closed before serializing, so the connection is released whether or not the write
            // succeeds.
            kingConn.Close();

            if (saldiBalans.Count > 0)
            {
                String response = XmlService.SerializeXml<List<KingSaldiBalansRegel>>(saldiBalans);

                // With an output file, the XML goes to disk and result keeps the empty string left
                // by CreateConnection unless the write fails; without one, the XML itself is
                // returned.
                if (currentConnProperties.CurrentOutputFile != null && currentConnProperties.CurrentOutputFile != String.Empty)
                {
                    if (!saveResponseToDisk(ref response))
                        result = String.Format("Er ging iets mis bij het wegschrijven van tijdelijke informatie naar {0}.  Het ophalen van de saldibalans is niet gelukt!", currentConnProperties.CurrentOutputFile);
                }
                else
                    result = response;
            }
            else
                result = String.Format(@"King heeft geen geldig resultaat terug gegeven.{0} Controleer de volgende zaken:{0}" +
                                            " - Zijn er boekingen aanwezig in de administratie?{0}" +
                                            " - heeft u de juiste keuze gemaakt voor voorlopige danwel definitieve gegevens? {0}" +
                                            " - zijn de gebruikersnaam en wachtwoord voor toegang tot de administratie correct?{0}" +
                                            " - heeft u in King na een update op deze werkplek opnieuw de DataDigger koppelingen aangemaakt?",
                                             Environment.NewLine);

            return result;
        }
        #endregion


        #region private

        /// <summary>
        /// Returns null for a null year or when no King year starts in that calendar year;
        /// otherwise the id from the last non-null row read.
        /// </summary>
        private int? getBoekjaarIdFromKing(int? boekjaar)
        {
            string result = null;

            if (!boekjaar.HasValue)
                return null;

            int? boekjaarID = null;

            CreateConnection(out result);
            if (boekjaarID.HasValue && result != String.Empty)
                return null;

            // get BoekjaarID
            OdbcCommand queryCommand = new OdbcCommand(String.Format(queryGetBoekjaarId, boekjaar), kingConn);
            OdbcDataReader queryReader = queryCommand.ExecuteReader();
            while (queryReader.Read()) {
                if (queryReader[0] != null && !DBNull.Value.Equals(queryReader[0]))
                    boekjaarID = (int)queryReader[0];
            }

            queryReader.Close();
            kingConn.Close();

            return boekjaarID;
        }

        private int? getPeriodeIdFromKing(int? periode)
        {
            // De periode ID is altijd gelijk aan het gegeven periodenummer
            return periode;
        }


        /// <summary>
        /// True only when the XML has at least one KingSaldiBalansRegel element; malformed XML
        /// makes LoadXml throw.
        /// </summary>
        private bool checkForValidResponse(String response)
        {
            bool result = false;

            XmlDocument doc = new XmlDocument();
            doc.LoadXml(response);

            if (doc.GetElementsByTagName("KingSaldiBalansRegel").Count > 0)
                result = true;

            return result;
        }


        /// <summary>
        /// The response is parsed again so it can be written indented as UTF-8 to
        /// CurrentOutputFile. Any exception, including malformed XML or an unwritable path, gives
        /// false.
        /// </summary>
        private bool saveResponseToDisk(ref String response)
        {
            bool result = false;

            try
            {
                XmlDocument xmlDocument = new XmlDocument();
                xmlDocument.LoadXml(response);

                XmlTextWriter xmlTextWriter = new XmlTextWriter(currentConnProperties.CurrentOutputFile, Encoding.UTF8);
                xmlTextWriter.Formatting = Formatting.Indented;
                xmlDocument.Save(xmlTextWriter);
                xmlTextWriter.Close();
                result = true;
            }
            catch (Exception e)
            {
                result = false;
            }

            return result;
        }


        private void createSaldiLijst()
        {
            
        }

        #endregion


        #region public utilities

        public String getKingAdministraties()
        {
            return "";
        }



        #region interface methods

        /// <summary>
        /// Explicit interface members forward to the static methods below, so the values are the
        /// same with or without an instance.
        /// </summary>
        PMConnectorProperties IPMConnectorLocal.getConnectorProperties()
        {
            return getConnectorProperties();
        }

        CurrentFDF IPMConnectorLocal.getFDFSettings()
        {
            return getFDFSettings();
        }

        #endregion interface methods


        /// <summary>
        /// Reads the stored parameter string for the relation, employee and application, and parses
        /// it into settings.
        /// </summary>
        public static ConnectorParameters getCurrentSettings(int relatieId, int medewerkerId, bool EnableSettingsPerUser, PMConnectApplicatieID connApplicatieId)
        {
            ConnectorParameters connectorParameters = new ConnectorParameters();
            ApplicatieParameters applicatieParameters;

            ApplicatieParametersService.Get(relatieId, medewerkerId, connApplicatieId, out applicatieParameters);

            // When nothing is stored yet, a default ConnectorParameters in its string form is
            // parsed instead, so callers always get settings back.
            if (applicatieParameters.Parameters == null)
                applicatieParameters.Parameters = new ConnectorParameters().ToString();

            return connectorParameters.fromString(applicatieParameters.Parameters);
        }


        /// <summary>
        /// Tells the reader of the output how to find values: RowTag and GlobalTag name the row and
        /// list elements, and the format fields name the KingSaldiBalansRegel properties that
        /// getSaldiBalans fills, with "." as decimal point.
        /// </summary>
        public static CurrentFDF getFDFSettings()
        {
            return new CurrentFDF()
            {
                AmountCreditFormat = "SaldiCredit",
                AmountDebitFormat = "SaldiDebet",
                CodeFormat = "",
                DecimalPoint = ".",
                DescriptionFormat = "RksNaam",
                FDFName = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr<PmConnectors>(PmConnectors.King), DescriptionType.FdfName),
                Format = (int)eFDFFormat.XMLNotInLine,
                GlobalTag = "ArrayOfKingSaldiBalansRegel",
                HeaderLines = 0,
                InLine = false,
                JournalCodeFormat = "RksNummer",
                LinkCharacter = "",
                Macro = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr<PmConnectors>(PmConnectors.King), DescriptionType.Macro),
                NumberOfSheets = 1,
                PeriodFormat = "",
                PriorityFormat = "",
                RBEFormat = "",
                RecatFormat = "",
                Remark = "",
                RemarkFormat = "",
                RowTag = "KingSaldiBalansRegel",
                SkipLineFormat = "",
                Version = "",
                VisitedFormat = "",
                YearFormat = ""
            };
        }


        /// <summary>
        /// The connector writes its result to the data folder as XML, uses FDF settings, allows
        /// settings per user and supplies the saldi balance itself.
        /// </summary>
        public static PMConnectorProperties getConnectorProperties()
        {
            return new PMConnectorProperties()
            {
                dataSavedToDataFolder = true,
                fdfFormat = eFDFFormat.Xml,
                EnableSettingsPerUser = true,
                UseFdfSettings = true,
                UseConnectorForSaldiBalans = true
            };
        }

        #endregion
    }
}
