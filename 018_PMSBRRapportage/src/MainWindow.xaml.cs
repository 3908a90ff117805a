/*
 * Main window of a WPF tool that builds SBR reports for one client relation. It signs the user in
 * to the SBR report service, loads the entrypoints the service supports, lets the user pick a
 * relation, year and report options, and then creates, opens, cancels or submits reports through
 * one shared CallSbrService client. The window is its own DataContext, and the shared
 * SbrReportParameters object is watched by one listener that recomputes visibility and enabled
 * flags and adjusts dependent values whenever a parameter changes. Order matters: the constructor
 * signs in first because the service client is built from those credentials, then fetches
 * entrypoints, then creates the parameters and picks a year, and the relation is loaded only after
 * the window has rendered. Service calls run synchronously on the UI thread between IsBusy true
 * and false, and most of them catch their service exceptions and show the message in a dialog.
 */
using BRANODEX;
using BRANODEX.Base;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.SBR;
using BRANODEX.SBR.Library.Classes.Exceptions;
using BRANODEX.SBR.Manager.Domain;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;
using BRANODEX.SbrReportsClient;
using BRANODEX.Security.Cryptography;
using BRANODEX.Services;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Threading;
using System.Windows;
using System.Windows.Input;
using System.Windows.Threading;
using ServiceAdres = BRANODEX.SBR.ServiceAdres;
using ServiceKlant = BRANODEX.SBR.ServiceKlant;
using XBRLParameters = BRANODEX.SBR.XBRLParameters;

namespace PM_SBRRapportage
{
    public partial class MainWindow : Window, INotifyPropertyChanged
    {
        #region General

