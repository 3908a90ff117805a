/*
 * Holds the SBR manager's shared session state in one process-wide instance and wraps its SOAP
 * client. The constructor builds the client and loads the licence. Aanmelden stores the
 * credentials and, on success, RefreshMedewerkers fills in the signed-in user, the active role and
 * the authorisations. The web-service calls below pass the stored Credentials, so login must
 * happen before them. The class also turns filing periods into date ranges, reads SOAP fault
 * details, and parses imported XBRL with plain string searches to find the identifier, message
 * kind and period. It writes deliveries and assurance packages to local files chosen through a
 * save dialog.
 */
using Microsoft.Win32;
using BRANODEX.Base;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.SBR.Manager.Domain.Model;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.Services;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.Windows;

namespace BRANODEX.SBR.Manager.Domain.Services
{
    public class CommonService
    {
        /// <summary>
        /// Configuration key of the local save folder. It is read as the start folder and is also
        /// passed to both save dialogs.
        /// </summary>
        private readonly BRANODEX.Configuration.Setter _lokaalOpslaanSetter = new BRANODEX.Configuration.Setter("LokaalOpslagPad");
        /// <summary>
        /// File name pattern for the detached signature in an assurance package. {0} receives the
        /// createFileName result without a counter: client K1, kind Jaarrekening and year Y give
        /// Detached_Signature_K1-Jaarrekening-Y().xml.
        /// </summary>
        private readonly string assuranceDetachedSignatureFileName = "Detached_Signature_{0}.xml";

        public PmSbrServiceLocatie sbrServiceLocatie;
        /// <summary>
        /// Folder of the last file picked in LokaalOpslaanZonderAssurance.
        /// </summary>
        private string chosenLocalSavePath;

        public SBRServices.WebServicesSBRSoapClient SBR { get; set; }
        public bool https { get; set; }
        public bool isLicentieLogin { get; set; }

        /// <summary>
        /// Set by Aanmelden or SetCredentials and passed to the web-service calls below.
        /// RefreshMedewerkers returns early while it is null.
        /// </summary>
        public Authenticate Credentials { get; private set; }
        public ServicePersoon AangemeldeGebruiker { get; private set; }
        public ServicePersoonBedrijfsRol ActivePersoonBedrijfsRol { get; private set; }
        public List<MedewerkerAutorisatieData> GebruikersAutorisaties { get; private set; }
        public List<ServicePersoon> Medewerkers { get; private set; }

        /// <summary>
        /// Shared instance, created by the static field initialiser when the type is first used.
        /// Several methods below go through Current rather than this, so they read and change the
        /// shared instance's state.
        /// </summary>
        public static CommonService Current { get { return current; } }
        private static CommonService current = new CommonService();

        public CommonService()
        {
            // The client must exist before any login call. The licence data read afterwards is
            // what HasLicentie and Aanmelden use later.
            createClient();

            fillStatusInformatie();

            licentieReader = new LicentieReader();
            licentie = LicentieService.Current.GetLicentie(LicentieID.SBR);
        }

        public void fillStatusInformatie()
        {
            // Only resets BerichtSoorten to null.
            BerichtSoorten = null;
        }

        public void createClient()
        {
            // The endpoint address comes from the settings. A URI starting with https, in any case
            // because it is lowered first, switches the binding to transport security.
            SettingsInit settingsInit = new SettingsInit();

            string uri = settingsInit.SbrWebServiceUri.ToString();

            var binding = new BasicHttpBinding();

            if (uri.ToLower().StartsWith("https:"))
            {
                binding.Security.Mode = BasicHttpSecurityMode.Transport;
            }

            // Open, send, receive and close each get ten minutes, so large messages have time to
            // transfer.
            binding.ReceiveTimeout = new System.TimeSpan(0, 10, 0);
            binding.OpenTimeout = new System.TimeSpan(0, 10, 0);
            binding.CloseTimeout = new System.TimeSpan(0, 10, 0);
            binding.SendTimeout = new System.TimeSpan(0, 10, 0);
            // With buffered transfer, WCF requires MaxBufferSize to equal MaxReceivedMessageSize,
            // so both are raised to Int32.MaxValue together.
            binding.MaxReceivedMessageSize = Int32.MaxValue;
            binding.MaxBufferSize = Int32.MaxValue;
            binding.TransferMode = TransferMode.Buffered;

            this.SBR = new BRANODEX.SBR.Manager.Domain.SBRServices.WebServicesSBRSoapClient(binding, new EndpointAddress(uri));
        }

