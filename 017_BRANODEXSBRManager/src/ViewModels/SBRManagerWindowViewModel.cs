using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.SBR.Manager.Domain;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;
using BRANODEX.SBRManager.UserControls;
using BRANODEX.Security.Cryptography;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// Hoofdscherm: meldt aan bij de SBR web service en toont de aanleveringen, berichten en registers.
    /// </summary>
    public class SBRManagerWindowViewModel : ObservableObject
    {
        private const string Sectie = "BRANODEX-SBR Manager";
        private const string SubSectie = "General";

        private object aanleveringen;

        /// <summary>
        /// Overzicht van alle aanleveringen; bij een nieuwe aanlevering vanaf de opdrachtregel alleen de aanmelding.
        /// </summary>
        public SBRManagerWindowViewModel(bool isNieuweAanlevering)
        {
            Init(!isNieuweAanlevering, null, null);
        }

        public SBRManagerWindowViewModel(string kvknr)
        {
            Init(true, kvknr, null);
        }

        public SBRManagerWindowViewModel(string kvknr, string berichtsoort)
        {
            Init(true, kvknr, null);
        }

        public SBRManagerWindowViewModel(string kvknr, int ident, int? aantalDagenGeleden)
        {
            Init(true, kvknr, aantalDagenGeleden);
            OpenAanlevering(ident);
        }

        public SBRManagerWindowViewModel(int ident, int? aantalDagenGeleden)
        {
            Init(true, null, aantalDagenGeleden);
            OpenAanlevering(ident);
        }

        public ICommand WachtwoordCommand { get; private set; }
        public ICommand DisclaimerCommand { get; private set; }

        public bool IsAangemeld { get; private set; }
        public string Gebruiker { get; private set; }

        public object Aanleveringen
        {
            get { return aanleveringen; }
            private set { SetProperty(ref aanleveringen, value); }
        }

        public object Berichten { get; private set; }
        public object Klanten { get; private set; }
        public object Personen { get; private set; }
        public object Certificaten { get; private set; }

        private void Init(bool laadOverzicht, string kvknr, int? aantalDagenGeleden)
        {
            WachtwoordCommand = new RelayCommand(param => new WachtwoordWindow().ShowDialog(), param => IsAangemeld);
            DisclaimerCommand = new RelayCommand(param => new DisclaimerWindow().ShowDialog(), param => IsAangemeld);

            IsAangemeld = Aanmelden();
            if (!IsAangemeld)
            {
                Environment.Exit(0);
            }
            ServicePersoon gebruiker = CommonService.Current.AangemeldeGebruiker;
            Gebruiker = gebruiker == null ? CommonService.Current.Credentials.EMail : gebruiker.Roepnaam + " " + gebruiker.Naam;

            if (laadOverzicht)
            {
                Aanleveringen = kvknr == null ? new AanleveringenLijst(true, aantalDagenGeleden) : new AanleveringenLijst(kvknr, aantalDagenGeleden);
                Berichten = new BerichtenLijst();
                Klanten = new Klantenregister();
                Personen = new Personenregister();
                Certificaten = new Certificatenregister();
            }
        }

        /// <summary>
        /// Met de opgeslagen aanmeldgegevens (dezelfde als van de SBR rapportage), anders via het aanmeldscherm.
        /// </summary>
        private static bool Aanmelden()
        {
            if (ConfigService.Current.GetVariable<bool>(Sectie, SubSectie, "AanmeldgegevensOpslaan", false))
            {
                string licentie = ConfigService.Current.GetVariable<string>(Sectie, SubSectie, "Licentienummer", "");
                string eMail = ConfigService.Current.GetVariable<string>(Sectie, SubSectie, "EMail", "");
                string wachtwoord = ConfigService.Current.GetVariable<string>(Sectie, SubSectie, "Wachtwoord", "");
                if (ConfigService.Current.GetVariable<bool>(Sectie, SubSectie, "IsWachtwoordEncrypted", false))
                {
                    wachtwoord = EncryptionService.DecryptText(wachtwoord);
                }
                if (licentie != "" && eMail != "" && wachtwoord != "" && CommonService.Current.Aanmelden(licentie, wachtwoord, eMail) == true)
                {
                    return true;
                }
            }
            return new LoginSbrView().ShowDialog() == true;
        }

        private static void OpenAanlevering(int ident)
        {
            ServiceAanlevering aanlevering = CommonService.Current.SBR.GetAanlevering(CommonService.Current.Credentials, ident);
            if (aanlevering != null)
            {
                new AanleveringWindow(aanlevering).Show();
            }
        }

        /// <summary>
        /// Nieuwe aanlevering zoals andere modules die starten: -m het bestand met de mapping, -t taxonomie, -p klantgegevens (Naam=Waarde|...),
        /// -x het bestand met het bericht, -b berichtsoort. Na afloop staat de uitkomst naast het bestand van -x en sluit de SBR Manager.
        /// </summary>
        public void NieuweAanlevering(string[] args)
        {
            NieuweAanleveringArgumenten argumenten = NieuweAanleveringArgumenten.Lees(args);
            var window = new NieuweAanleveringWindow(argumenten.KlantNummer, argumenten.Document, argumenten.Mapping, argumenten.TaxonomyIdentifier,
                argumenten.SoortBericht, argumenten.XbrlParameters, argumenten.OriginalBerichtsoort);
            window.ShowDialog();
            argumenten.SchrijfUitkomst(window.LogData, window.ConcernedData);
            Application.Current.Shutdown();
        }
    }

    /// <summary>
    /// De opdrachtregel van een nieuwe aanlevering.
    /// </summary>
    public class NieuweAanleveringArgumenten
    {
        public string Mapping { get; private set; }
        public string TaxonomyIdentifier { get; private set; }
        public string Document { get; private set; }
        public string DocumentBestand { get; private set; }
        public string OriginalBerichtsoort { get; private set; }
        public BerichtSoort SoortBericht { get; private set; }
        public IDictionary<string, string> Parameters { get; private set; }
        public string KlantNummer { get; private set; }
        public XBRLParameters XbrlParameters { get; private set; }

        public static NieuweAanleveringArgumenten Lees(string[] args)
        {
            var result = new NieuweAanleveringArgumenten { Parameters = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase) };
            for (int i = 0; i + 1 < args.Length; i++)
            {
                string waarde = args[i + 1].Trim().Trim('"');
                switch (args[i].Trim())
                {
                    case "-m": result.Mapping = File.Exists(waarde) ? File.ReadAllText(waarde) : waarde; i++; break;
                    case "-t": result.TaxonomyIdentifier = waarde; i++; break;
                    case "-x": result.DocumentBestand = waarde; result.Document = File.Exists(waarde) ? File.ReadAllText(waarde) : waarde; i++; break;
                    case "-b": result.OriginalBerichtsoort = waarde; i++; break;
                    case "-p":
                        foreach (string deel in waarde.Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries))
                        {
                            int positie = deel.IndexOf('=');
                            if (positie > 0)
                                result.Parameters[deel.Substring(0, positie).Trim()] = deel.Substring(positie + 1).Trim();
                        }
                        i++;
                        break;
                }
            }
            BerichtSoort soort;
            result.SoortBericht = Enum.TryParse(result.OriginalBerichtsoort, true, out soort) ? soort : BerichtSoort.Alle;
            result.KlantNummer = result.Parameters.MapToServiceAdres().KlantNummer;
            result.XbrlParameters = result.Parameters.MapToXbrlParameters();
            return result;
        }

        /// <summary>
        /// Wat de aanroepende module na afloop leest naast het bestand van -x (de laatste drie tekens van het pad, "xml", vervangen):
        /// de fout van de aanlevering in .log, anders de instance die is gemaakt in .xbrl.
        /// </summary>
        public void SchrijfUitkomst(string logData, string instance)
        {
            if (DocumentBestand == null)
                return;
            string basis = DocumentBestand.Substring(0, DocumentBestand.Length - 3);
            if (logData != null)
                File.WriteAllText(basis + "log", logData);
            else if (!string.IsNullOrEmpty(instance))
                File.WriteAllText(basis + "xbrl", instance);
        }
    }
}