        /// <summary>
        /// Raised through RaisePropertyChanged; because the window is its own DataContext, every
        /// binding in its XAML listens to this event.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Bindings match on the property name string, so the name passed here must equal the
        /// property name exactly. Computed flags such as IsGrondslagEnabled have no setter and are
        /// refreshed only by explicit calls to this method from the parameters listener.
        /// </summary>
        protected void RaisePropertyChanged(string propertyName)
        {
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        /// <summary>
        /// Configuration keys in one section and group that hold the saved sign-in data;
        /// AanmeldenSbrGebruiker reads them and VerwijderenAanmeldgegevens clears them.
        /// </summary>
        private readonly BRANODEX.Configuration.Setter _sbrLicentienummerSetter = new BRANODEX.Configuration.Setter("BRANODEX-SBR Manager", "General", "Licentienummer");
        private readonly BRANODEX.Configuration.Setter _sbrEMailSetter = new BRANODEX.Configuration.Setter("BRANODEX-SBR Manager", "General", "EMail");
        private readonly BRANODEX.Configuration.Setter _sbrWachtwoordSetter = new BRANODEX.Configuration.Setter("BRANODEX-SBR Manager", "General", "Wachtwoord");
        /// <summary>
        /// When this flag reads false, the stored password is taken as plain text and
        /// AanmeldenSbrGebruiker encrypts it in place on the next start; when true, the stored text
        /// is decrypted before use.
        /// </summary>
        private readonly BRANODEX.Configuration.Setter _sbrIsWachtwoordEncryptedSetter = new BRANODEX.Configuration.Setter("BRANODEX-SBR Manager", "General", "IsWachtwoordEncrypted");
        /// <summary>
        /// Whether saved sign-in data should be used at all; when false the stored values are not
        /// read and the login dialog is always shown.
        /// </summary>
        private readonly BRANODEX.Configuration.Setter _sbrSaveSetter = new BRANODEX.Configuration.Setter("BRANODEX-SBR Manager", "General", "AanmeldgegevensOpslaan");

        /// <summary>
        /// Commands bound from the XAML; CreateCommands assigns all of them in the constructor,
        /// right after InitializeComponent.
        /// </summary>
        public ICommand VerwijderenAanmeldgegevensCommand { get; set; }
        public ICommand SelecteerRelatieCommand { get; private set; }
        public ICommand WisRelatieCommand { get; private set; }
        public ICommand GenereerSbrReportCommand { get; private set; }
        public ICommand OpenSbrReportCommand { get; private set; }
        public ICommand VerwijderSbrReportCommand { get; private set; }
        public ICommand VerwerkSbrReportCommand { get; private set; }
        public ICommand VerversSbrReportsCommand { get; private set; }
        /// <summary>
        /// Typed as RelayCommand rather than ICommand because CanStartModule writes Information and
        /// HasWarning onto the command object itself.
        /// </summary>
        public RelayCommand SbrManagerCommand { get; private set; }
        public RelayCommand AangifteOmzetbelastingCommand { get; private set; }


        /// <summary>
        /// Evaluated once when the window is constructed, by comparing the licence holder's number
        /// with a fixed value. When it matches, every HasLicentie* property returns true regardless
        /// of the individual licences.
        /// </summary>
        private bool isLicentieHouderPM = LicentieService.Current.Licentiehouder.LicentieNummer == "96000";


        #endregion General

        #region Properties

        /// <summary>
        /// Read from settings in the constructor and handed to the CallSbrService client in
        /// GetSupportedSbrEntrypoints.
        /// </summary>
        private PmSbrReportsServiceLocatie SbrReportServiceLocation { get; set; }
        /// <summary>
        /// Created in GetSupportedSbrEntrypoints with the signed-in credentials and reused by every
        /// later service call in this window; it stays null if that creation fails.
        /// </summary>
        private CallSbrService SbrClient { get; set; }
        /// <summary>
        /// Unfiltered entrypoint list from the service. The constructor derives Boekjaren from it
        /// and SetSbrEntrypointFilter narrows it into SbrEntrypoints on every filter change.
        /// </summary>
        private List<SupportedSbrEntrypoint> SupportedSbrEntrypoints { get; set; }


        /// <summary>
        /// Credentials filled by AanmeldenSbrGebruiker from configuration or from the login dialog;
        /// the service client and CheckFiatIntermediarKlant send them on.
        /// </summary>
        private string Licentienummer { get; set; }
        private string Email { get; set; }
        private string Wachtwoord { get; set; }


        /// <summary>
        /// Development gives the first label, acceptance and test share the second, and production
        /// or any other value gives null.
        /// </summary>
        public string Omgeving
        {
            get
            {
                string result = null;
                switch (SettingsInit.Current.OtapEnvironment)
                {
                    case BRANODEX.Webservice.Base.OtapEnvironments.development:
                        result = "ONTWIKKELOMGEVING";
                        break;
                    case BRANODEX.Webservice.Base.OtapEnvironments.acceptance:
                    case BRANODEX.Webservice.Base.OtapEnvironments.test:
                        result = "ACCEPTATIEOMGEVING";
                        break;
                    default:
                        break;
                }
                return result;
            }
        }
        /// <summary>
        /// Setting the value it already has returns at once, so repeated true calls do not pump the
        /// dispatcher again and false always restores the normal cursor. IsBusy raises no change
        /// notification; it drives the window opacity and cursor directly.
        /// </summary>
        public bool IsBusy
        {
            get { return isBusy; }
            set
            {
                if (value == this.isBusy) { return; }
                this.isBusy = value;

                if (this.isBusy)
                {
                    // Busy cursor.
                    this.Opacity = 0.8;
                    this.Cursor = Cursors.Wait;
                    // Mouse.OverrideCursor applies to the whole application, so the wait cursor
                    // also shows over dialogs until it is reset to null.
                    Mouse.OverrideCursor = this.Cursor;

                    // See: http://www.switchonthecode.com/tutorials/wpf-tutorial-displaying-a-busy-cursor
                    Application.Current.Dispatcher.Invoke(DispatcherPriority.Background, (ThreadStart)delegate { });
                }
                else
                {
                    // Normal cursor.
                    this.Opacity = 1;
                    // Clearing both the window cursor and the override hands cursor control back
                    // to the elements under the mouse.
                    this.Cursor = null;
                    Mouse.OverrideCursor = null;
                }
            }
        }
        private bool isBusy;
        /// <summary>
        /// Set to true by TrySetCurrentSbrReport so that the bound tab with reports in progress
        /// comes to the front after a report is created or found.
        /// </summary>
        public bool IsTabInBewerkingSelected
        {
            get { return this.isTabInBewerkingSelected; }
            set
            {
                this.isTabInBewerkingSelected = value;
                this.RaisePropertyChanged("IsTabInBewerkingSelected");
            }
        }
        private bool isTabInBewerkingSelected;
        /// <summary>
        /// Read from configuration or copied from the login dialog in AanmeldenSbrGebruiker, and
        /// reset to false by VerwijderenAanmeldgegevens.
        /// </summary>
        public bool IsOpslaanAanmeldgegevens
        {
            get { return this.isOpslaanAanmeldgegevens; }
            set
            {
                this.isOpslaanAanmeldgegevens = value;
                this.RaisePropertyChanged("IsOpslaanAanmeldgegevens");
            }
        }
        private bool isOpslaanAanmeldgegevens;
        /// <summary>
        /// The conditional operator binds more loosely than +, so the whole " Roepnaam Naam"
        /// concatenation is the else branch and nobody signed in gives just the base text. The
        /// value is computed on each read, which is why AanmeldenSbrGebruiker raises a change for
        /// it after signing in.
        /// </summary>
        public string MenuVerwijderenAanmeldgegevens
        {
            get
            {
                string ingelogdeUser = BRANODEX.SBR.Manager.Domain.Services.CommonService.Current.AangemeldeGebruiker == null ? "" : " "
                    + BRANODEX.SBR.Manager.Domain.Services.CommonService.Current.AangemeldeGebruiker.Roepnaam + " "
                    + BRANODEX.SBR.Manager.Domain.Services.CommonService.Current.AangemeldeGebruiker.Naam;
                return "Verwijderen aanmeldgegevens" + ingelogdeUser;
            }
        }

        /// <summary>
        /// True for the fixed licence holder or when any one of the listed KvK-related licences is
        /// valid. Every read queries LicentieService again; nothing is cached.
        /// </summary>
        public bool HasLicentieKvK
        {
            get
            {
                return this.isLicentieHouderPM || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrJkJkuc)
                || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrJkJku)
                || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrUocUoc)
                || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrUocUocz)
                || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrJkJus)
                || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrJusU) || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrJkV);
            }
        }

        /// <summary>
        /// Same rule as HasLicentieKvK, for the bank-related licences.
        /// </summary>
        public bool HasLicentieBanken
        {
            get
            {
                return this.isLicentieHouderPM || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrGfir) || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrAsd) || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrBqSimplify);
            }
        }

        /// <summary>
        /// Same rule, for the licences of the tax returns listed.
        /// </summary>
        public bool HasLicentieBelastingdienst
        {
            get
            {
                return this.isLicentieHouderPM || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrIb) || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrLb) || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrVpb) || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrOb);
            }
        }

        /// <summary>
        /// Same rule, for the single CBS licence.
        /// </summary>
        public bool HasLicentieCBS
        {
            get
            {
                return this.isLicentieHouderPM || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrCbs);
            }
        }

        /// <summary>
        /// Checks the SbrJkJus licence, which also counts for HasLicentieKvK, so its holder gets
        /// both flags. The constructor uses this flag to preset the requesting party to BBWonen.
        /// </summary>
        public bool HasLicentieWonen
        {
            get
            {
                return this.isLicentieHouderPM || LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SbrJkJus);
            }
        }

        /// <summary>
        /// The relation the report is for; set by ZetCurrentRelatieEnLaadData and read by report
        /// generation, the client and address data sent to the service, the confirmation texts and
        /// module start-up.
        /// </summary>
        public BRANODEX.Domain.Relatie CurrentRelatie
        {
            get { return this.currentRelatie; }
            set
            {
                this.currentRelatie = value;
                this.RaisePropertyChanged("CurrentRelatie");
            }
        }
        private BRANODEX.Domain.Relatie currentRelatie;

        /// <summary>
        /// Extra relations for single-entity, DAEB, non-DAEB and connected-party data. They are
        /// chosen through the picker with a JaarrekeningRelatieType and passed to report generation
        /// only when the selected entrypoint has the matching flag.
        /// </summary>
        public BRANODEX.Domain.Relatie RelatieEnkelvoudig
        {
            get { return this.relatieEnkelvoudig; }
            set
            {
                this.relatieEnkelvoudig = value;
                this.RaisePropertyChanged("RelatieEnkelvoudig");
            }
        }
        private BRANODEX.Domain.Relatie relatieEnkelvoudig;

        public BRANODEX.Domain.Relatie RelatieDaeb
        {
            get { return this.relatieDaeb; }
            set
            {
                this.relatieDaeb = value;
                this.RaisePropertyChanged("RelatieDaeb");
            }
        }
        private BRANODEX.Domain.Relatie relatieDaeb;

        public BRANODEX.Domain.Relatie RelatieNietDaeb
        {
            get { return this.relatieNietDaeb; }
            set
            {
                this.relatieNietDaeb = value;
                this.RaisePropertyChanged("RelatieNietDaeb");
            }
        }
        private BRANODEX.Domain.Relatie relatieNietDaeb;

        public BRANODEX.Domain.Relatie RelatieVerbindingen
        {
            get { return this.relatieVerbindingen; }
            set
            {
                this.relatieVerbindingen = value;
                this.RaisePropertyChanged("RelatieVerbindingen");
            }
        }
        private BRANODEX.Domain.Relatie relatieVerbindingen;

        public string SubTitle
        {
            get { return this.subTitle; }
            set
            {
                this.subTitle = value;
                this.RaisePropertyChanged("SubTitle");
            }
        }
        private string subTitle;

        /// <summary>
        /// Label built by GetRelatieVestigingsadresLabel including phone and email;
        /// RelatieEnkelvoudigAdres holds the same kind of label without them.
        /// </summary>
        public string RelatieAdres
        {
            get { return this.relatieAdres; }
            set
            {
                this.relatieAdres = value;
                this.RaisePropertyChanged("RelatieAdres");
            }
        }
        private string relatieAdres;

        public string RelatieEnkelvoudigAdres
        {
            get { return this.relatieEnkelvoudigAdres; }
            set
            {
                this.relatieEnkelvoudigAdres = value;
                this.RaisePropertyChanged("RelatieEnkelvoudigAdres");
            }
        }
        private string relatieEnkelvoudigAdres;


        /// <summary>
        /// Entrypoints offered for selection; SetSbrEntrypointFilter replaces the whole list
        /// instead of editing it, so bindings see one change per filter run.
        /// </summary>
        public List<SupportedSbrEntrypoint> SbrEntrypoints
        {
            get { return this.sbrEntrypoints; }
            set
            {
                this.sbrEntrypoints = value;
                this.RaisePropertyChanged("SbrEntrypoints");
            }
        }
        private List<SupportedSbrEntrypoint> sbrEntrypoints;
        /// <summary>
        /// Distinct years of the supported entrypoints, newest first; the constructor picks the
        /// default year from this list.
        /// </summary>
        public List<int> Boekjaren
        {
            get { return this.boekjaren; }
            set
            {
                this.boekjaren = value;
                this.RaisePropertyChanged("Boekjaren");
            }
        }
        private List<int> boekjaren;
        /// <summary>
        /// Setting the year recomputes the three period date ranges and then refilters the
        /// entrypoints. ZetDatums writes into SbrReportParameters without a null check, so that
        /// object must exist before any year of 1 or higher is set.
        /// </summary>
        public int Boekjaar
        {
            get { return this.boekjaar; }
            set
            {
                this.boekjaar = value;
                this.ZetDatums();
                this.SetSbrEntrypointFilter();
                this.RaisePropertyChanged("Boekjaar");
            }
        }
        private int boekjaar;
        public Bedrijfsklasse[] Bedrijfsklassen
        {
            get { return BRANODEX.Domain.Bedrijfsklasse.Bedrijfsklassen; }
        }
        /// <summary>
        /// Size class of the relation, where 0 means unknown and lets every entrypoint pass the
        /// class filter. ZetCurrentRelatieEnLaadData sets it from the client record, and each set
        /// refilters the entrypoints.
        /// </summary>
        public int Bedrijfsklasse
        {
            get { return this.bedrijfsklasse; }
            set
            {
                this.bedrijfsklasse = value;
                this.SetSbrEntrypointFilter();
                this.RaisePropertyChanged("Bedrijfsklasse");
            }
        }
        private int bedrijfsklasse;
        /// <summary>
        /// Keeps banks valid today: Startdatum is inclusive and Einddatum exclusive, so a bank
        /// ending today is already left out, and a missing date leaves that side open. The query is
        /// lazy and re-evaluated on every read.
        /// </summary>
        public IEnumerable<BestemmendeBank> BestemmendeBanken
        {
            get
            {
                //Filter op geldigheid
                IEnumerable<BestemmendeBank> reeleBestemmendeBanken = BestemmendeBank.BestemmendeBanken.Where(b => (
                    b.Startdatum <= DateTime.Today || !b.Startdatum.HasValue)
                    && (b.Einddatum > DateTime.Today || !b.Einddatum.HasValue));

                // In production, banks flagged as test-only are removed as well; other
                // environments list them.
                if (SettingsInit.Current.OtapEnvironment == BRANODEX.Webservice.Base.OtapEnvironments.production)
                {
                    reeleBestemmendeBanken = reeleBestemmendeBanken.Where(b => !b.IsAlleenTestBestemmendeBank);
                }

                return reeleBestemmendeBanken;
            }
        }
        /// <summary>
        /// A new list is built on each read; CanGenereerSbrReport only requires that a reason is
        /// chosen when the party is BqSimplify.
        /// </summary>
        public List<string> RedenenAanlevering
        {
            get
            {
                return new List<string>()
                {
                    "Nieuwe aanvraag",
                    "Kredietwijziging",
                    "Revisie",
                    "Bijzonder beheer",
                    "Juridische omzetting",
                    "Overige redenen voor aflevering"
                };
            }
        }

        /// <summary>
        /// A maximum of 1, 2 or 3 gives the counts from 1 up to that maximum, and any other
        /// maximum, including 0, gives 1 and 2. Without parameters or an entrypoint the list is
        /// empty. The listener raises a change for it when the entrypoint changes.
        /// </summary>
        public List<int> AantalPerioden
        {
            get
            {
                if (SbrReportParameters == null || SbrReportParameters.SbrEntrypoint == null)
                {
                    return new List<int>();
                }

                switch (SbrReportParameters.SbrEntrypoint.MaxAantalPerioden)
                {
                    case 1:
                        return new List<int>() { 1 };
                    case 2:
                        return new List<int>() { 1, 2 };
                    case 3:
                        return new List<int>() { 1, 2, 3 };
                    default:
                        return new List<int>() { 1, 2 };
                }
            }
        }
        /// <summary>
        /// The period count selector is hidden only when the entrypoint allows exactly one period;
        /// a maximum of 0 or more than 1 shows it.
        /// </summary>
        public bool IsAantalPeriodenVisible
        {
            get
            {
                if (SbrReportParameters == null || SbrReportParameters.SbrEntrypoint == null)
                {
                    return false;
                }

                return SbrReportParameters.SbrEntrypoint.MaxAantalPerioden != 1;
            }
        }
        /// <summary>
        /// Period 2 inputs show when AantalPerioden is 2 or more and period 3 inputs when it is 3
        /// or more; the listener raises both flags whenever AantalPerioden changes.
        /// </summary>
        public bool IsPeriode2Visible
        {
            get
            {
                if (this.SbrReportParameters == null) { return false; }

                return this.SbrReportParameters.AantalPerioden > 1;
            }
        }
        public bool IsPeriode3Visible
        {
            get
            {
                if (this.SbrReportParameters == null) { return false; }

                return this.SbrReportParameters.AantalPerioden > 2;
            }
        }
        /// <summary>
        /// Follows the entrypoint's HasTordeLix flag and is false while no entrypoint is chosen.
        /// </summary>
        public bool IsTordeLixVisible
        {
            get
            {
                if (SbrReportParameters == null || SbrReportParameters.SbrEntrypoint == null)
                {
                    return false;
                }

                return SbrReportParameters.SbrEntrypoint.HasTordeLix;
            }
        }
        /// <summary>
        /// A ToelichtingRapportType of 0 means the entrypoint offers no report type choice, so the
        /// selector is hidden.
        /// </summary>
        public bool IsJaarrekeningTypeVisible
        {
            get
            {
                if (SbrReportParameters == null)
                {
                    return false;
                }

                if (SbrReportParameters.SbrEntrypoint == null || SbrReportParameters.SbrEntrypoint.ToelichtingRapportType == 0)
                {
                    return false;
                }
                return true;
            }
        }
        /// <summary>
        /// Worked cases: KvK with entrypoint class 2 and ToelichtingRapportType 2 gives false,
        /// while the same with class 3 gives true. For BqSimplify, a natural-person entrypoint
        /// whose definition file name contains "beperkt", compared in lower case, also gives false.
        /// Every other case with an entrypoint gives true.
        /// </summary>
        public bool IsJaarrekeningTypeEnabled
        {
            get
            {
                if (SbrReportParameters == null)
                {
                    return false;
                }
                if (SbrReportParameters.SbrEntrypoint == null)
                {
                    return false;
                }
                //rechtspersoon dus kleiner en middelgroot komt niet in aanmerking voor categorisatie, klein-beperkt nog wel. 
                if (SbrReportParameters.UitvragendePartij == BRANODEX.SBR.UitvragendePartij.Kvk && SbrReportParameters.SbrEntrypoint.ToelichtingRapportType == 2)
                {
                    if (SbrReportParameters.SbrEntrypoint.Bedrijfsklasse == 1 || SbrReportParameters.SbrEntrypoint.Bedrijfsklasse == 2)
                    {
                        return false;
                    }
                }
                //Categorisatie niet gewenst bij een eenmanszaak
                if (SbrReportParameters.UitvragendePartij == BRANODEX.SBR.UitvragendePartij.BqSimplify && sbrReportParameters.SbrEntrypoint.RechtsvormType == (int)BRANODEX.SBR.RechtsvormType.Natuurlijkpersoon
                    && sbrReportParameters.SbrEntrypoint.PmSbrDefinitionFile != null && sbrReportParameters.SbrEntrypoint.PmSbrDefinitionFile.ToLower().Contains("beperkt"))
                {
                    return false;
                }

                return true;
            }
        }
        /// <summary>
        /// The tax-basis choice is off for BBWonen, and for KvK when the entrypoint's class is 3 or
        /// higher. Without an entrypoint only the BBWonen rule applies. ZetCurrentRelatieEnLaadData
        /// presets IsFiscaal only while this is true.
        /// </summary>
        public bool IsGrondslagEnabled
        {
            get
            {
                if (SbrReportParameters == null)
                {
                    return false;
                }

                if (SbrReportParameters.UitvragendePartij == BRANODEX.SBR.UitvragendePartij.BBWonen)
                {
                    return false;
                }
                if (SbrReportParameters.UitvragendePartij == BRANODEX.SBR.UitvragendePartij.Kvk && SbrReportParameters.SbrEntrypoint != null && SbrReportParameters.SbrEntrypoint.Bedrijfsklasse >= 3)
                {
                    return false;
                }

                return true;
            }
        }
        /// <summary>
        /// Needs a consolidated report and an entrypoint that accepts a separate single-entity
        /// relation; the listener refreshes it when IsGeconsolideerd or SbrEntrypoint changes.
        /// </summary>
        public bool IsRelatieEnkelvoudigVisible
        {
            get
            {
                if (SbrReportParameters == null)
                {
                    return false;
                }
                if (!SbrReportParameters.IsGeconsolideerd)
                {
                    return false;
                }
                if (SbrReportParameters.SbrEntrypoint == null || !SbrReportParameters.SbrEntrypoint.HasRelatieEnkelvoudig)
                {
                    return false;
                }
                return true;
            }
        }
        /// <summary>
        /// Depends on the entrypoint flag only; the listener also raises it on IsGeconsolideerd
        /// changes, which does not change its value.
        /// </summary>
        public bool IsRelatieVerbindingenVisible
        {
            get
            {
                if (SbrReportParameters == null)
                {
                    return false;
                }
                if (SbrReportParameters.SbrEntrypoint == null || !SbrReportParameters.SbrEntrypoint.HasRelatieVerbindingen)
                {
                    return false;
                }
                return true;
            }
        }
        /// <summary>
        /// Both the DAEB and the non-DAEB relation selectors follow one entrypoint flag.
        /// </summary>
        public bool IsRelatieDaebNietDaebVisible
        {
            get
            {
                if (SbrReportParameters == null)
                {
                    return false;
                }
                if (SbrReportParameters.SbrEntrypoint == null || !SbrReportParameters.SbrEntrypoint.HasRelatieDaebNietDaeb)
                {
                    return false;
                }
                return true;
            }
        }
        /// <summary>
        /// Follows the entrypoint's HasControleplichtig flag; without an entrypoint it is false.
        /// </summary>
        public bool IsControleplichtigVisible
        {
            get
            {
                if (SbrReportParameters == null || SbrReportParameters.SbrEntrypoint == null)
                {
                    return false;
                }

                return SbrReportParameters.SbrEntrypoint.HasControleplichtig;
            }
        }

        /// <summary>
        /// The listener from ListenForEvents_InSbrReportParameters is attached only to the instance
        /// created in the constructor, so a new instance assigned here gets none of those reactions
        /// unless the listener is attached to it too.
        /// </summary>
        public SbrReportParameters SbrReportParameters
        {
            get { return this.sbrReportParameters; }
            set
            {
                this.sbrReportParameters = value;
                this.RaisePropertyChanged("SbrReportParameters");
            }
        }
        private SbrReportParameters sbrReportParameters;
        /// <summary>
        /// Every year and period with balance data for the current relation, newest first;
        /// GetTordeLixPeriodes filters it by year, and ZetCurrentRelatieEnLaadData replaces it when
        /// a relation is loaded.
        /// </summary>
        public List<TordeLixJaarEnPeriode> AlleTordeLixJarenEnPeriodes
        {
            get { return this.alleTordeLixJarenEnPeriodes; }
            set
            {
                this.alleTordeLixJarenEnPeriodes = value;
                this.RaisePropertyChanged("AlleTordeLixJarenEnPeriodes");
            }
        }
        private List<TordeLixJaarEnPeriode> alleTordeLixJarenEnPeriodes;
        /// <summary>
        /// Years offered to all three period selectors; the period lists below are recomputed by
        /// the listener when the matching TordeLixJaar, TordeLixJaar2 or TordeLixJaar3 changes.
        /// </summary>
        public List<int> TordeLixJaren
        {
            get { return this.tordeLixJaren; }
            set
            {
                this.tordeLixJaren = value;
                this.RaisePropertyChanged("TordeLixJaren");
            }
        }
        private List<int> tordeLixJaren;
        public List<int> TordeLixPeriodes
        {
            get { return this.tordeLixPeriodes; }
            set
            {
                this.tordeLixPeriodes = value;
                this.RaisePropertyChanged("TordeLixPeriodes");
            }
        }
        private List<int> tordeLixPeriodes;
        public List<int> TordeLixPeriodes2
        {
            get { return this.tordeLixPeriodes2; }
            set
            {
                this.tordeLixPeriodes2 = value;
                this.RaisePropertyChanged("TordeLixPeriodes2");
            }
        }
        private List<int> tordeLixPeriodes2;
        public List<int> TordeLixPeriodes3
        {
            get { return this.tordeLixPeriodes3; }
            set
            {
                this.tordeLixPeriodes3 = value;
                this.RaisePropertyChanged("TordeLixPeriodes3");
            }
        }
        private List<int> tordeLixPeriodes3;

        /// <summary>
        /// Open reports for the relation's KvK number, replaced by GetSbrReports; null when the
        /// relation has no KvK number or the call failed.
        /// </summary>
        public List<SbrReportInfo> SbrReports
        {
            get { return this.sbrReports; }
            set
            {
                this.sbrReports = value;
                this.RaisePropertyChanged("SbrReports");
            }
        }
        private List<SbrReportInfo> sbrReports;
        /// <summary>
        /// Selecting another report clears any entered deadline and shows the deadline input only
        /// for reports with audit duty, so a deadline never carries over between reports.
        /// CanVerwerkSbrReport may still reveal the input later for reports that need approval.
        /// </summary>
        public SbrReportInfo CurrentSbrReport
        {
            get { return this.currentSbrReport; }
            set
            {
                this.currentSbrReport = value;
                this.DeadlineFiattering = null;
                this.IsDeadlineFiatteringVisible = this.currentSbrReport != null && this.currentSbrReport.IsControleplichtig;
                this.RaisePropertyChanged("CurrentSbrReport");
            }
        }
        private SbrReportInfo currentSbrReport;
        public bool IsDeadlineFiatteringVisible
        {
            get { return this.isDeadlineFiatteringVisible; }
            set
            {
                this.isDeadlineFiatteringVisible = value;
                this.RaisePropertyChanged("IsDeadlineFiatteringVisible");
            }
        }
        private bool isDeadlineFiatteringVisible;
        /// <summary>
        /// Deadline passed to SubmitSbrReport; CanVerwerkSbrReport requires it to be today or later
        /// when audit duty or approval applies.
        /// </summary>
        public DateTime? DeadlineFiattering
        {
            get { return this.deadlineFiattering; }
            set
            {
                this.deadlineFiattering = value;
                this.RaisePropertyChanged("DeadlineFiattering");
            }
        }
        private DateTime? deadlineFiattering;

        #endregion Properties

        #region ctor / loaded events / closed event

        /// <summary>
        /// The steps run in a fixed order: commands, sign-in, service client and entrypoints,
        /// parameters, year, BBWonen defaults and finally the listener. An early return leaves the
        /// later steps undone.
        /// </summary>
        public MainWindow()
        {
            InitializeComponent();
            // The window binds to itself, so every public property here is a binding source for
            // its XAML.
            this.DataContext = this;

            CreateCommands();

            this.SbrReportServiceLocation = SettingsInit.Current.SbrReportServiceLocation;
            // A cancelled login closes the window, and the Closing handler then ends the process.
            if (!AanmeldenSbrGebruiker())
            {
                Close();
                return;
            }

            GetSupportedSbrEntrypoints();
            // GetSupportedSbrEntrypoints has already asked the window to close when the list could
            // not be fetched; returning here skips the setup that needs that list.
            if (this.SupportedSbrEntrypoints == null)
            {
                return;
            }

            // Created before the year is set because the Boekjaar setter writes the period dates
            // into this object.
            this.SbrReportParameters = new SbrReportParameters();

            this.Boekjaren = this.SupportedSbrEntrypoints.Select(s => s.Boekjaar).Distinct().OrderByDescending(b => b).ToList();
            // Prefers the previous calendar year when an entrypoint exists for it, otherwise the
            // newest year listed. Example: in year N with entrypoints for N and N-2 only, N-1 is
            // missing and N is chosen. An empty list gives 0, which ZetDatums ignores.
            this.Boekjaar = Boekjaren.Contains(DateTime.Now.Year - 1) ? DateTime.Now.Year - 1 : Boekjaren.FirstOrDefault();
            // Holders of the housing licence start with BBWonen as party, invoice address as
            // contact type and a non-fiscal basis.
            if (HasLicentieWonen)
            {
                SbrReportParameters.UitvragendePartij = BRANODEX.SBR.UitvragendePartij.BBWonen;
                SbrReportParameters.ContactType = BRANODEX.SBR.ContactType.Factuuradres;
                SbrReportParameters.IsFiscaal = false;
            }
            // Attached last, so the defaults set above do not trigger the listener's reactions
            // such as the contact type reset and the entrypoint refilter.
            this.ListenForEvents_InSbrReportParameters(this.SbrReportParameters);
        }

        /// <summary>
        /// Runs once the window is shown, so the relation picker opens over a visible main window.
        /// A nonzero App.RelatieID skips the picker and loads that relation directly.
        /// </summary>
        private void frmMainWindow_ContentRendered(object sender, EventArgs e)
        {
            if (App.RelatieID != 0)
            {
                this.ZetCurrentRelatieEnLaadData(App.RelatieID);
            }
            else
            {
                this.ShowEnHaalWaardeUitRelatiePicker(JaarrekeningRelatieType.Standaard);
                if (CurrentRelatie == null)
                {
                    // Without a chosen relation the window closes, which ends the process through
                    // the Closing handler.
                    this.Close();
                }
            }
            // Refiltered after loading because the relation sets Bedrijfsklasse and the legal
            // form, both of which take part in the filter.
            this.SetSbrEntrypointFilter();

        }

        /// <summary>
        /// Ends the whole process with its current exit code whenever this window closes, including
        /// closes triggered during construction or after a failed sign-in.
        /// </summary>
        private void frmMainWindow_Closing(object sender, CancelEventArgs e)
        {
            System.Environment.Exit(System.Environment.ExitCode);
        }

        /// <summary>
        /// Clears the busy state first so the application-wide override cursor is reset before
        /// closing.
        /// </summary>
        private void frmClose(object sender, RoutedEventArgs e)
        {
            this.IsBusy = false;
            this.Close();
        }

        private void frmHelp(object sender, RoutedEventArgs e)
        {
        }
        #endregion ctor / loaded events / closed event

        #region Commands

        /// <summary>
        /// Relation commands receive an enum member name as parameter, such as "Daeb", parsed with
        /// Enum.Parse; a name that is not a member throws. Report commands act on CurrentSbrReport
        /// and can run only while one is selected.
        /// </summary>
        private void CreateCommands()
        {
            VerwijderenAanmeldgegevensCommand = new RelayCommand(param => this.VerwijderenAanmeldgegevens(), null);
            this.SelecteerRelatieCommand = new RelayCommand(param => this.ShowEnHaalWaardeUitRelatiePicker((JaarrekeningRelatieType)Enum.Parse(typeof(JaarrekeningRelatieType), param.ToString())), null);
            // The can-execute check guards against a null parameter before parsing; after that,
            // CanWisRelatie decides per relation slot.
            this.WisRelatieCommand = new RelayCommand((param) => this.WisRelatie((JaarrekeningRelatieType)Enum.Parse(typeof(JaarrekeningRelatieType), param.ToString())), (param) => param != null && this.CanWisRelatie((JaarrekeningRelatieType)Enum.Parse(typeof(JaarrekeningRelatieType), param.ToString())));
            this.GenereerSbrReportCommand = new RelayCommand(param => this.GenereerSbrReport(), (param) => this.CanGenereerSbrReport());
            this.OpenSbrReportCommand = new RelayCommand(param => this.OpenSbrReport(this.CurrentSbrReport), (param) => this.CurrentSbrReport != null);
            this.VerwijderSbrReportCommand = new RelayCommand(param => this.VerwijderSbrReport(this.CurrentSbrReport), (param) => this.CurrentSbrReport != null);
            this.VerwerkSbrReportCommand = new RelayCommand(param => this.VerwerkSbrReport(this.CurrentSbrReport), (param) => this.CurrentSbrReport != null);
            this.VerversSbrReportsCommand = new RelayCommand(param => this.GetSbrReports(), null);
            // The module commands share StartModule and CanStartModule; the can-execute check also
            // copies the module's information and warning onto the command.
            this.SbrManagerCommand = new RelayCommand(param => this.StartModule(BRANODEX.Domain.ModuleCommandID.VerzendenSbrManager),
                param => this.CanStartModule(this.SbrManagerCommand, BRANODEX.Domain.ModuleCommandID.VerzendenSbrManager));
            this.AangifteOmzetbelastingCommand = new RelayCommand(param => this.StartModule(BRANODEX.Domain.ModuleCommandID.AangifteOmzetbelasting),
                param => this.CanStartModule(this.AangifteOmzetbelastingCommand, BRANODEX.Domain.ModuleCommandID.AangifteOmzetbelasting));

        }

        #endregion Commands

        #region private methods

        #region Algemeen

        /// <summary>
        /// Returns true when stored data signs in automatically or when the login dialog is
        /// confirmed, and false only when the dialog is closed without confirming. The credentials
        /// end up in Email, Licentienummer and Wachtwoord either way.
        /// </summary>
        private bool AanmeldenSbrGebruiker()
        {
            // Defaults to false when the setting is absent, which sends the user straight to the
            // login dialog.
            this.IsOpslaanAanmeldgegevens = ConfigService.Current.GetVariable<bool>(this._sbrSaveSetter, false);
            if (this.IsOpslaanAanmeldgegevens)
            {
                this.Email = ConfigService.Current.GetVariable<string>(this._sbrEMailSetter, "");
                this.Licentienummer = ConfigService.Current.GetVariable<string>(this._sbrLicentienummerSetter, "");
                this.Wachtwoord = ConfigService.Current.GetVariable<string>(this._sbrWachtwoordSetter, "");

                // A false flag means the stored password is still plain text; it is encrypted in
                // configuration and the flag set, while the in-memory value stays plain for
                // signing in below.
                if (!ConfigService.Current.GetVariable<bool>(this._sbrIsWachtwoordEncryptedSetter, false))
                {
                    if (this.IsOpslaanAanmeldgegevens)
                    {
                        ConfigService.Current.SetVariable<string>(this._sbrWachtwoordSetter, EncryptionService.EncryptText(this.Wachtwoord));
                        ConfigService.Current.SetVariable<bool>(this._sbrIsWachtwoordEncryptedSetter, true);
                    }
                }
                else
                {
                    // If decryption throws, the stored password becomes an encrypted empty string,
                    // so the blank check below fails and the login dialog opens.
                    try
                    {
                        this.Wachtwoord = EncryptionService.DecryptText(this.Wachtwoord);
                    }
                    catch (Exception)
                    {
                        this.Wachtwoord = "";
                        ConfigService.Current.SetVariable<string>(this._sbrWachtwoordSetter, EncryptionService.EncryptText(this.Wachtwoord));
                    }
                }

                // Automatic sign-in needs all three values non-blank and Aanmelden returning true;
                // a null or false result falls through to the login dialog.
                if (!string.IsNullOrWhiteSpace(this.Licentienummer) && !string.IsNullOrWhiteSpace(this.Email) && !string.IsNullOrWhiteSpace(this.Wachtwoord))
                {
                    bool? succesvolAangemeld = BRANODEX.SBR.Manager.Domain.Services.CommonService.Current.Aanmelden(this.Licentienummer, this.Wachtwoord, this.Email, false);
                    if (succesvolAangemeld == true)
                    {
                        RaisePropertyChanged("MenuVerwijderenAanmeldgegevens");
                        return true;
                    }
                }
            }

            // The dialog's view model supplies the values copied below; DialogResult must be
            // exactly true to continue.
            LoginSbrView loginscherm = new LoginSbrView();
            loginscherm.ShowDialog();
            if (loginscherm.DialogResult != true)
            {
                return false;
            }
            this.Email = loginscherm.vm.EMail;
            this.Licentienummer = loginscherm.vm.LicentieNummer;
            this.Wachtwoord = loginscherm.vm.Wachtwoord;
            this.IsOpslaanAanmeldgegevens = loginscherm.vm.AanmeldgegevensOpslaan;
            RaisePropertyChanged("MenuVerwijderenAanmeldgegevens");
            return true;
        }

        /// <summary>
        /// Clears the stored password, licence number and e-mail and turns saving off, so the next
        /// start shows the login dialog. Nothing here signs the current session out.
        /// </summary>
        private void VerwijderenAanmeldgegevens()
        {
            ConfigService.Current.SetVariable<string>(this._sbrWachtwoordSetter, "");
            ConfigService.Current.SetVariable<string>(this._sbrLicentienummerSetter, "");
            ConfigService.Current.SetVariable<bool>(this._sbrSaveSetter, false);
            ConfigService.Current.SetVariable<string>(this._sbrEMailSetter, "");
            this.IsOpslaanAanmeldgegevens = false;
            BRANODEX.CompositeControls.Show.Dialog.Information("Uw opgeslagen aanmeldgegevens zijn verwijderd. De volgende keer dat u een SBR module opstart dient u uw aanmeldgegevens in te vullen.");
        }

        /// <summary>
        /// Keeps derived UI flags and dependent parameter values in step with the parameters
        /// object, reacting by property name. Values set here on the same object can raise further
        /// notifications that come back into this handler.
        /// </summary>
        private void ListenForEvents_InSbrReportParameters(SbrReportParameters sbrReportParameters)
        {
            sbrReportParameters.PropertyChanged += (sender, e) =>
            {
                switch (e.PropertyName)
                {
                    // Period inputs depend on the period count, so both visibility flags are
                    // refreshed.
                    case "AantalPerioden":

                        this.RaisePropertyChanged("IsPeriode2Visible");
                        this.RaisePropertyChanged("IsPeriode3Visible");
                        break;

                    // Choosing a year replaces the period list for that selector; a null year
                    // gives a null list, as GetTordeLixPeriodes returns.
                    case "TordeLixJaar":
                        this.TordeLixPeriodes = GetTordeLixPeriodes(sbrReportParameters.TordeLixJaar);
                        break;

                    case "TordeLixJaar2":
                        this.TordeLixPeriodes2 = GetTordeLixPeriodes(sbrReportParameters.TordeLixJaar2);
                        break;
                    case "TordeLixJaar3":
                        this.TordeLixPeriodes3 = GetTordeLixPeriodes(sbrReportParameters.TordeLixJaar3);
                        break;
                    // Party change: BBWonen uses the invoice address as contact type and every
                    // other party the postal address. The entrypoint filter runs again because
                    // entrypoints are filtered by party.
                    case "UitvragendePartij":
                        sbrReportParameters.ContactType = sbrReportParameters.UitvragendePartij == BRANODEX.SBR.UitvragendePartij.BBWonen ? ContactType.Factuuradres : ContactType.Postadres;
                        // Bank and delivery reason belong to BqSimplify only, so any other party
                        // clears them.
                        if (sbrReportParameters.UitvragendePartij != UitvragendePartij.BqSimplify)
                        {
                            sbrReportParameters.BestemmendeBank = 0;
                            sbrReportParameters.RedenAanlevering = null;
                        }
                        // BBWonen never uses a fiscal basis, matching IsGrondslagEnabled returning
                        // false for it.
                        if (sbrReportParameters.UitvragendePartij == BRANODEX.SBR.UitvragendePartij.BBWonen && sbrReportParameters.IsFiscaal)
                        {
                            sbrReportParameters.IsFiscaal = false;
                        }
                        this.RaisePropertyChanged("IsGrondslagEnabled");
                        this.SetSbrEntrypointFilter();
                        break;
                    case "RechtsvormType":
                        this.SetSbrEntrypointFilter();
                        break;

                    // An entrypoint change first refreshes every flag that depends on the
                    // entrypoint, then adjusts dependent values below.
                    case "SbrEntrypoint":

                        this.RaisePropertyChanged("AantalPerioden");
                        this.RaisePropertyChanged("IsAantalPeriodenVisible");
                        this.RaisePropertyChanged("IsTordeLixVisible");
                        this.RaisePropertyChanged("IsJaarrekeningTypeVisible");
                        this.RaisePropertyChanged("IsRelatieEnkelvoudigVisible");
                        this.RaisePropertyChanged("IsRelatieVerbindingenVisible");
                        this.RaisePropertyChanged("IsRelatieDaebNietDaebVisible");
                        this.RaisePropertyChanged("IsControleplichtigVisible");
                        this.RaisePropertyChanged("IsGrondslagEnabled");
                        this.RaisePropertyChanged("IsJaarrekeningTypeEnabled");

                        // A null entrypoint, as after refiltering, only refreshes the flags.
                        if (sbrReportParameters.SbrEntrypoint != null)
                        {
                            // A maximum of 0 is taken as 2 periods, matching the default branch of
                            // AantalPerioden.
                            if (sbrReportParameters.SbrEntrypoint.MaxAantalPerioden == 0)
                            {
                                sbrReportParameters.AantalPerioden = 2;
                            }
                            else
                            {
                                sbrReportParameters.AantalPerioden = sbrReportParameters.SbrEntrypoint.MaxAantalPerioden;
                            }

                            //Categorisatie niet gewenst bij een eenmanszaak
                            if (sbrReportParameters.UitvragendePartij == BRANODEX.SBR.UitvragendePartij.BqSimplify && sbrReportParameters.SbrEntrypoint.RechtsvormType == (int)BRANODEX.SBR.RechtsvormType.Natuurlijkpersoon
                                && sbrReportParameters.SbrEntrypoint.PmSbrDefinitionFile != null && sbrReportParameters.SbrEntrypoint.PmSbrDefinitionFile.ToLower().Contains("beperkt"))
                            {
                                sbrReportParameters.IsGeconsolideerd = false;
                            }

                            // KvK class rules: for class 1 or 2 a consolidated report with
                            // ToelichtingRapportType 2 becomes single-entity; for class 3 or 4 the
                            // fiscal basis is turned off and audit duty is turned on when the
                            // entrypoint supports it. Return and break end the handler alike here,
                            // as nothing follows the switch.
                            if (sbrReportParameters.UitvragendePartij == BRANODEX.SBR.UitvragendePartij.Kvk)
                            {
                                switch (sbrReportParameters.SbrEntrypoint.Bedrijfsklasse)
                                {
                                    case 1:
                                    case 2:
                                        //Enkel/geconsolideerd bestaat niet bij vkm3
                                        //Categorisatie bestaat niet bij vkm3
                                        if (sbrReportParameters.IsGeconsolideerd && sbrReportParameters.SbrEntrypoint.ToelichtingRapportType == 2)
                                        {
                                            sbrReportParameters.IsGeconsolideerd = false;
                                        }
                                        else
                                        {
                                            break;
                                        }
                                        return;

                                    case 3:
                                    case 4:
                                        //Fiscaal bestaat niet bij vk
                                        if (sbrReportParameters.IsFiscaal)
                                        {
                                            sbrReportParameters.IsFiscaal = false;
                                        }
                                        //Controleplicht geldt altijd bij vk
                                        if (sbrReportParameters.SbrEntrypoint.HasControleplichtig && !sbrReportParameters.IsControleplichtig)
                                        {
                                            // Turning audit duty on here also reaches the
                                            // IsControleplichtig case below when the object
                                            // reports that change, which shows the audit notice.
                                            sbrReportParameters.IsControleplichtig = true;
                                        }
                                        else
                                        {
                                            break;
                                        }
                                        return;
                                }
                            }
                        }

                        break;
                    // Consolidation changes the visibility of the single-entity and
                    // connected-party relation selectors.
                    case "IsGeconsolideerd":
                        this.RaisePropertyChanged("IsRelatieEnkelvoudigVisible");
                        this.RaisePropertyChanged("IsRelatieVerbindingenVisible");
                        break;
                    // The notice is shown only when audit duty is switched on; switching it off
                    // shows nothing.
                    case "IsControleplichtig":
                        if (sbrReportParameters.IsControleplichtig)
                        {
                            string newString = "Er geldt een controleplicht voor deze rapportage. Dit betekent dat er een accountant betrokken is binnen het SBR proces. \r\n\r\nDe in de SBR Manager vastgelegde accountant ontvangt de SBR rapportage via de SBR Webmanager en kan daar een assurance verklaring aan toevoegen. \r\n\r\nHierna kan de rapportage (inclusief assurance verklaring) via de SBR Manager worden verzonden naar de uitvragende partij.\r\n\r\nMocht er (nog) geen sprake zijn van een controleplicht, dan kunt u de optie uitschakelen.";
                            BRANODEX.CompositeControls.Show.Dialog.Information(newString, this);
                        }
                        break;
                }
            };
        }

        /// <summary>
        /// Opens the relation picker limited to active clients, private and organisation, and
        /// stores the choice in the slot of the given type. Cancelling returns without changes.
        /// </summary>
        private void ShowEnHaalWaardeUitRelatiePicker(JaarrekeningRelatieType jaarrekeningRelatieType)
        {
            ZoekRelatie zr = new ZoekRelatie();
            zr.IsParticulier = true;
            zr.IsOrganisatie = true;
            zr.IsKlantsoortFilterEnabled = true;
            zr.IsKvkFilterEnabled = false;
            zr.IsLeverancierFilterEnabled = false;
            zr.IsAdviseurFilterEnabled = false;
            zr.IsProspectFilterEnabled = false;
            zr.IsOverigeFilterEnabled = false;
            zr.IsUwvFilterEnabled = false;
            zr.IsBelastingdienstFilterEnabled = false;
            zr.IsActief = true;

            zr.ShowInTaskbar = false;

            bool? checkDialogResult = zr.ShowDialog();

            if (checkDialogResult != true)
            {
                return;
            }

            int relatieID = zr.CurrentRelatie.ID;

            // Picking the relation that is already the main relation is ignored for every type, so
            // it can never be stored as an extra relation.
            if (this.CurrentRelatie != null && this.CurrentRelatie.ID == relatieID)
            {
                return;
            }

            // The main relation reloads all dependent data; other types only fill their extra
            // relation slot.
            if (jaarrekeningRelatieType == JaarrekeningRelatieType.Standaard)
            {
                this.ZetCurrentRelatieEnLaadData(relatieID);
            }
            else
            {
                this.ZetRelatieOverige(relatieID, jaarrekeningRelatieType);
            }
        }

        /// <summary>
        /// Returns the periods that have balance data for one year, in the newest-first order of
        /// AlleTordeLixJarenEnPeriodes. Rows (Y,12), (Y,3) and (Y-1,12) with jaar Y give [12,
        /// 3]. It returns null without data or without a year.
        /// </summary>
        private List<int> GetTordeLixPeriodes(int? jaar)
        {
            if (this.AlleTordeLixJarenEnPeriodes == null || !jaar.HasValue)
            {
                return null;
            }
            return this.AlleTordeLixJarenEnPeriodes.Where(b => b.Jaar == jaar.Value).GroupBy(b => new { b.Periode }).Select(a => a.Key.Periode).ToList();
        }

        #region Get current Relatie and load data

        /// <summary>
        /// Loads the relation, its report configuration and its balance years and periods in one
        /// context, then fills the report parameters and refreshes the report list.
        /// </summary>
        private void ZetCurrentRelatieEnLaadData(int relatieID)
        {
            PmReportBasisConfiguratie pmReportBasisConfiguratie;
            bool isLasteWijzigingBuitenCao;
            string rechtsvorm;
            RechtsvormType relatieRechtsvormType;
            // The Includes load every navigation property that is read after the context is
            // disposed: client, SBI code, legal form and addresses with country.
            using (Entities dbContext = BRANODEX.Domain.Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                this.CurrentRelatie = dbContext.Relaties
                                            .Where(r => r.ID == relatieID)
                                            .Include(r => r.Klant)
                                            .Include(r => r.Klant.SbiCode)
                                            .Include(r => r.Klant.Rechtsvorm)
                                            .Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
                                            .FirstOrDefault();

                // SoortRapport3 of this configuration sets the fiscal default below.
                pmReportBasisConfiguratie = dbContext.PmReportBasisConfiguraties.Where(p => p.RelatieID == relatieID).FirstOrDefault();

                BRANODEX.Domain.PmReportConfiguratie pmReportConfiguratie = dbContext.PmReportConfiguraties.Where(p => p.RelatieID == relatieID).FirstOrDefault();

                // {0} is passed to SqlQuery as a parameter for relatieID. The column aliases Jaar
                // and Periode must match the property names of TordeLixJaarEnPeriode, because
                // rows are mapped by name.
                string getTordeLixJarenEnPeriodesQuery = @"
                                SELECT Year AS Jaar, Period AS Periode FROM bb_balance WHERE CompanyID = {0} GROUP BY Year, Period ORDER BY YEAR, Period
                                ";
                System.Data.Entity.Infrastructure.DbRawSqlQuery<TordeLixJaarEnPeriode> jarenEnPeriodesResult = dbContext.Database.SqlQuery<TordeLixJaarEnPeriode>(getTordeLixJarenEnPeriodesQuery, relatieID);
                if (jarenEnPeriodesResult != null)
                {
                    // SQL returns ascending order, and this re-sorts newest first. GroupBy keeps
                    // first-occurrence order, so TordeLixJaren lists the newest year first.
                    AlleTordeLixJarenEnPeriodes = jarenEnPeriodesResult.OrderByDescending(b => b.Jaar).ThenByDescending(b => b.Periode).ToList();
                    TordeLixJaren = AlleTordeLixJarenEnPeriodes.GroupBy(b => new { b.Jaar }).Select(a => a.Key.Jaar).ToList();
                }
            }

            // The label includes phone and email, unlike the label for the single-entity relation.
            this.RelatieAdres = this.GetRelatieVestigingsadresLabel(this.CurrentRelatie, true);
            // A missing class becomes 0, meaning unknown; the setter refilters entrypoints
            // immediately.
            this.Bedrijfsklasse = this.CurrentRelatie.Klant.Bedrijfsklasse == null ? 0 : this.CurrentRelatie.Klant.Bedrijfsklasse.Value;
            // True only when the configuration exists and SoortRapport3 is exactly "2"; a missing
            // configuration or a null value gives false.
            isLasteWijzigingBuitenCao = pmReportBasisConfiguratie == null || pmReportBasisConfiguratie.SoortRapport3 == null ? false : pmReportBasisConfiguratie.SoortRapport3 == "2";


            rechtsvorm = this.CurrentRelatie.Klant.Rechtsvorm == null ? null : this.CurrentRelatie.Klant.Rechtsvorm.Naam;
            relatieRechtsvormType = this.GetRechtsvormType(rechtsvorm);

            this.SbrReportParameters.KvkNummer = this.CurrentRelatie.Klant.KvkNummer;
            this.SbrReportParameters.Omzetbelastingnummer = this.CurrentRelatie.Klant.BtwNummer;
            // The listener refilters entrypoints when RechtsvormType changes, so the legal form
            // takes effect at once.
            this.SbrReportParameters.RechtsvormType = relatieRechtsvormType;
            // The fiscal default is applied only while the basis choice is enabled, so BBWonen and
            // KvK entrypoints of class 3 or higher keep their current value.
            if (this.IsGrondslagEnabled)
            {
                this.SbrReportParameters.IsFiscaal = isLasteWijzigingBuitenCao;
            }

            // Reads the KvK number of the relation just loaded.
            this.GetSbrReports();
        }

        /// <summary>
        /// Loads only the client and addresses of an extra relation and stores it in the slot for
        /// the given type. Standaard reaches the default branch and changes nothing.
        /// </summary>
        private void ZetRelatieOverige(int relatieID, JaarrekeningRelatieType jaarrekeningRelatieType)
        {
            Relatie currentOverigeRelatie = null;
            using (Entities dbContext = BRANODEX.Domain.Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                currentOverigeRelatie = dbContext.Relaties
                                            .Where(r => r.ID == relatieID)
                                            .Include(r => r.Klant)
                                            .Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
                                            .FirstOrDefault();
            }

            // Only the single-entity relation also gets an address label, built without phone and
            // email.
            switch (jaarrekeningRelatieType)
            {
                case JaarrekeningRelatieType.Enkelvoudig:
                    this.RelatieEnkelvoudig = currentOverigeRelatie;
                    this.RelatieEnkelvoudigAdres = this.GetRelatieVestigingsadresLabel(this.RelatieEnkelvoudig, false);
                    break;
                case JaarrekeningRelatieType.Daeb:
                    this.RelatieDaeb = currentOverigeRelatie;
                    break;
                case JaarrekeningRelatieType.NietDaeb:
                    this.RelatieNietDaeb = currentOverigeRelatie;
                    break;
                case JaarrekeningRelatieType.Verbindingen:
                    this.RelatieVerbindingen = currentOverigeRelatie;
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// The main relation is never cleared here; each other type clears its own slot, and the
        /// single-entity slot also clears its label.
        /// </summary>
        private void WisRelatie(JaarrekeningRelatieType jaarrekeningRelatieType)
        {
            if (jaarrekeningRelatieType == JaarrekeningRelatieType.Standaard)
            {
                return;
            }
            switch (jaarrekeningRelatieType)
            {
                case JaarrekeningRelatieType.Enkelvoudig:
                    this.RelatieEnkelvoudig = null;
                    this.RelatieEnkelvoudigAdres = null;
                    break;
                case JaarrekeningRelatieType.Daeb:
                    this.RelatieDaeb = null;
                    break;
                case JaarrekeningRelatieType.NietDaeb:
                    this.RelatieNietDaeb = null;
                    break;
                case JaarrekeningRelatieType.Verbindingen:
                    this.RelatieVerbindingen = null;
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// True only for a filled extra relation slot; the main relation is never clearable,
        /// matching WisRelatie.
        /// </summary>
        private bool CanWisRelatie(JaarrekeningRelatieType jaarrekeningRelatieType)
        {
            if (jaarrekeningRelatieType == JaarrekeningRelatieType.Standaard)
            {
                return false;
            }
            switch (jaarrekeningRelatieType)
            {
                case JaarrekeningRelatieType.Enkelvoudig:
                    return this.RelatieEnkelvoudig != null;
                case JaarrekeningRelatieType.Daeb:
                    return this.RelatieDaeb != null;
                case JaarrekeningRelatieType.NietDaeb:
                    return this.RelatieNietDaeb != null;
                case JaarrekeningRelatieType.Verbindingen:
                    return this.RelatieVerbindingen != null;
                default:
                    return false;
            }
        }

        /// <summary>
        /// Builds a multi-line label: name, street and house number, uppercase postcode with the
        /// place after it, and optionally phone and email after a blank line. Returns null for a
        /// null relation, or when there is no address and phone and email are not requested.
        /// </summary>
        private string GetRelatieVestigingsadresLabel(Relatie relatie, bool isInclusiefTelEnEmail)
        {
            if (relatie == null)
            {
                return null;
            }

            // A missing name becomes an empty string so the label still starts with the address
            // lines.
            string naam = relatie.Naam ?? "";

            Adres vestigingsadres = relatie.Vestigingsadres;
            string vestigingsadresString = null;
            if (vestigingsadres != null)
            {
                string straat = vestigingsadres.StraatEnHuisnummer == null ? "" : Environment.NewLine + vestigingsadres.StraatEnHuisnummer;
                string postcode = vestigingsadres.Postcode == null ? "" : Environment.NewLine + vestigingsadres.Postcode.ToUpper();
                string plaats = vestigingsadres.Plaats == null ? "" : " " + vestigingsadres.Plaats;

                vestigingsadresString = straat + postcode + plaats;
            }

            string telEnEmail = null;
            // When requested, telEnEmail is at least one NewLine and never null, so the label is
            // returned even without an address, phone or email.
            if (isInclusiefTelEnEmail)
            {
                string telefoon = relatie.Telefoonnummer == null ? "" : Environment.NewLine + "Telefoon: " + relatie.Telefoonnummer;
                string email = relatie.Email == null ? "" : Environment.NewLine + "Email: " + relatie.Email;
                telEnEmail = Environment.NewLine + telefoon + email;
            }


            // Example: a relation with a name, no address and phone and email not requested
            // returns null rather than the bare name.
            if (vestigingsadresString == null && telEnEmail == null)
            {
                return null;
            }
            else
            {
                return naam + vestigingsadresString + telEnEmail;
            }
        }

        /// <summary>
        /// Maps a free-text legal form name to a type by substring matching after lower-casing and
        /// removing dots. Legal-person terms are checked first, so they win when a name contains
        /// terms of both lists.
        /// </summary>
        private RechtsvormType GetRechtsvormType(string rechtsvorm)
        {
            if (rechtsvorm == null)
            {
                return RechtsvormType.Onbekend;
            }

            // Dots are removed so abbreviations match: "B.V." becomes "bv" and gives
            // Rechtspersoon, "V.O.F." becomes "vof" and gives Natuurlijkpersoon, and a null or
            // unmatched name gives Onbekend.
            rechtsvorm = rechtsvorm.ToLower().Replace(".", "");

            if (
                    rechtsvorm.Contains("bv")
                    || rechtsvorm.Contains("besloten")
                    || rechtsvorm.Contains("nv")
                    || rechtsvorm.Contains("naamloze")
                    || rechtsvorm.Contains("cooperatie")
                    || rechtsvorm.Contains("naamloze")
                    || rechtsvorm.Contains("vereniging")
                    || rechtsvorm.Contains("stichting")
                )
            {
                return RechtsvormType.Rechtspersoon;
            }
            else
                if (
                        rechtsvorm.Contains("eenmanszaak")
                        || rechtsvorm.Contains("vof")
                        || rechtsvorm.Contains("firma")
                        || rechtsvorm.Contains("commanditair")
                        || rechtsvorm.Contains("cv")
                        || rechtsvorm.Contains("maatschap")
                        || rechtsvorm.Contains("mts")
                    )
                {
                    return RechtsvormType.Natuurlijkpersoon;
                }
                else
                {
                    return RechtsvormType.Onbekend;
                }
        }

        #endregion Get current Relatie and load data

        /// <summary>
        /// Sets three consecutive calendar-year periods: for year Y, period 1 runs from 1 January Y
        /// to 31 December Y, period 2 covers Y-1 and period 3 covers Y-2.
        /// </summary>
        private void ZetDatums()
        {
            // A year below 1, such as the 0 chosen when no years exist, leaves the dates
            // untouched; a DateTime needs a year of at least 1.
            if (this.Boekjaar < 1)
            {
                return;
            }
            DateTime nieuwDatum = new DateTime(this.Boekjaar, 1, 1);
            this.SbrReportParameters.Begindatum = nieuwDatum;
            // One year ahead minus one day gives the last day of the year, whether or not it is a
            // leap year.
            this.SbrReportParameters.Einddatum = nieuwDatum.AddYears(1).AddDays(-1);
            this.SbrReportParameters.Begindatum2 = nieuwDatum.AddYears(-1);
            this.SbrReportParameters.Einddatum2 = nieuwDatum.AddDays(-1);
            this.SbrReportParameters.Begindatum3 = nieuwDatum.AddYears(-2);
            this.SbrReportParameters.Einddatum3 = nieuwDatum.AddYears(-1).AddDays(-1);
        }

        /// <summary>
        /// Rebuilds SbrEntrypoints from the full service list; it relies on SupportedSbrEntrypoints
        /// being set, which the constructor ensures before it creates the parameters.
        /// </summary>
        private void SetSbrEntrypointFilter()
        {
            if (this.SbrReportParameters == null)
            {
                return;
            }

            UitvragendePartij selectedUitvragendePartij = this.SbrReportParameters.UitvragendePartij;

            // An entrypoint passes when year and party match, its licence is valid or it needs
            // none, its class is 0 or equals a known relation class, and its legal form is 0 or
            // equals a known relation form. Example: relation class 2 with unknown legal form
            // keeps entrypoints of class 0 or 2 with any legal form.
            this.SbrEntrypoints = this.SupportedSbrEntrypoints.Where(s => (s.Boekjaar == this.Boekjaar && s.UitvragendePartij == (int)selectedUitvragendePartij)
                && ((s.LicentieID != null && BRANODEX.Services.LicentieService.Current.HeeftGeldigeLicentie(((BRANODEX.Domain.LicentieID)s.LicentieID))) ||
                s.LicentieID == null)
                && (this.Bedrijfsklasse == 0 || (s.Bedrijfsklasse == 0 || s.Bedrijfsklasse == this.Bedrijfsklasse))
                && (this.SbrReportParameters.RechtsvormType == RechtsvormType.Onbekend || s.RechtsvormType == 0 || s.RechtsvormType == (int)this.SbrReportParameters.RechtsvormType)).ToList();
        }

        /// <summary>
        /// Generates a report: warns about a missing accountant, checks and registers on the
        /// service side, builds the data transport when the entrypoint has a definition file,
        /// creates the report and opens its URL. CanGenereerSbrReport guarantees the entrypoint,
        /// relation and person ID this method uses.
        /// </summary>
        private void GenereerSbrReport()
        {
            string berichtSoortNaam = SbrReportParameters.SbrEntrypoint.BerichtSoort;

            // Check op accountant/controleplicht
            bool heeftControleplicht = this.SbrReportParameters.SbrEntrypoint.HasControleplichtig && this.SbrReportParameters.IsControleplichtig;
            if (heeftControleplicht)
            {
                // Passing true makes this a warning only: the result is ignored and generation
                // continues, while submitting a report blocks on the same check.
                CheckAccountantGeregistreerd(this.SbrReportParameters.KvkNummer, berichtSoortNaam, true);
            }

            XBRLParameters xbrlParameters = new XBRLParameters();
            xbrlParameters.Omzetbelastingnummerbedrijf = this.SbrReportParameters.Omzetbelastingnummer;
            xbrlParameters.AanleverDatum = DateTime.Now;
            xbrlParameters.Periodestartdatum = this.SbrReportParameters.Begindatum;
            xbrlParameters.Periodeeinddatum = this.SbrReportParameters.Einddatum;
            xbrlParameters.Verslagjaar = Boekjaar;
            xbrlParameters.Taal = "NL";
            xbrlParameters.Tijdvak = 1;
            xbrlParameters.IsControleplichtig = heeftControleplicht;
            xbrlParameters.UitvragendePartij = (int)this.SbrReportParameters.UitvragendePartij;
            xbrlParameters.BestemmendeBank = this.SbrReportParameters.BestemmendeBank;

            // False when a report of this kind is already in progress or in the SBR process, when
            // the user declines registration, or when the check or registration fails;
            // CanCreateSbrReport has already informed the user in each case.
            bool ok = this.CanCreateSbrReport(
                                                SbrReportParameters.SbrEntrypoint.Entrypoint
                                                , this.SbrReportParameters.KvkNummer
                                                , this.CurrentRelatie.ID
                                                , App.PersoonID.Value
                                                , berichtSoortNaam
                                                , xbrlParameters
                                            );
            if (!ok)
            {
                return;
            }

            // Stays null when the entrypoint has no definition file or its elements could not be
            // fetched; the report is then still created, with a null data transport.
            string adt = null;
            if (!string.IsNullOrEmpty(SbrReportParameters.SbrEntrypoint.PmSbrDefinitionFile))
            {
                List<BRANODEX.SBR.PmSbrElement> sbrElements = this.GetSbrElements(SbrReportParameters.SbrEntrypoint.PmSbrDefinitionFile);
                if (sbrElements != null)
                {
                    // Single-entity data is added only when the entrypoint supports it, a
                    // single-entity relation is chosen and the report is consolidated; the flag is
                    // written to the parameters so the builder sees it.
                    bool isGeconsolideerdEnEnkelvoudig = this.SbrReportParameters.SbrEntrypoint.HasRelatieEnkelvoudig && this.RelatieEnkelvoudig != null && this.SbrReportParameters.IsGeconsolideerd;
                    int? relatieEnkelvoudigID = isGeconsolideerdEnEnkelvoudig ? this.RelatieEnkelvoudig?.ID : null;
                    this.SbrReportParameters.IsGeconsolideerdEnEnkelvoudig = isGeconsolideerdEnEnkelvoudig;
                    // Each extra relation ID is passed only when the entrypoint has the matching
                    // flag, so a relation left in a hidden selector is not used.
                    int? relatieVerbindingenID = this.SbrReportParameters.SbrEntrypoint.HasRelatieVerbindingen ? this.RelatieVerbindingen?.ID : null;
                    int? relatieDaebID = this.SbrReportParameters.SbrEntrypoint.HasRelatieDaebNietDaeb ? this.RelatieDaeb?.ID : null;
                    int? relatieNietDaebID = this.SbrReportParameters.SbrEntrypoint.HasRelatieDaebNietDaeb ? this.RelatieNietDaeb?.ID : null;

                    this.IsBusy = true;
                    adt = BRANODEX.SBR.SbrHelperService.Create(sbrElements, this.SbrReportParameters, App.PersoonID.Value, this.CurrentRelatie.ID, relatieEnkelvoudigID,
                        relatieVerbindingenID, relatieDaebID, relatieNietDaebID).GetAcceptDataTransport();
                    this.IsBusy = false;


                    // Outside production the generated data transport is also written to a fixed
                    // local folder; any failure there only shows a notice and generation
                    // continues.
                    if (SettingsInit.Current.OtapEnvironment != BRANODEX.Webservice.Base.OtapEnvironments.production)
                    {
                        // Java OutputText bestand bijwerken
                        string javaOutputMappen = @"D:\BRANODEX Post-build\SBR";
                        try
                        {
                            System.IO.Directory.CreateDirectory(javaOutputMappen);
                            System.IO.File.WriteAllText(System.IO.Path.Combine(javaOutputMappen, "AcceptDataTransport.xml"), adt);
                        }
                        catch
                        {
                            BRANODEX.CompositeControls.Show.Dialog.Information(string.Format("Aanmaken pad '{0}' t.b.v. intern wegschrijven ADT mislukt. Zorg dat het pad aanwezig is en probeer eventueel opnieuw. De procedure gaat verder.", javaOutputMappen), this);
                        }
                    }
                }
            }

            int? sbrReportID = null;
            // Passes true for forceNewSbrReport; the new report's ID comes back through the out
            // parameter and is set only when a URL is returned.
            string url = this.GetUrlForCreateSbrReport(adt, SbrReportParameters.SbrEntrypoint.Entrypoint, this.SbrReportParameters.KvkNummer, this.CurrentRelatie.ID, App.PersoonID.Value, berichtSoortNaam, xbrlParameters, true, out sbrReportID);
            if (url == null)
            {
                return;
            }
            // Process.Start on a URL opens it with the system's default handler, usually the
            // browser.
            System.Diagnostics.Process.Start(url);

            // Refreshes the list and selects the new report so its tab comes to the front; if the
            // report is not in the list, nothing is selected.
            this.GetSbrReports();
            TrySetCurrentSbrReport(sbrReportID.Value);
        }

        /// <summary>
        /// Gates the generate command: a relation, a person ID, parameters, an entrypoint and a KvK
        /// number are required, plus party-specific fields and ordered, non-overlapping periods.
        /// </summary>
        private bool CanGenereerSbrReport()
        {
            if (CurrentRelatie == null)
            {
                return false;
            }
            if (!App.PersoonID.HasValue)
            {
                return false;
            }
            if (this.SbrReportParameters == null)
            {
                return false;
            }
            if (this.SbrReportParameters.SbrEntrypoint == null)
            {
                return false;
            }
            if (string.IsNullOrEmpty(this.SbrReportParameters.KvkNummer))
            {
                return false;
            }

            // BqSimplify needs a bank and a delivery reason, and Mkb needs a VAT number; other
            // parties have no extra requirements.
            switch (this.SbrReportParameters.UitvragendePartij)
            {
                case UitvragendePartij.BqSimplify:
                    if (this.SbrReportParameters.BestemmendeBank == 0 || this.SbrReportParameters.RedenAanlevering == null)
                    {
                        return false;
                    }
                    break;
                case UitvragendePartij.Mkb:
                    if (string.IsNullOrEmpty(this.SbrReportParameters.Omzetbelastingnummer))
                    {
                        return false;
                    }
                    break;
                default:
                    break;
            }
            // A count of 0 means the listener has not yet set it from an entrypoint.
            if (this.SbrReportParameters.AantalPerioden == 0)
            {
                return false;
            }
            if (this.SbrReportParameters.Begindatum > this.SbrReportParameters.Einddatum)
            {
                return false;
            }
            // Each earlier period must end before the next one begins. With the defaults from
            // ZetDatums this holds; an end of period 2 on 1 January Y, the start of period 1,
            // fails because the dates may not touch.
            if (this.SbrReportParameters.AantalPerioden > 1)
            {
                if (this.SbrReportParameters.Begindatum2 == null || this.SbrReportParameters.Einddatum2 == null)
                {
                    return false;
                }
                if (this.SbrReportParameters.Begindatum2 > this.SbrReportParameters.Einddatum2)
                {
                    return false;
                }
                // Period 2 has to lie completely before period 1.
                if (this.SbrReportParameters.Einddatum2 >= this.SbrReportParameters.Begindatum)
                {
                    return false;
                }
            }
            // Period 3 follows the same rules against period 2.
            if (this.SbrReportParameters.AantalPerioden > 2)
            {
                if (this.SbrReportParameters.Begindatum3 == null || this.SbrReportParameters.Einddatum3 == null)
                {
                    return false;
                }
                if (this.SbrReportParameters.Begindatum3 > this.SbrReportParameters.Einddatum3)
                {
                    return false;
                }
                if (this.SbrReportParameters.Einddatum3 >= this.SbrReportParameters.Begindatum2)
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Returns true when an accountant is registered; otherwise shows a message and returns
        /// canDoorgaan, so callers passing true only warn and callers passing false stop.
        /// </summary>
        private bool CheckAccountantGeregistreerd(string kvkNummer, string berichtsoort, bool canDoorgaan)
        {
            bool hasAccountant = this.CheckAccountantExists(kvkNummer, berichtsoort);
            if (hasAccountant)
            {
                return true;
            }

            string message = "U heeft aangegeven dat er een controleplicht geldt voor de rapportage die u wilt genereren. In de SBR Manager is echter nog geen accountant geregistreerd bij de betreffende relatie." + Environment.NewLine + Environment.NewLine;

            if (canDoorgaan)
            {
                message += "Vooralsnog kunt u gewoon verder, echter voordat u de definitieve rapportage tot SBR bericht verwerkt dient u een accountant te registreren in de SBR Manager.";
            }
            else
            {
                message += "Voordat u de rapportage tot SBR bericht kunt verwerken dient u een accountant te registreren in de SBR Manager.";
            }

            BRANODEX.CompositeControls.Show.Dialog.Information(message, this);
            return canDoorgaan;
        }

        /// <summary>
        /// Client data for the service: the KvK number from the report parameters and a fixed
        /// reason for the change.
        /// </summary>
        private ServiceKlant GetRelatieServiceKlant(Relatie relatie)
        {
            ServiceKlant serviceKlant = new ServiceKlant();
            serviceKlant.KlantNummer = this.SbrReportParameters.KvkNummer;
            serviceKlant.RedenWijziging = "Update klant-en adresgegevens vanuit BRANODEX-Record";
            return serviceKlant;
        }

        /// <summary>
        /// Identification numbers come from the report parameters, name, RSIN and SBI code from the
        /// relation; address fields are filled only when the relation has a Vestigingsadres.
        /// </summary>
        private ServiceAdres GetRelatieServiceAdres(Relatie relatie)
        {
            string sbiCode = relatie.Klant.SbiCode == null ? null : relatie.Klant.SbiCode.Code;
            ServiceAdres serviceAdres = new ServiceAdres() { KlantNummer = this.SbrReportParameters.KvkNummer, OBNummer = this.SbrReportParameters.Omzetbelastingnummer, Naam = relatie.Naam, RSINNummer = relatie.Klant.RSIN, SBICode = sbiCode };
            Adres vestigingsAdres = relatie.Vestigingsadres;
            if (vestigingsAdres != null)
            {
                string huisnummer = null;
                if (!string.IsNullOrWhiteSpace(vestigingsAdres.Huisnummer))
                {
                    huisnummer = vestigingsAdres.Huisnummer;
                    // The addition is appended with no separator, so "12" and "A" give "12A"; post
                    // office box addresses keep the number only, and a blank number leaves the
                    // house number null.
                    if ((!vestigingsAdres.IsPostbus) && !string.IsNullOrWhiteSpace(vestigingsAdres.Huisnummertoevoeging))
                    {
                        huisnummer += vestigingsAdres.Huisnummertoevoeging;
                    }
                }

                // A missing country leaves Land null; the postcode is sent in upper case.
                string land = vestigingsAdres.Land == null ? null : vestigingsAdres.Land.Naam;
                serviceAdres.Straat = vestigingsAdres.Straat;
                serviceAdres.HuisNummer = huisnummer;
                serviceAdres.Postcode = vestigingsAdres.Postcode == null ? null : vestigingsAdres.Postcode.ToUpper();
                serviceAdres.Plaats = vestigingsAdres.Plaats;
                serviceAdres.Land = land;
            }

            return serviceAdres;
        }

        /// <summary>
        /// Asks the service for an edit URL and opens it; when the call fails,
        /// GetUrlForEditSbrReport has shown the message and nothing opens.
        /// </summary>
        private void OpenSbrReport(SbrReportInfo sbrReport)
        {
            if (sbrReport == null)
            {
                return;
            }

            string url = GetUrlForEditSbrReport(sbrReport.ID);
            if (url == null)
            {
                return;
            }
            System.Diagnostics.Process.Start(url);
        }

        /// <summary>
        /// Deletes a report after confirmation by cancelling it on the service; the list is
        /// refreshed only when the service reports success.
        /// </summary>
        private void VerwijderSbrReport(SbrReportInfo sbrReport)
        {
            if (sbrReport == null)
            {
                return;
            }

            string question = "U staat op het punt een rapportage van {0} ({1}) definitief te verwijderen. Hierdoor gaan gegevens verloren.\r\n\r\nWeet u zeker dat u door wilt gaan met verwijderen?";
            question = string.Format(question, this.CurrentRelatie.Naam, this.CurrentRelatie.Klant.Klantnummer);
            // Only an OK answer continues; any other answer leaves the report as it is.
            var result = BRANODEX.CompositeControls.Show.Dialog.Question(question, this);
            if (result != System.Windows.MessageBoxResult.OK)
            {
                return;
            }

            bool ok = this.CancelSbrReport(sbrReport.ID);
            if (ok)
            {
                this.GetSbrReports();
            }
        }

        /// <summary>
        /// Processes a report into an SBR delivery: checks accountant and deadline, asks for
        /// confirmation, submits with the entered deadline and then starts the sending module for
        /// that delivery.
        /// </summary>
        private void VerwerkSbrReport(SbrReportInfo sbrReport)
        {
            bool canSubmit = this.CanVerwerkSbrReport(sbrReport);
            if (!canSubmit)
            {
                return;
            }

            string question = "U staat op het punt een rapportage van {0} ({1}) definitief te verwerken tot SBR aanlevering.\r\n\r\nNa verwerking kunt u geen wijzigingen meer doorvoeren en wordt de rapportage aangeboden aan het SBR proces. Met de SBR Manager kunt u de aanlevering verder beheren.\r\n\r\nWeet u zeker dat u door wilt gaan met verwerken?";
            question = string.Format(question, this.CurrentRelatie.Naam, this.CurrentRelatie.Klant.Klantnummer);
            var result = BRANODEX.CompositeControls.Show.Dialog.Question(question, this);
            if (result != System.Windows.MessageBoxResult.OK)
            {
                return;
            }

            // The deadline is passed as entered; CanVerwerkSbrReport has checked it when one is
            // needed.
            bool ok = this.SubmitSbrReport(sbrReport.ID, this.DeadlineFiattering);
            if (ok)
            {
                this.GetSbrReports();
                // The sending module gets the delivery ID and the date of the first action;
                // StartModule adds a day offset only when that date is more than a month old.
                this.StartModule(BRANODEX.Domain.ModuleCommandID.VerzendenSbrManager, sbrReport.AanleverId, sbrReport.DatumEersteActie.DatumTijd);
            }
        }

        /// <summary>
        /// Audit duty requires a registered accountant, and audit duty or approval by licence
        /// holder or client requires a deadline of today or later.
        /// </summary>
        private bool CanVerwerkSbrReport(SbrReportInfo sbrReport)
        {
            if (sbrReport == null)
            {
                return false;
            }

            // Passing false makes a missing accountant block processing after the explanation is
            // shown.
            if (sbrReport.IsControleplichtig && !CheckAccountantGeregistreerd(sbrReport.Bedrijf.KvKnummer, sbrReport.BerichtSoort, false))
            {
                return false;
            }
            // Because || stops at the first true operand, approval settings are fetched only for
            // reports without audit duty; with audit duty a deadline is always required.
            if (sbrReport.IsControleplichtig || !CheckFiatIntermediarKlant(sbrReport.Bedrijf.KvKnummer, sbrReport.BerichtSoort))
            {
                // A missing or past deadline shows the explanation, reveals the deadline input and
                // stops, so the user enters a date and runs processing again.
                if (this.DeadlineFiattering == null || this.DeadlineFiattering < DateTime.Today)
                {
                    string message = "Voor de rapportage die u wilt verwerken tot SBR aanlevering is sprake van fiattering door licentiehouder en/of klant en is derhalve een deadline vereist."
                        + Environment.NewLine
                        + Environment.NewLine
                        + "De deadline betreft de uiterlijke datum waarop de SBR aanlevering ";

                    message += sbrReport.IsControleplichtig 
                        ? "aangeboden dient te worden aan de accountant."
                        : "verzonden dient te worden naar de uitvragende partij.";

                    message = message + Environment.NewLine + Environment.NewLine + "Voer een geldige deadline in en kies daarna nogmaals op verwerken.";
                    BRANODEX.CompositeControls.Show.Dialog.Information(message, this);

                    IsDeadlineFiatteringVisible = true;
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Selects the report with the given ID and brings its tab to the front; returns false
        /// without a list or without a match.
        /// </summary>
        private bool TrySetCurrentSbrReport(int sbrReportID)
        {
            if (this.SbrReports == null)
            {
                return false;
            }

            SbrReportInfo matchedReport = this.SbrReports.Where(s => s.ID == sbrReportID).FirstOrDefault();

            if (matchedReport == null)
            {
                return false;
            }

            this.CurrentSbrReport = matchedReport;
            this.IsTabInBewerkingSelected = true;
            return true;
        }

        #endregion Algemeen

        #region Calls to SbrReportClient code

        /// <summary>
        /// Creates the shared service client and fetches all supported entrypoints; on failure it
        /// shows the error and closes the window.
        /// </summary>
        private void GetSupportedSbrEntrypoints()
        {
            this.IsBusy = true;
            List<SupportedSbrEntrypoint> sbrEntrypoints = null;
            try
            {
                // Uses the credentials set by AanmeldenSbrGebruiker, so sign-in has to run first.
                this.SbrClient = new CallSbrService(this.Licentienummer, this.Email, this.Wachtwoord, this.SbrReportServiceLocation);
                sbrEntrypoints = this.SbrClient.GetSbrSupportedEntrypoints(false);
            }
            catch (System.ServiceModel.EndpointNotFoundException ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information("Er kon geen verbinding gemaakt worden met de BRANODEX-SbrRapportservice. Werkt uw internet verbinding?" + System.Environment.NewLine + ex.Message, this);
            }
            catch (Exception ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information("Kon geen gegevens ophalen. Heeft u verbinding met het internet?" + System.Environment.NewLine + System.Environment.NewLine + ex.Message, this);
            }

            // On failure the window is closed, which ends the process through the Closing handler,
            // and SupportedSbrEntrypoints becomes null, which the constructor checks.
            this.IsBusy = false;
            if (sbrEntrypoints == null)
            {
                Close();
            }

            this.SupportedSbrEntrypoints = sbrEntrypoints;
        }

        /// <summary>
        /// Fetches the element definitions for a definition file; only AcceptSbrException is
        /// caught, and its message is shown with the file name while null is returned.
        /// </summary>
        private List<BRANODEX.SBR.PmSbrElement> GetSbrElements(string pmSbrDefinitionFile)
        {
            this.IsBusy = true;
            List<BRANODEX.SBR.PmSbrElement> sbrElements = null;
            try
            {
                sbrElements = this.SbrClient.GetSbrElements(pmSbrDefinitionFile);
            }
            catch (AcceptSbrException ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message + System.Environment.NewLine + pmSbrDefinitionFile, this);
            }
            this.IsBusy = false;

            return sbrElements;
        }

        /// <summary>
        /// Reloads the open reports for the relation's KvK number; without a relation, client or
        /// KvK number the list is cleared and no call is made.
        /// </summary>
        private void GetSbrReports()
        {
            string kvkNummer = this.CurrentRelatie == null || this.CurrentRelatie.Klant == null ? null : this.CurrentRelatie.Klant.KvkNummer;
            if (string.IsNullOrEmpty(kvkNummer))
            {
                this.SbrReports = null;
                return;
            }

            this.IsBusy = true;
            List<SbrReportInfo> reports = null;
            try
            {
                reports = this.SbrClient.GetOpenSbrReports(false, kvkNummer);
            }
            catch (Exception ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message, this);
            }
            // After a failed call the list becomes null rather than keeping the previous reports.
            this.SbrReports = reports;
            this.IsBusy = false;
        }

        /// <summary>
        /// Creates the report on the service and returns the URL to open it, or null when the call
        /// failed or returned no URL.
        /// </summary>
        private string GetUrlForCreateSbrReport(string adt, string entrypoint, string kvkNummer, int pmKlantNummer, int pmPersoneelEigenId, string berichtsoort
            , XBRLParameters xbrlParameters, bool forceNewSbrReport, out int? sbrReportId)
        {
            this.IsBusy = true;
            SbrClientResponseCreateOpenSbrReport openSbrReport = null;
            // Set to null first so that every failure path leaves no report ID.
            sbrReportId = null;
            try
            {
                openSbrReport = this.SbrClient.CreateSbrReport(adt, entrypoint, kvkNummer, pmKlantNummer, pmPersoneelEigenId, berichtsoort,
                                                            xbrlParameters, forceNewSbrReport);
            }
            catch (AcceptSbrException ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message, this);
            }
            this.IsBusy = false;

            if (openSbrReport == null || openSbrReport.Url == null)
            {
                return null;
            }
            sbrReportId = openSbrReport.PmSbrReportId;
            return openSbrReport.Url;
        }

        /// <summary>
        /// Asks the service whether a matching report exists and, depending on the returned status,
        /// opens the existing one, refuses, or registers the client after asking. Returns true only
        /// when generation may go on.
        /// </summary>
        private bool CanCreateSbrReport(string entrypoint, string kvkNummer, int pmKlantNummer, int pmPersoneelEigenId, string berichtsoort,
            XBRLParameters xbrlParameters)
        {
            string message = null;
            bool doRegisterSbrClient = false;
            bool doUpdateSbrClient = false;

            this.IsBusy = true;
            SbrClientResponseCreateOpenSbrReport openSbrReport = null;
            try
            {
                openSbrReport = this.SbrClient.CheckSbrReportExists(entrypoint, kvkNummer, pmKlantNummer, pmPersoneelEigenId, berichtsoort,
                                                            xbrlParameters);
            }
            catch (AcceptSbrException ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message, this);
            }
            this.IsBusy = false;

            if (openSbrReport == null)
            {
                return false;
            }
            // Example flows: NoClientInSbrManager, after a confirmation, creates the client and
            // then registers it; ClientRegisteredInSbrManager registers and then updates client
            // data; CreateNew only updates client data.
            switch (openSbrReport.SbrReportStatus)
            {
                // In bewerking
                case PmSbrReportStatus.Concept:
                    // The existing report is opened instead of creating a second one.
                    message = "Van de rapportage die u wilt genereren ({0}) is reeds eenzelfde rapportage in bewerking. Op het tabblad 'In bewerking' ziet u alle rapportages van deze relatie.\r\n\r\nEr wordt getracht de betreffende rapportage te openen.";
                    message = string.Format(message, this.SbrReportParameters.SbrEntrypoint.FriendlyName);
                    BRANODEX.CompositeControls.Show.Dialog.Information(message, this);
                    string url = openSbrReport.Url;
                    if (!string.IsNullOrWhiteSpace(url))
                    {
                        System.Diagnostics.Process.Start(url);
                    }
                    // Selects the existing report when it is in the loaded list, so the user lands
                    // on it.
                    this.TrySetCurrentSbrReport(openSbrReport.PmSbrReportId);
                    return false;

                // In behandeling
                case PmSbrReportStatus.ProcessStartedWithKvK:
                case PmSbrReportStatus.ProcessStartedWithIntermediair:
                case PmSbrReportStatus.ProcessStartedControleplichtig:
                    message = "Van de rapportage die u wilt genereren ({0}) is reeds eenzelfde rapportage in behandeling in het SBR proces. Via de SBR Manager kunt u de status van deze rapportage volgen.\r\n\r\nEen nieuwe rapportage kan vooralsnog niet worden aangemaakt.";
                    message = string.Format(message, this.SbrReportParameters.SbrEntrypoint.FriendlyName);
                    BRANODEX.CompositeControls.Show.Dialog.Information(message, this);
                    return false;

                // Nog niet geconcludeerd
                case PmSbrReportStatus.NoClientInSbrManager:
                case PmSbrReportStatus.ClientRegisteredInSbrManager:
                case PmSbrReportStatus.KlantRegisteredWithOtherIntermediair:
                    // Placeholder {0} is the relation name, {1} its client number and {2} the
                    // message type; the warning appended below uses the same placeholders, so the
                    // single Format call fills both texts.
                    message = "Bij Voorbeeldleverancier staat nog niet geregistreerd dat u voor {0} ({1}) de {2} verzorgt.\r\n\r\nDoor deze registratie verklaart u tevens in het bezit te zijn van een machtiging van uw klant om deze stukken aan te mogen leveren bij de uitvragende partij.";
                    if (openSbrReport.SbrReportStatus == PmSbrReportStatus.KlantRegisteredWithOtherIntermediair)
                    {
                        message += Environment.NewLine + Environment.NewLine + "Let op: op dit moment staat bij ons geregistreerd dat de {2} van {0} ({1}) door een andere licentiehouder wordt verzorgd.";
                    }
                    message += Environment.NewLine + Environment.NewLine + "Wilt u verder gaan met registreren?";
                    message = string.Format(message, this.CurrentRelatie.Naam, this.CurrentRelatie.Klant.Klantnummer, berichtsoort);
                    var result = BRANODEX.CompositeControls.Show.Dialog.Question(message, this);
                    if (result != System.Windows.MessageBoxResult.OK)
                    {
                        message = "De registratie voor het verzorgen van de {2} van {0} ({1}), is geannuleerd.\r\n\r\nDe procedure wordt afgebroken.";
                        message = string.Format(message, this.CurrentRelatie.Naam, this.CurrentRelatie.Klant.Klantnummer, berichtsoort);
                        BRANODEX.CompositeControls.Show.Dialog.Error(message, this);
                        return false;
                    }
                    // Only a client unknown to the service is created first, with isAanmakenKlant
                    // true, before the registration below.
                    if (openSbrReport.SbrReportStatus == PmSbrReportStatus.NoClientInSbrManager)
                    {
                        doUpdateSbrClient = true;
                    }
                    doRegisterSbrClient = true;
                    break;

                // In orde
                case PmSbrReportStatus.ClientWithIntermediairForSoort:
                case PmSbrReportStatus.IntermediairClientForSoort:
                case PmSbrReportStatus.NieuweVersie:
                case PmSbrReportStatus.CreateNew:
                default:
                    break;
            }

            // Indien stap nog niet wordt gedaan bij BRANODEX doorlopen
            if (doUpdateSbrClient && !this.AddOrUpdateSbrClient(true))
            {
                return false;
            }

            // A failed registration stops generation; the user has seen the service message if one
            // was thrown.
            if (doRegisterSbrClient && !this.RegisterSbrClient(kvkNummer, berichtsoort))
            {
                return false;
            }

            // When no creation was needed, the client data is still refreshed, and its result does
            // not affect the outcome.
            if (!doUpdateSbrClient)
            {
                this.AddOrUpdateSbrClient(false);
            }

            return true;
        }

        /// <summary>
        /// True only when the service answers EmailAddressAssignedToAccountant; a caught exception
        /// leaves the zero value and the message is shown.
        /// </summary>
        private bool CheckAccountantExists(string kvkNummer, string berichtSoort)
        {
            this.IsBusy = true;
            ResponseCheckIfAccountantIsAssigned response = 0;
            try
            {
                response = this.SbrClient.CheckIfAccountantIsAssigned(berichtSoort, kvkNummer);
            }
            catch (AcceptSbrException ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message, this);
            }
            this.IsBusy = false;

            if (response != ResponseCheckIfAccountantIsAssigned.EmailAddressAssignedToAccountant)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Sends client and address data; with isAanmakenKlant false the result is always true, and
        /// when creating, only an Error response returns false.
        /// </summary>
        private bool AddOrUpdateSbrClient(bool isAanmakenKlant)
        {
            this.IsBusy = true;
            ServiceKlant serviceKlant = this.GetRelatieServiceKlant(this.CurrentRelatie);
            ServiceAdres serviceAdres = this.GetRelatieServiceAdres(this.CurrentRelatie);
            ResponseUpdateSbrClient response = 0;
            try
            {
                response = this.SbrClient.UpdateSbrClient(SbrReportParameters.KvkNummer, serviceKlant, serviceAdres, isAanmakenKlant);
            }
            catch (AcceptSbrException ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message, this);
            }
            this.IsBusy = false;

            if (isAanmakenKlant && response == ResponseUpdateSbrClient.Error)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Registers this licence holder as the intermediary for the client and message type;
        /// success also counts when the agreement was registered before.
        /// </summary>
        private bool RegisterSbrClient(string kvkNummer, string berichtSoort)
        {
            this.IsBusy = true;
            ResponseRegisterClientWithIntermediair response = 0;
            try
            {
                response = this.SbrClient.RegisterClientWithIntermediair(kvkNummer, berichtSoort, this.CurrentRelatie.ID, true);
            }
            catch (AcceptSbrException ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message, this);
            }
            this.IsBusy = false;

            // Any response other than these two, including the zero value left by a caught
            // exception, counts as failure.
            if (response != ResponseRegisterClientWithIntermediair.RegisterAgreementEventReceived
                && response != ResponseRegisterClientWithIntermediair.AgreementEventAlreadyRegistered)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Asks for the edit URL of an existing report for the current person; a failed call or
        /// missing URL gives null.
        /// </summary>
        private string GetUrlForEditSbrReport(int sbrReportId)
        {
            this.IsBusy = true;
            SbrClientResponseCreateOpenSbrReport openSbrReport = null;
            try
            {
                openSbrReport = this.SbrClient.EditSbrReport(sbrReportId, App.PersoonID.Value);
            }
            catch (AcceptSbrException ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message, this);
            }
            this.IsBusy = false;

            if (openSbrReport == null || openSbrReport.Url == null)
            {
                return null;
            }
            return openSbrReport.Url;
        }

        /// <summary>
        /// Cancels the report on the service with a fixed reason text; true only for a Success
        /// response.
        /// </summary>
        private bool CancelSbrReport(int sbrReportId)
        {
            this.IsBusy = true;
            ResponseCancelSbrReport response = 0;
            try
            {
                response = this.SbrClient.CancelSbrReport(sbrReportId, App.PersoonID.Value, "Verwijderd door gebruiker vanuit BRANODEX-Record", true);
            }
            catch (AcceptSbrException ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message, this);
            }
            this.IsBusy = false;

            if (response != ResponseCancelSbrReport.Success)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Submits the report with the optional deadline; only the four listed statuses count as
        /// failure, and every other value returns true.
        /// </summary>
        private bool SubmitSbrReport(int sbrReportId, DateTime? deadline)
        {
            this.IsBusy = true;
            SbrReportSubmitStatus response = 0;
            try
            {
                response = this.SbrClient.SubmitSbrReport(sbrReportId, App.PersoonID.Value, deadline);
            }
            catch (AcceptSbrException ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message, this);
            }
            this.IsBusy = false;

            switch (response)
            {
                case SbrReportSubmitStatus.Error:
                case SbrReportSubmitStatus.NotAcceptable:
                case SbrReportSubmitStatus.NotAcceptableBecauseIntermediairFood:
                case SbrReportSubmitStatus.NotAcceptableForSoort:
                    return false;
                default:
                    return true;
            }
        }

        /// <summary>
        /// True means no approval step applies: the service's approval settings for a new delivery
        /// require neither intermediary nor company approval.
        /// </summary>
        private bool CheckFiatIntermediarKlant(string kvkNummer, string berichtSoort)
        {
            BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort beschikbareBerichtSoort;
            // A message type name that is not a member of BerichtSoort is treated as AangifteOB,
            // which makes the method return false.
            if (!Enum.TryParse(berichtSoort, out beschikbareBerichtSoort))
            {
                beschikbareBerichtSoort = BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort.AangifteOB;
            }

            if (beschikbareBerichtSoort == BRANODEX.SBR.Manager.Domain.SBRServices.BerichtSoort.AangifteOB)
            {
                return false;
            }

            // Authenticates with the credentials from sign-in; the same licence number is also
            // passed as the intermediary.
            Authenticate authenticate = new Authenticate() { Licentie = Licentienummer, EMail = Email, Password = Wachtwoord };

            this.IsBusy = true;
            FiatEigenschappen fiatEigenschappen = null;

            try
            {
                fiatEigenschappen = CommonService.Current.SBR.GetFiatInstellingenNieuweAanlevering(authenticate, kvkNummer, Licentienummer, beschikbareBerichtSoort);
            }
            catch (AcceptSbrException ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message, this);
            }
            this.IsBusy = false;

            if (fiatEigenschappen == null)
            {
                return false;
            }

            // Either approval setting means approval is needed, so false is returned and the
            // caller requires a deadline.
            if (fiatEigenschappen.FiatteringIntermediair || fiatEigenschappen.FiatteringBedrijf)
            {
                return false;
            }
            return true;
        }

        #endregion Calls to SbrReportClient code

        #region Other Modules interact
        /// <summary>
        /// Starts another module for the current relation, optionally with a delivery ID and a day
        /// offset as extra arguments; an unknown module does nothing.
        /// </summary>
        private void StartModule(BRANODEX.Domain.ModuleCommandID moduleCommandID, int? identAanlevering = null, DateTime? datumAanlevering = null)
        {
            ModuleCommand command = ModuleService.Current.GetModuleCommand(moduleCommandID);
            if (command == null)
            {
                return;
            }
            List<CommandArgument> commandArguments = new List<CommandArgument>();
            if (identAanlevering != null)
            {
                CommandArgument commandArgument = new CommandArgument() { ID = "-i", Value = identAanlevering.ToString() };
                commandArguments.Add(commandArgument);
            }
            // The offset is added only for dates more than a month before today: a first action 45
            // days ago passes "-d" with 45, while one 20 days ago adds no offset.
            if (datumAanlevering != null && datumAanlevering < DateTime.Today.AddMonths(-1))
            {
                int afwijkingInDagen = (DateTime.Today.Date - datumAanlevering.Value.Date).Days;
                CommandArgument commandArgument = new CommandArgument() { ID = "-d", Value = afwijkingInDagen.ToString() };
                commandArguments.Add(commandArgument);
            }
            // Extra arguments replace the command's additional arguments only when there is at
            // least one.
            if (commandArguments.Count() > 0)
            {
                command.AdditionalCommandArguments = commandArguments;
            }
            try
            {
                command.Start(CurrentRelatie);
            }
            catch (ServiceException ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message, this);
            }
        }

        /// <summary>
        /// Can-execute check for module commands: copies the module's information and warning onto
        /// the bound command, then lets the module decide for the current relation.
        /// </summary>
        private bool CanStartModule(RelayCommand command, BRANODEX.Domain.ModuleCommandID moduleCommandID)
        {
            ModuleCommand moduleCommand = ModuleService.Current.GetModuleCommand(moduleCommandID);
            if (moduleCommand == null)
            {
                return false;
            }

            command.Information = moduleCommand.Information;
            command.HasWarning = moduleCommand.HasWarning;

            // A missing module command returns false above, so its button stays disabled.
            return moduleCommand.CanStart(CurrentRelatie);
        }
        #endregion Other Modules interact

        #region Helps

        /// <summary>
        /// Row shape for the raw year and period query and element type of
        /// AlleTordeLixJarenEnPeriodes; the query's column aliases must match these property names.
        /// </summary>
        public class TordeLixJaarEnPeriode
        {
            public int Jaar { get; set; }
            public int Periode { get; set; }
        }

        /// <summary>
        /// Slot a picked relation goes to; command parameters from the XAML are parsed into these
        /// names, and Standaard is the main relation, which is never cleared.
        /// </summary>
        private enum JaarrekeningRelatieType
        {
            Standaard = 0,
            Enkelvoudig = 1,
            Daeb = 2,
            NietDaeb = 3,
            Verbindingen = 4,
        }

        #endregion Helps

        #endregion private methods
    }
}