        public string[] BerichtSoorten { get; private set; }
        /// <summary>
        /// Builds a new array on every read, holding the name of each BerichtSoort value in the
        /// order Enum.GetValues returns them.
        /// </summary>
        public string[] UsedBerichtSoorten
        {
            get
            {
                BerichtSoort[] b = (BerichtSoort[])Enum.GetValues(typeof(BerichtSoort));
                string[] result = new string[b.Length];
                for (int i = 0; i < b.Length; i++)
                {
                    result[i] = b[i].ToString();
                }

                return result;
            }
        }

        public String BerichtSoortNaam(BerichtSoort berichtsoort)
        {
            return berichtsoort.ToString();
        }

        /// <summary>
        /// Parses with Enum.TryParse, which matches names case-sensitively and also accepts numeric
        /// strings.
        /// </summary>
        public SBRServices.BerichtSoort getBerichtsoort(string berichtsoort)
        {
            SBRServices.BerichtSoort result = SBRServices.BerichtSoort.Alle;

            Enum.TryParse(berichtsoort, out result);

            return result;

        }

        /// <summary>
        /// Parses any enum name case-insensitively. Unlike getBerichtsoort, it throws when the name
        /// is unknown.
        /// </summary>
        public T ParseEnum<T>(string value)
        {
            return (T)Enum.Parse(typeof(T), value, true);
        }

        /// <summary>
        /// Accepts the credentials only when the object and its e-mail, password and licence are
        /// all non-null. Otherwise the current Credentials stay unchanged and false is returned.
        /// </summary>
        public bool SetCredentials(Authenticate credentials)
        {
            if (credentials != null
                && credentials.EMail != null
                && credentials.Password != null
                && credentials.Licentie != null)
            {
                this.Credentials = credentials;
                return true;
            }
            return false;
        }

        /// <summary>
        /// Returns true on a successful login. Returns false for rejected credentials, an
        /// online-only account, an unhandled error code, a security negotiation failure, or an
        /// unknown intermediary without a company number outside the login window. Returns null
        /// only when the intermediary is unknown, no company number is given and isAanmeldWindow is
        /// true, so the window can ask for the number. Other exceptions end the process.
        /// </summary>
        public bool? Aanmelden(string licentieNummer, string wachtwoord, string eMail, bool isAanmeldWindow = false, string bedrijfsNummer = null)
        {
            // Credentials are stored before the call and stay set even when login fails.
            this.Credentials = new Authenticate();
            this.Credentials.EMail = eMail;
            this.Credentials.Password = wachtwoord;
            this.Credentials.Licentie = licentieNummer;
            bool result = false;

            try
            {
                // Any AanmeldenError value not handled below leaves result false.
                switch (this.SBR.Aanmelden(this.Credentials, AppParams.WebserviceAanmeldString))
                {
                    case AanmeldenError.FoutOngeldigeCredentials:
                    {
                        result = false;
                        break;
                    }
                    case AanmeldenError.FoutGeenError:
                    {
                        //Intermediair ophalen
                        SBRServices.ServiceAdres intermediair = this.SBR.GetIntermediair(this.Credentials);

                        //Intermediair toevoegen als deze nog niet bestaat
                        if (intermediair == null)
                        {
                            // Registering a new intermediary needs a company number, so without
                            // one the caller is told through the return value.
                            if (bedrijfsNummer == null)
                            {
                                if (isAanmeldWindow)
                                {
                                    return null;
                                }
                                else
                                {
                                    return false;
                                }
                            }
                            // Spaces are removed, so a number typed as 12 34 is registered as
                            // 1234.
                            bedrijfsNummer = bedrijfsNummer.Replace(" ", "");


                            SBRServices.ServiceAdres klant = new SBRServices.ServiceAdres();
                            klant.KlantNummer = bedrijfsNummer;
                            // Name and address are copied from the local licence holder only when
                            // the login uses that same licence number; otherwise only KlantNummer
                            // is sent. House number and suffix are joined without a separator, so
                            // 12 and A give 12A.
                            if (Credentials.Licentie == licentieReader.Licentiehouder.LicentieNummer)
                            {
                                klant.Naam = licentieReader.Licentiehouder.Bedrijf;
                                klant.Straat = licentieReader.Licentiehouder.Adres;
                                klant.HuisNummer = licentieReader.Licentiehouder.HuisNummer + licentieReader.Licentiehouder.HuisnummerToevoeging;
                                klant.Postcode = licentieReader.Licentiehouder.PostCode;
                                klant.Plaats = licentieReader.Licentiehouder.Plaats;
                            }



                            //Registreren van Intermediar niet meer via kvk-nummer.
                            if (!this.SBR.RegisterIntermediair(this.Credentials, klant))
                            {
                                //Applicatie sluiten indien gebruiker toestemming intrekt
                                System.Environment.Exit(0);
                            }
                        }

                        // When RegisterIntermediair returns false, the process has already exited
                        // with code 0 before this point. RefreshMedewerkers loads the colleagues,
                        // user, role and authorisations. It throws when the user has no active
                        // intermediary role, and the general catch below turns that into a process
                        // exit.
                        RefreshMedewerkers();

                        // Runs only when RefreshMedewerkers found colleagues and matched the
                        // signed-in e-mail. It repeats the role lookup that method already did.
                        if (Medewerkers.Count > 0 && AangemeldeGebruiker != null)
                        {
                            ActivePersoonBedrijfsRol = Data.Service.LoadBedrijfsRollen(CommonService.Current.AangemeldeGebruiker.PersoonId, ServicePersoonBedrijfsRolType.Intermediair, false).FirstOrDefault();
                        }



                        result = true;
                        break;
                    }
                    // Online-only accounts get an information dialog and the result false.
                    case AanmeldenError.GeenToegang_OnlineUser:
                    {
                        Show.Dialog.Information(string.Format("Met uw account is het niet toegestaan om in te loggen bij de (offline) SBR-manager. \r\nU kunt wel inloggen via {0}", "https://mijn.portal.example"), null);
                        result = false;
                        break;
                    }
                }
            }
            catch (System.ServiceModel.Security.SecurityNegotiationException)
            {
                // Certificate or TLS negotiation failures are reported and give false without
                // exiting.
                Show.Dialog.Error("Er is een fout opgetreden in de communicatie met de \r\nSBR webservice. Zijn de goede certificaten wel geïnstalleerd?");
                result = false;
            }
            catch (Exception ex)
            {
                // Every other exception, including web-service faults, shows its details and ends
                // the process with exit code -1. In that case the return below is never reached.
                BRANODEX.CompositeControls.Show.Dialog.Error(
                    "\r\nEr zijn problemen bij het controleren van uw licentie. Probeer het later nog eens." +
                    "\r\n\r\nEen van de servers van Northwind is niet bereikbaar. Blijft dit probleem zich voordoen neem dan contact op met Northwind. De SBR Manager wordt nu afgesloten.\r\n",
                    ex.ToString(), true, null);

                Environment.Exit(-1);
            }
            return result;

        }


        /// <summary>
        /// Shows the code and the description. The inner exception's text is passed as extra detail
        /// only when there is one.
        /// </summary>
        public void ShowError(String Code, String Omschrijving, System.Exception InnerException)
        {
            if (InnerException == null)
                Show.Dialog.Error(String.Format("Fout {0}\n\n{1}", Code, Omschrijving));
            else
                Show.Dialog.Error(String.Format("Fout {0}\n\n{1}", Code, Omschrijving), InnerException.ToString());
        }

        public LicentieReader licentieReader { get; private set; }
        private Licentie licentie;

        /// <summary>
        /// Uses the SBR licence read in the constructor.
        /// </summary>
        public bool HasLicentie()
        {
            return licentie.IsValid;
        }

        /// <summary>
        /// Rebuilds Medewerkers from the server and looks up the stored e-mail among them, ignoring
        /// case. Without credentials it returns with Medewerkers left null. When no e-mail matches,
        /// AangemeldeGebruiker becomes null, while the previous role and authorisations stay as
        /// they were.
        /// </summary>
        public void RefreshMedewerkers()
        {
            if (Medewerkers != null)
            {
                Medewerkers.Clear();
                Medewerkers = null;
            }
            if (Credentials == null)
                return;

            Medewerkers = this.SBR.GetPersonenIntermediair(this.Credentials).ToList();

            if (Medewerkers != null)
            {
                AangemeldeGebruiker = Medewerkers.Where(p => p.EMail.ToLower() == Credentials.EMail.ToLower()).FirstOrDefault();
                if (AangemeldeGebruiker != null)
                {
                    // Reads the user through Current and takes the first intermediary role. A
                    // missing role throws, and the authorisations are then loaded by that role's
                    // ID.
                    ActivePersoonBedrijfsRol = Data.Service.LoadBedrijfsRollen(CommonService.Current.AangemeldeGebruiker.PersoonId, ServicePersoonBedrijfsRolType.Intermediair, false).FirstOrDefault();
                    if (ActivePersoonBedrijfsRol == null)
                        throw new Exception(String.Format("Voor deze gebruiker ({0}) is geen activeve bedrijfsrol aanwezig.", AangemeldeGebruiker.EMail));

                    GebruikersAutorisaties = Data.Service.LoadAutorisaties(ActivePersoonBedrijfsRol.ID);
                }
            }
        }

        /// <summary>
        /// Returns the first and last day of a filing period. Unless year, period kind and a
        /// non-zero period number are all given, the result is the whole calendar year of Jaar, or
        /// of the current year when Jaar is null.
        /// </summary>
        public Tuple<DateTime, DateTime> TijdvakBeginEind(int? Jaar, OBAangiftePeriode? Aangifteperiode, int? Tijdvak)
        {
            int vjaar = Jaar ?? DateTime.Today.Year;
            int tvak = Tijdvak ?? 1;
            DateTime begin = new DateTime(vjaar, 1, 1);
            DateTime eind = new DateTime(vjaar, 12, 31);

            if (Jaar != null && Aangifteperiode != null && Tijdvak != null && Tijdvak != 0)
            {
                switch (Aangifteperiode.Value)
                {
                    case OBAangiftePeriode.Maandelijks:
                        // The period number is the month: 2 gives 1 February to the last day of
                        // February, with leap years handled by AddMonths.
                        begin = new DateTime(vjaar, tvak, 1);
                        eind = begin.AddMonths(1).AddDays(-1);
                        break;

                    case OBAangiftePeriode.Kwartaal:
                        // Quarter n starts in month 3n-2, so quarter 3 gives 1 July to 30
                        // September.
                        begin = new DateTime(vjaar, ((tvak * 3) - 2), 1);
                        eind = begin.AddMonths(3).AddDays(-1);
                        break;

                    case OBAangiftePeriode.Boekjaarkwartaal:
                        // Month offsets from 1 January. Period 1 keeps -2, giving 1 November of
                        // the previous year to 31 January. Period 3 gives 1 February to 30 April.
                        // Numbers above 8 fall back to -2.
                        int month = -2;
                        switch (tvak)
                        {
                            case 2: month = -1; break;
                            case 3: month = 1; break;
                            case 4: month = 2; break;
                            case 5: month = 4; break;
                            case 6: month = 5; break;
                            case 7: month = 7; break;
                            case 8: month = 8; break;
                        }
                        begin = begin.AddMonths(month);
                        eind = begin.AddMonths(3).AddDays(-1);
                        break;

                    case OBAangiftePeriode.Tweemaandelijks:
                        // Start months are 1, 4, 7 and 10 for periods 1 to 4, each spanning two
                        // months: period 2 gives 1 April to 31 May. Any other number starts in
                        // January.
                        int startMonth = 1;
                        switch (tvak)
                        {
                            case 2: startMonth = 4; break;
                            case 3: startMonth = 7; break;
                            case 4: startMonth = 10; break;
                        }
                        begin = new DateTime(vjaar, startMonth, 1);
                        eind = begin.AddMonths(2).AddDays(-1);
                        break;
                }
            }

            return new Tuple<DateTime, DateTime>(begin, eind);
        }


        /// <summary>
        /// Reads the fault detail as XML, taking the first child as the code and the second as the
        /// description. Returns null when the fault has no detail.
        /// </summary>
        public WebServiceError ParseFaultException(FaultException exception)
        {
            MessageFault fault = exception.CreateMessageFault();
            if (fault.HasDetail)
            {
                System.Xml.XmlElement xml = fault.GetDetail<System.Xml.XmlElement>();

                var webServiceError = new WebServiceError();

                webServiceError.Code = xml.ChildNodes[0].InnerText;
                webServiceError.Omschrijving = xml.ChildNodes[1].InnerText;

                return webServiceError;
            }
            return null;
        }

        /// <summary>
        /// Prepares XBRL text for saving in three steps. It drops everything up to and including a
        /// marker that ends in a comment close. It adds a UTF-8 XML declaration when none is
        /// present. It replaces every utf-16 with utf-8.
        /// </summary>
        public string CorrigeerXbrl(string data)
        {
            int p = data.IndexOf("http://www.xbrlone.com-->");
            // The marker is 25 characters long, so the remaining text begins right after it.
            if (p > -1)
                data = data.Substring(p + 25);
            p = data.IndexOf("<?xml version=");
            if (p == -1)
                data = @"<?xml version=""1.0"" encoding=""utf-8""?>" + data;
            p = data.IndexOf("utf-16");
            if (p != -1)
                data = data.Replace("utf-16", "utf-8");
            return data;
        }

        /// <summary>
        /// True when the service returns a certificate for the MuMa message kind with the stored
        /// credentials.
        /// </summary>
        public bool HasCertificaat()
        {
            if (CommonService.Current.SBR.GetCertificate(CommonService.Current.Credentials, SBRServices.BerichtSoort.MuMa, null) == null)
                return false;
            return true;
        }

        /// <summary>
        /// Checks that the client has a non-blank number for every IdentificatieType except
        /// Ongedefinieerd. A missing KVK number is registered on the server using the client number
        /// itself and does not fail the check. When the client has no numbers at all, only that KVK
        /// entry is written and false is returned.
        /// </summary>
        public bool HasAllIdNumbers(string Klantnummer)
        {
            List<ServiceIdentificatieNummer> idNrs = CommonService.Current.SBR.GetKlantIDNummers(CommonService.Current.Credentials, Klantnummer).ToList();

            if (idNrs == null || idNrs.Count == 0)
            {
                var id = new ServiceIdentificatieNummer() { IdentificatieNummer = Klantnummer, IdentificatieType = IdentificatieType.KVK_Nummer, KlantNummer = Klantnummer };
                CommonService.Current.SBR.SetKlantIDNummer(CommonService.Current.Credentials, id);
                return false;
            }

            foreach (IdentificatieType idType in Enum.GetValues(typeof(IdentificatieType)))
            {
                if (idType != IdentificatieType.Ongedefinieerd)
                {
                    ServiceIdentificatieNummer idMatching = idNrs.FirstOrDefault(i => i.IdentificatieType == idType);
                    if (idMatching == null && idType == IdentificatieType.KVK_Nummer)
                    {
                        var id = new ServiceIdentificatieNummer() { IdentificatieNummer = Klantnummer, IdentificatieType = IdentificatieType.KVK_Nummer, KlantNummer = Klantnummer };
                        CommonService.Current.SBR.SetKlantIDNummer(CommonService.Current.Credentials, id);
                        //Ook de KvKNUmmmer een keer opslaan
                        continue;
                    }
                    else if (idMatching == null || string.IsNullOrWhiteSpace(idMatching.IdentificatieNummer))
                    {
                        return false;
                    }
                }
            }
            return true;
        }

        public enum AfleveringsAfbeeldingen
        {
            KVK = 0,
            Belastingdienst = 1,
            Banken = 2,
            Digipoort = 3,
            Control = 4
        }

        /// <summary>
        /// Saves a delivery as read-only .html (rendered data) and .xbrl (passed through
        /// CorrigeerXbrl) files sharing one base name chosen in a save dialog. A part whose data is
        /// blank is not written.
        /// </summary>
        public void LokaalOpslaanZonderAssurance(ServiceAanlevering Aanlevering)
        {
            string CurrentPath = ConfigService.Current.GetVariable<string>(_lokaalOpslaanSetter, ConfigService.Current.DataPath);
            int teller = 1;
            string DefaultFileName = null;

            // The counter starts at 1 and rises until neither the .html nor the .xbrl name exists,
            // giving K1-OBAangifte-Y-3(1), then (2).
            do
            {
                DefaultFileName = createFileName(Aanlevering, teller++);
            }
            while (File.Exists(DefaultFileName + ".html") || File.Exists(DefaultFileName + ".xbrl"));

            if (Show.Dialog.SaveFileDialog(CurrentPath, DefaultFileName, new string[] { "html", "xbrl" }, false, null,
                _lokaalOpslaanSetter) == MessageBoxResult.OK)
            {
                if (!String.IsNullOrWhiteSpace(Show.Dialog.File))
                {
                    string fileName = Show.Dialog.File;
                    chosenLocalSavePath = Path.GetDirectoryName(fileName);

                    // A name ending in .html or .xbrl (5 characters) is cut back to its base name,
                    // so both files share it.
                    if (fileName.IndexOf(".html") == fileName.Length - 5)
                        fileName = fileName.Substring(0, fileName.IndexOf(".html"));
                    if (fileName.IndexOf(".xbrl") == fileName.Length - 5)
                        fileName = fileName.Substring(0, fileName.IndexOf(".xbrl"));

                    if (!String.IsNullOrWhiteSpace(Aanlevering.RenderedData))
                    {
                        File.WriteAllText(fileName + ".html", Aanlevering.RenderedData);
                        // Each written file is marked read-only by adding that attribute to its
                        // existing ones.
                        File.SetAttributes(fileName + ".html", File.GetAttributes(fileName + ".html") | FileAttributes.ReadOnly);
                    }
                    if (!String.IsNullOrWhiteSpace(Aanlevering.ConcernedData))
                    {
                        File.WriteAllText(fileName + ".xbrl", Current.CorrigeerXbrl(Aanlevering.ConcernedData));
                        File.SetAttributes(fileName + ".xbrl", File.GetAttributes(fileName + ".xbrl") | FileAttributes.ReadOnly);
                    }
                }
            }
        }

        /// <summary>
        /// Finds the entity identifier, trying xbrli:identifier first and then the unprefixed name,
        /// and returns null when it is absent or has no text. The host in the scheme attribute
        /// picks the message kind; tax-authority schemes are refined from the schema reference.
        /// With no match, the kind keeps its default value.
        /// </summary>
        public ParsedXbrl ParseXbrl(string XbrlData)
        {
            string TagAttribute;

            if (string.IsNullOrWhiteSpace(XbrlData))
                return null;

            ParsedXbrl ret = new ParsedXbrl();

            string tag = GetTag(ref XbrlData, "xbrli:identifier");
            if (tag == null)
                tag = GetTag(ref XbrlData, "identifier");
            if (tag == null)
                return null;

            ret.Identiteit = GetTagValue(tag);
            if (ret.Identiteit == null)
                return null;

            TagAttribute = GetTagAttribute(tag, "scheme");
            if (TagAttribute.IndexOf("www.kvk.nl") > -1)
                ret.BerichtSoort = BerichtSoort.Jaarrekening;
            else if (TagAttribute.IndexOf("www.bank.nl") > -1)
                ret.BerichtSoort = BerichtSoort.Kredietrapportage;
            else if (TagAttribute.IndexOf("www.belastingdienst.nl") > -1)
            {
                // The schema reference href names the taxonomy. ICP or intra entries give
                // IntrastatIcp, and suppletie is tested before aangifte.
                string ns = GetTagAttribute(GetTag(ref XbrlData, "link:schemaRef"), "xlink:href");
                if (ns.IndexOf("-icp-opgaaf-") > -1 || ns.IndexOf("-intra-") > -1)
                    ret.BerichtSoort = BerichtSoort.IntrastatIcp;
                else if (ns.IndexOf("ob-suppletie-") > -1)
                    ret.BerichtSoort = BerichtSoort.OBAangifteSuppletie;
                else if (ns.IndexOf("-ob-aangifte-") > -1)
                    ret.BerichtSoort = BerichtSoort.OBAangifte;
            }
            if (ret.BerichtSoort == BerichtSoort.OBAangifte
                || ret.BerichtSoort == BerichtSoort.IntrastatIcp
                || ret.BerichtSoort == BerichtSoort.OBAangifteSuppletie)
            {
                // For OBAangifte, IntrastatIcp and OBAangifteSuppletie, the identifier is looked
                // up as a client ID. A failure is stored in Exception and ErrorMessage instead of
                // being thrown, leaving Klant null.
                try
                {
                    ret.Klant = this.SBR.GetKlantByID(this.Credentials, ret.Identiteit);
                }
                catch (Exception ex)
                {
                    ret.Exception = ex;
                    ret.ErrorMessage = "Het identificatienummer " + ret.Identiteit + " dat is opgenomen in het geimporteerde SBR bericht kunnen wij niet matchen met de relaties die al geregistreerd zijn in de SBR Manager. " +
                        Environment.NewLine + Environment.NewLine + "Wellicht dient u het BTW nummer nog toe te voegen bij de betreffende relatie. Het is niet mogelijk om het BTW nummer in dit scherm handmatig toe te voegen!" +
                        Environment.NewLine + Environment.NewLine + "Selecteer handmatig de betreffende relatie of voeg de relatie toe als deze nog niet aanwezig is.";
                }
            }
            else
                ret.Klant = this.SBR.GetAdres(this.Credentials, ret.Identiteit);

            // Missing or malformed period dates become DateTime.MinValue. For the three kinds
            // above, the report year is taken from the start date, so a missing start gives year
            // 1.
            ret.PeriodeStart = ConvertToDate(GetTagValue(GetTag(ref XbrlData, "xbrli:startDate")));
            ret.PeriodeEind = ConvertToDate(GetTagValue(GetTag(ref XbrlData, "xbrli:endDate")));

            if (ret.BerichtSoort == BerichtSoort.IntrastatIcp || ret.BerichtSoort == BerichtSoort.OBAangifte || ret.BerichtSoort == BerichtSoort.OBAangifteSuppletie)
                ret.Verslagjaar = ret.PeriodeStart.Year;

            return ret;
        }

        /// <summary>
        /// Expects year-month-day text split on '-', read from the first three parts. Null or a
        /// non-numeric part returns DateTime.MinValue.
        /// </summary>
        private DateTime ConvertToDate(string dateString)
        {
            if (dateString == null)
                return DateTime.MinValue;

            var dateParts = dateString.Split('-');

            int Year = 0;
            int Month = 0;
            int Day = 0;

            if (!int.TryParse(dateParts[0], out Year))
                return DateTime.MinValue;

            if (!int.TryParse(dateParts[1], out Month))
                return DateTime.MinValue;

            if (!int.TryParse(dateParts[2], out Day))
                return DateTime.MinValue;


            return new DateTime(Year, Month, Day);
        }

        /// <summary>
        /// Builds the base name client-kind-year(counter), with the period inserted before the
        /// counter when Tijdvak is non-zero. A null counter leaves empty brackets, as in
        /// K1-OBAangifte-Y-3().
        /// </summary>
        private string createFileName(ServiceAanlevering aanlevering, int? teller)
        {
            string result = null;
            if (aanlevering.Tijdvak == null || aanlevering.Tijdvak == 0)
                result = String.Format("{0}-{1}-{2}({3})", aanlevering.KlantNummer, aanlevering.BerichtSoort, aanlevering.Verslagjaar, teller);
            else
                result = String.Format("{0}-{1}-{2}-{3}({4})", aanlevering.KlantNummer, aanlevering.BerichtSoort, aanlevering.Verslagjaar, aanlevering.Tijdvak, teller);

            return result;
        }

        /// <summary>
        /// Writes an assurance package of five files: the detached signature XML, the Jaarrekening
        /// HTML and signed XBRL, and the Verklaring XBRL and HTML. Returns false when there is no
        /// detached signature or when a file name taken from it resolves outside the folder.
        /// Otherwise returns true, including when the dialog is cancelled.
        /// </summary>
        public bool LokaalOpslaanAssurancePackage(ServiceAanlevering aanlevering, ServiceAanleverDetail aanleverDetail)
        {
            string CurrentPath = null;
            if (Show.Dialog.SaveFileDialog(CurrentPath, createFileName(aanlevering, null), new string[] { "xml" }, false, null,
                _lokaalOpslaanSetter) == MessageBoxResult.OK)
            {
                if (!String.IsNullOrWhiteSpace(Show.Dialog.File))
                {
                    // The target folder is read from the stored setting after the dialog returns,
                    // falling back to the data path. It is not taken from the picked file name.
                    CurrentPath = ConfigService.Current.GetVariable<string>(_lokaalOpslaanSetter, ConfigService.Current.DataPath);

                    if (aanleverDetail.AssuranceDetachedSignature == null)
                        return false;

                    // The Jaarrekening and Verklaring file names come from the signature itself
                    // and go through combineInFolder, so they resolve inside the folder.
                    DetachedSignatureChecker signatureChecker = new DetachedSignatureChecker(aanleverDetail.AssuranceDetachedSignature);

                    string jaarrekeningFileName = combineInFolder(CurrentPath, signatureChecker.BestandsnaamJaarrekening);
                    string verklaringFileName = combineInFolder(CurrentPath, signatureChecker.BestandsnaamVerklaring);
                    if (jaarrekeningFileName == null || verklaringFileName == null)
                        return false;

                    string fileName = Path.Combine(CurrentPath, string.Format(assuranceDetachedSignatureFileName, createFileName(aanlevering, null)));
                    writeAssurancePackageFile(fileName, aanleverDetail.AssuranceDetachedSignature);

                    fileName = null;
                    // The HTML files reuse the base names from the signature with .html, so a
                    // Jaarrekening named report.xbrl gets report.html beside it.
                    fileName = Path.Combine(CurrentPath, Path.GetFileNameWithoutExtension(signatureChecker.BestandsnaamJaarrekening) + ".html");
                    writeAssurancePackageFile(fileName, aanleverDetail.RenderedData);

                    fileName = null;
                    fileName = jaarrekeningFileName;
                    writeAssurancePackageFile(fileName, aanleverDetail.AssuranceSignedInstanceXbrl);

                    fileName = null;
                    fileName = verklaringFileName;
                    writeAssurancePackageFile(fileName, aanleverDetail.AssuranceVerklaringXbrl);

                    fileName = null;
                    fileName = Path.GetFileNameWithoutExtension(signatureChecker.BestandsnaamVerklaring) + ".html";
                    fileName = Path.Combine(CurrentPath, Path.GetFileNameWithoutExtension(signatureChecker.BestandsnaamVerklaring) + ".html");
                    writeAssurancePackageFile(fileName, aanleverDetail.AssuranceVerklaringRendered);
                }
            }

            return true;
        }

        /// <summary>
        /// Resolves both paths to full form and returns null unless the result lies under the
        /// folder, so a name like ..\x gives null. The separator added to the prefix stops a
        /// sibling folder such as data2 from matching data. An empty folder means the current
        /// directory.
        /// </summary>
        private string combineInFolder(string folder, string fileName)
        {
            string basePath = Path.GetFullPath(string.IsNullOrEmpty(folder) ? "." : folder);
            string fullPath = Path.GetFullPath(Path.Combine(basePath, fileName));
            string prefix = basePath.EndsWith(Path.DirectorySeparatorChar.ToString()) ? basePath : basePath + Path.DirectorySeparatorChar;
            if (!fullPath.StartsWith(prefix, StringComparison.OrdinalIgnoreCase))
                return null;
            return fullPath;
        }

        /// <summary>
        /// Removes an existing file first and returns false if that fails. Errors while writing are
        /// not caught and reach the caller.
        /// </summary>
        private bool writeAssurancePackageFile(string fullFileName, string content)
        {
            try
            {
                if (File.Exists(fullFileName))
                    File.Delete(fullFileName);
            }
            catch (Exception)
            {
                return false;
            }

            File.WriteAllText(fullFileName, content);

            return true;
        }

        /// <summary>
        /// Creates the folder when it is absent and reports whether it exists afterwards.
        /// </summary>
        private bool createFolder(string path)
        {
            if (!Directory.Exists(path))
            {
                Directory.CreateDirectory(path);
            }

            if (Directory.Exists(path))
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Returns the first element with the given name as raw text, from its opening '&lt;'
        /// through the '&gt;' of its closing tag. For &lt;a&gt;x&lt;/a&gt; the start is 0 and the
        /// close begins at 4, giving end 7 and length 8. If the computed end lies before the start,
        /// the element is read as self-closing up to '/&gt;'. It gives null if another '&lt;' comes
        /// first. Data is not changed.
        /// </summary>
        private string GetTag(ref string Data, string Tag)
        {
            string tag1 = "<" + Tag;
            string tag2 = "</" + Tag + ">";

            int tag1start = Data.IndexOf(tag1);
            if (tag1start < 0)
                return null;

            int tag2end = Data.IndexOf(tag2, tag1start) + (tag2.Length - 1);

            int rettaglen = (tag2end - tag1start) + 1;
            if (tag2end < tag1start)
            {
                int nextTagStart = Data.IndexOf("<", tag1start + 1);
                tag2end = Data.IndexOf("/>", tag1start) + 1;
                if (nextTagStart < tag2end)
                    return null;
                rettaglen = (tag2end - tag1start) + 1;
            }

            return Data.Substring(tag1start, rettaglen);
        }

        /// <summary>
        /// Returns the text between the first '&gt;' and the last '&lt;'. For &lt;a&gt;x&lt;/a&gt;,
        /// start 2 and stop 4 give one character, x. A self-closing tag has its last '&lt;' before
        /// its first '&gt;', so it gives null.
        /// </summary>
        private string GetTagValue(string Tag)
        {
            if (Tag == null)
                return null;
            int start = Tag.IndexOf(">");
            if (start < 0)
                return null;
            int stopp = Tag.LastIndexOf("<");
            if (stopp < start)
                return null;
            start++;
            int len = stopp - start;
            return Tag.Substring(start, len);
        }

        /// <summary>
        /// Reads a double-quoted attribute value. For &lt;x scheme="abc"&gt;, the match is at 3,
        /// the value starts at 3+6+2=11, and the closing quote at 14 gives length 3, abc. Returns
        /// null when the attribute is absent.
        /// </summary>
        private string GetTagAttribute(string Tag, string Attribute)
        {
            int start = Tag.IndexOf(Attribute + "=\"");
            if (start < 0)
                return null;
            start = start + Attribute.Length + 2;
            int stopp = Tag.IndexOf("\"", start + 1) - 1;
            if (stopp < start)
                return null;
            int len = (stopp - start) + 1;
            return Tag.Substring(start, len);
        }
    }

    /// <summary>
    /// Result of ParseXbrl. Exception and ErrorMessage are set only when the client lookup by
    /// identifier fails. Verslagjaar stays 0 for kinds other than the three tax kinds.
    /// </summary>
    public class ParsedXbrl
    {
        public string Identiteit { get; set; }
        public DateTime PeriodeStart { get; set; }
        public DateTime PeriodeEind { get; set; }
        public int Verslagjaar { get; set; }
        public BerichtSoort BerichtSoort { get; set; }
        public SBRServices.ServiceAdres Klant { get; set; }
        public Exception Exception { get; set; }
        public string ErrorMessage { get; set; }
    }

    /// <summary>
    /// Code and description taken from a SOAP fault detail by ParseFaultException.
    /// </summary>
    public class WebServiceError
    {
        public String Code { get; set; }
        public String Omschrijving { get; set; }
    }
}
