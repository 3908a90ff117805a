using BusinessLogic;
using BRANODEX;
using BRANODEX.Services;
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;
using System.Threading;
using System.ComponentModel;

namespace UserInterface.ViewModels
{
    public class PortaalViewModel : WindowViewModel
    {
        // De viewmodels van de verschillende tabpagina's.
        private BerichtenViewModel berichtenInViewModel;
        public BerichtenViewModel BerichtenInViewModel
        {
            get { return this.berichtenInViewModel; }
            set
            {
                this.berichtenInViewModel = value;
                RaisePropertyChanged("BerichtenInViewModel");
            }
        }

        private BerichtenViewModel berichtenUitViewModel;
        public BerichtenViewModel BerichtenUitViewModel
        {
            get { return this.berichtenUitViewModel; }
            set
            {
                this.berichtenUitViewModel = value;
                RaisePropertyChanged("BerichtenUitViewModel");
            }
        }

        private PostInViewModel postInViewModel;
        public PostInViewModel PostInViewModel
        {
            get { return this.postInViewModel; }
            set
            {
                this.postInViewModel = value;
                RaisePropertyChanged("PostInViewModel");
            }
        }

        private PostUitViewModel postUitViewModel;
        public PostUitViewModel PostUitViewModel
        {
            get { return this.postUitViewModel; }
            set
            {
                this.postUitViewModel = value;
                RaisePropertyChanged("PostUitViewModel");
            }
        }

        private GrafiekenViewModel grafiekenViewModel;
        public GrafiekenViewModel GrafiekenViewModel
        {
            get { return this.grafiekenViewModel; }
            set
            {
                this.grafiekenViewModel = value;
                RaisePropertyChanged("GrafiekenViewModel");
            }
        }

        // De voortgangsgegevens van deze gebruiker.
        private Voortgang _voortgang;
        public Voortgang Voortgang
        {
            get { return _voortgang; }
            set
            {
                _voortgang = value;
                RaisePropertyChanged("Voortgang");
            }
        }

        // Het aantal openstaande (ongelezen) post in.
        private int aantalOpenstaandePostIn;
        public int AantalOpenstaandePostIn
        {
            get { return this.aantalOpenstaandePostIn; }
            set
            {
                this.aantalOpenstaandePostIn = value;
                RaisePropertyChanged("AantalOpenstaandePostIn");
            }
        }

        // Het aantal openstaande (ongelezen) post uit.
        private int aantalOpenstaandePostUit;
        public int AantalOpenstaandePostUit
        {
            get { return this.aantalOpenstaandePostUit; }
            set
            {
                this.aantalOpenstaandePostUit = value;
                RaisePropertyChanged("AantalOpenstaandePostUit");
            }
        }

        // Geeft aan of het popup venster met de aantekeningen details (niet) getoond moet worden.
        private Boolean isAantekeningenDetailsOpen;
        public Boolean IsAantekeningenDetailsOpen
        {
            get { return this.isAantekeningenDetailsOpen; }
            set
            {
                this.isAantekeningenDetailsOpen = value;
                RaisePropertyChanged("IsAantekeningenDetailsOpen");
            }
        }

        // De details van de openstaande aantekeningen.
        private List<OpenstaandeAantekeningenView> openstaandeAantekeningenDetails;
        public List<OpenstaandeAantekeningenView> OpenstaandeAantekeningenDetails
        {
            get { return this.openstaandeAantekeningenDetails; }
            set
            {
                this.openstaandeAantekeningenDetails = value;
                RaisePropertyChanged("OpenstaandeAantekeningenDetails");
            }
        }

        // Het aantal openstaande (niet bij iedereen geËchte) aantekeningen (uit alle relaties).
        public Int32 AantalOpenstaandeAantekeningen
        {
            get
            {
                // Return standaard: 0.
                if (this.OpenstaandeAantekeningenDetails == null)
                {
                    return 0;
                }

                // This is the sum of the Aantal field over all relations, not the number of
                // relations with open notes. Null details count as 0, so the details command is
                // disabled until the first load.
                return this.OpenstaandeAantekeningenDetails.Sum(a => a.Aantal);
            }
        }

        // Het aantal klanten.
        private Int32 aantalKlanten;
        public Int32 AantalKlanten
        {
            get { return this.aantalKlanten; }
            set
            {
                this.aantalKlanten = value;
                RaisePropertyChanged("AantalKlanten");
            }
        }

        // Het aantal contactpersonen.
        private Int32 aantalContactpersonen;
        public Int32 AantalContactpersonen
        {
            get { return this.aantalContactpersonen; }
            set
            {
                this.aantalContactpersonen = value;
                RaisePropertyChanged("AantalContactpersonen");
            }
        }

        // Het aantal personeelsleden.
        private Int32 aantalPersoneelsleden;
        public Int32 AantalPersoneelsleden
        {
            get { return this.aantalPersoneelsleden; }
            set
            {
                this.aantalPersoneelsleden = value;
                RaisePropertyChanged("AantalPersoneelsleden");
            }
        }

        // Het te registreren aantal uren op dit moment (in de huidige maand).
        private Decimal teRegistrerenUren;
        public Decimal TeRegistrerenUren
        {
            get { return this.teRegistrerenUren; }
            set
            {
                this.teRegistrerenUren = value;
                RaisePropertyChanged("TeRegistrerenUren");
            }
        }

        // De toelichting over de personen die deze komende maand jarig zijn.
        private String jarigenToelichting;
        public String JarigenToelichting
        {
            get { return this.jarigenToelichting; }
            set
            {
                this.jarigenToelichting = value;
                RaisePropertyChanged("JarigenToelichting");
            }
        }

        // De personen die deze komende maand jarig zijn.
        private List<Persoon> jarigePersonen;
        public List<Persoon> JarigePersonen
        {
            get { return this.jarigePersonen; }
            set
            {
                this.jarigePersonen = value;
                RaisePropertyChanged("JarigePersonen");
            }
        }

        // De personeelsleden die deze komende maand jarig zijn.
        private List<Personeelslid> jarigePersoneelsleden;
        public List<Personeelslid> JarigePersoneelsleden
        {
            get { return this.jarigePersoneelsleden; }
            set
            {
                this.jarigePersoneelsleden = value;
                RaisePropertyChanged("JarigePersoneelsleden");
            }
        }

        // De verlofplanning van de personeelsleden.
        private List<PersoneelDagVerlof> verlofplanning;
        public List<PersoneelDagVerlof> Verlofplanning
        {
            get { return this.verlofplanning; }
            set
            {
                this.verlofplanning = value;
                RaisePropertyChanged("Verlofplanning");
            }
        }

        // De werkcodes die gebruikt kunnen worden.
        private List<Werkcode> werkcodes;
        public List<Werkcode> Werkcodes
        {
            get { return this.werkcodes; }
            set
            {
                this.werkcodes = value;
                RaisePropertyChanged("Werkcodes");
            }
        }

        // De titel van het verlof panel (deze kan meerdere maanden omvatten).
        private String verlofTitle;
        public String VerlofTitle
        {
            get { return this.verlofTitle; }
            set
            {
                this.verlofTitle = value;
                RaisePropertyChanged("VerlofTitle");
            }
        }

        // De toelichting op het verlof panel.
        private String verlofToelichting;
        public String VerlofToelichting
        {
            get { return this.verlofToelichting; }
            set
            {
                this.verlofToelichting = value;
                RaisePropertyChanged("VerlofToelichting");
            }
        }

        // De startdatum van de te tonenverlofperiode (in de verlofplanning).
        private DateTime verlofStartdatum;

        #region Commands

        // Het command voor het naar de vorige maand gaan in de verlofplanning.
        public ICommand VerlofVorigeMaandCommand
        {
            get;
            private set;
        }

        // Het command voor het naar de volgende maand gaan in de verlofplanning.
        public ICommand VerlofVolgendeMaandCommand
        {
            get;
            private set;
        }

        // Het command voor het navigeren naar het scherm voor het tonen van een overzicht van de facturen.
        public ICommand NavigateFacturenCommand
        {
            get;
            private set;
        }

        // Het command voor het navigeren naar het scherm voor het onderhouden van de mailcodes.
        public ICommand NavigateMailcodesCommand
        {
            get;
            private set;
        }

        // Het command voor het navigeren naar het scherm voor het onderhouden van de overheidsinstanties.
        public ICommand NavigateOverheidsinstantiesBeheerCommand
        {
            get;
            private set;
        }

        // Het command voor het tonen van de aantekeningen details.
        public ICommand AantekeningenDetailsCommand
        {
            get;
            private set;
        }

        // Het command voor het selecteren van een relatie (in de aantekeningen details).
        public ICommand SelectAantekeningenRelatieCommand
        {
            get;
            private set;
        }

        #endregion

        // De mogelijkheid om op de achtergrond gegevens op te vragen in een andere databasecontext.
        private BackgroundWorker worker = new BackgroundWorker();

        /// <summary>
        /// Only the start-up path fills the unread messages and opens the message center. A portal
        /// opened later skips both.
        /// </summary>
        public PortaalViewModel(bool calledFromStartUp = false)
        {
            this.WindowTitle = "BRANODEX-Record";
            this.WindowSubTitle = DateTime.Now.ToString("D");

            // The portal is not tied to one relation and is read-only, so LoadReadOnlyData is the
            // load path used for it.
            base.IsRelatieSpecifiek = false;
            base.IsReadOnly = true;
            base.isPortaal = true;
            CurrentCulture = Thread.CurrentThread.CurrentCulture;

            // De berichten viewmodels moeten hier worden aangemaakt ivm het tonen van de eerste pagina (zo langzaam worden laden).
            this.BerichtenInViewModel = new BerichtenViewModel(this)
                                          {
                                              IsVoorEnabled = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Berichten), 
                                              Voor = ApplicationState.Current.Gebruiker
                                          };

            this.BerichtenUitViewModel = new BerichtenViewModel(this)
                                          {
                                              IsVanEnabled = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Berichten), 
                                              Van = ApplicationState.Current.Gebruiker
                                          };

            this.PostInViewModel = new PostInViewModel(this)
                                              {
                                                  IsVoorEnabled = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Post), 
                                                  Voor = ApplicationState.Current.Gebruiker
                                              };

            this.PostUitViewModel = new PostUitViewModel(this)
                                              {
                                                  IsVanEnabled = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Post),
                                                  Van = ApplicationState.Current.Gebruiker
                                              };

            this.GrafiekenViewModel = new GrafiekenViewModel(this);

            // Het opvragen van de voortgang mag in een nieuwe database-context.
            this.worker.DoWork += (s, args) =>
            {
                VoortgangService voortgangService = new VoortgangService();

                // GetVoortgang is called with 8 as its argument.
                args.Result = voortgangService.GetVoortgang(8);
            };

            // This handler runs on the thread that called RunWorkerAsync, which is the UI thread
            // when started from LoadReadOnlyData, so properties can be set directly.
            this.worker.RunWorkerCompleted += (sender, eventArgs) =>
            {
                // On an error this handler returns early. Werkcodes are then not loaded and no
                // change listeners are attached. Reading eventArgs.Result here would rethrow the
                // error.
                if (eventArgs.Error != null)
                {
                    // Geen foutmelding tonen aan de gebruiker (kan incidenteel voorkomen en is maar een extra informatie).
                    return;
                }

                Voortgang voortgang = eventArgs.Result as Voortgang;
                // A null or non-Voortgang result keeps the previous Voortgang, so a reload never
                // clears shown progress.
                if (voortgang != null)
                {
                    this.Voortgang = voortgang;
                }

                // Werkcodes are loaded with a new service after each successful run, on the UI
                // thread.
                VoortgangService voortgangService = new VoortgangService();
                this.Werkcodes = voortgangService.GetWerkcodes();

                // Each progress item gets a listener so a changed work code reloads its figures.
                // Every completed run attaches listeners again to the items present at that time.
                if (this.Voortgang != null)
                {
                    this.Voortgang.ForEach(w => this.ListenForEvents(w));
                }
            };

            if (calledFromStartUp)
            {
                this.InitializeUnreadMessages();
                // ToggleMessageCenter runs after InitializeUnreadMessages, so the center opens
                // with the unread messages already loaded.
                base.ToggleMessageCenter(calledFromStartUp);
            }
        }

        protected override void CreateCommands()
        {
            // Command: Ga naar de vorige maand.
            this.VerlofVorigeMaandCommand = new RelayCommand((object param) =>
            {
                // Steps back one month from the currently shown month.
                LoadVerlofplanning( -1);
            });

            // Command: Ga naar de volgende maand.
            this.VerlofVolgendeMaandCommand = new RelayCommand((object param) =>
            {
                // Steps forward one month from the currently shown month.
                LoadVerlofplanning(1);
            });

            // Command: Het navigeren naar het scherm voor het tonen van een overzicht van de facturen.
            this.NavigateFacturenCommand = new RelayCommand((object param) =>
            {
                base.Navigate(typeof(FactuuroverzichtViewModel));
            },
            (object param) =>
            {
                // Alleen voor gebruikers met het recht om factuurgegevens te beheren.
                return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Facturen);
            });

            // Command: Het navigeren naar het scherm voor het onderhouden van de mailcodes.
            this.NavigateMailcodesCommand = new RelayCommand((object param) =>
            {
                base.Navigate(typeof(MailcodesViewModel));
            },
            (object param) =>
            {
                // Alleen voor gebruikers met het recht om mailcodegegevens te beheren.
                return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Mailcodes);
            });

            // Command: Het navigeren naar het scherm voor het onderhouden van de overheidsinstanties.
            this.NavigateOverheidsinstantiesBeheerCommand = new RelayCommand((object param) =>
            {
                base.Navigate(typeof(KvksBeheerViewModel));
            },
            (object param) =>
            {
                // This screen is guarded by mutation rights on Contactpersonen, not by a right of
                // its own.
                return AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.Contactpersonen);
            });

            // Command: Het tonen van de aantekeningen details.
            this.AantekeningenDetailsCommand = new RelayCommand((object param) =>
            {
                // Laat het tonen van de aantekeningen details popup venster toe.
                this.IsAantekeningenDetailsOpen = true;
            },
            (object param) =>
            {
                // Alleen mogelijk als er openstaande aantekeningen zijn.
                return (this.AantalOpenstaandeAantekeningen > 0);
            });

            // Command: Het selecteren van een relatie (in de aantekeningen details).
            this.SelectAantekeningenRelatieCommand = new RelayCommand((object param) =>
            {
                // A parameter that is not an OpenstaandeAantekeningenView becomes null, and
                // SelectRelatie then does nothing.
                this.SelectRelatie(param as OpenstaandeAantekeningenView);
            });
        }

        /// <summary>
        /// Laad de gegevens voor het weergeven van het portaalscherm.
        /// </summary>
        protected override void LoadReadOnlyData()
        {
            // De eigen post wordt geladen in de viewmodel(s) van het deze tab.
            this.PostInViewModel.LoadData();
            // Incoming and outgoing post are loaded before the counts further down, all through
            // this.DbContext.
            this.PostUitViewModel.LoadData();

            // De grafieken worden geladen in de viewmodel(s) van het deze tab.
            this.GrafiekenViewModel.LoadData();

            // Verjaardagen laden.
            DateTime vandaag = DateTime.Today;
            // The range starts two days back, so birthdays of the last two days are still listed.
            DateTime vanafDatum = vandaag.AddDays(-2);
            // This is the last day of next month. Example: today 17 March, plus 2 months gives 17
            // May, minus 17 days gives 30 April. Birthdays from 15 March to 30 April are shown.
            DateTime totenmet = vandaag.AddMonths(2).AddDays(-vandaag.Day);
            this.JarigenToelichting = String.Format("Verjaardagen tot en met {0}", totenmet.ToString("MMMM yyyy"));

            var personenService = new PersoonService(this.DbContext);
            this.JarigePersonen = personenService.GetJarigen(vanafDatum, totenmet);

            var personeelService = new PersoneelService(this.DbContext);
            this.JarigePersoneelsleden = personeelService.GetJarigen(vanafDatum, totenmet);

            // Verlofplanning laden.
            this.LoadVerlofplanning();

            // De voortgang opvragen in een nieuwe database-context.
            if (!worker.IsBusy)
            {
                worker.RunWorkerAsync();
            }

            // Het aantal openstaande posts opvragen.
            PostService postService = new PostService(this.DbContext);
            this.AantalOpenstaandePostIn = postService.GetAantalOpenstaandePostIn(ApplicationState.Current.Gebruiker);
            this.AantalOpenstaandePostUit = postService.GetAantalOpenstaandePostUit(ApplicationState.Current.Gebruiker);

            // De details van de openstaande aantekeningen.
            AantekeningService aantekeningService = new AantekeningService(this.DbContext);
            this.OpenstaandeAantekeningenDetails = aantekeningService.GetOpenstaandeAantekeningenDetails(ApplicationState.Current.Gebruiker);
            // AantalOpenstaandeAantekeningen is computed from OpenstaandeAantekeningenDetails and
            // has no setter of its own, so the details setter does not notify for it. This call
            // refreshes the bound count and lets AantekeningenDetailsCommand re-evaluate its
            // CanExecute. Without it the count shows 0 until something else raises the event.
            base.RaisePropertyChanged("AantalOpenstaandeAantekeningen");

            // Het aantal klanten, contactpersonen en personeelsleden opvragen.
            this.AantalKlanten = this.DbContext.Relaties.Count(r => r.Klant != null && !r.Klant.IsVervallen);
            this.AantalContactpersonen = this.DbContext.RelatieContactpersonen.Count(rc => !rc.IsVervallen);
            this.AantalPersoneelsleden = personeelService.GetAantalActievePersoneelsleden();

            // Het te registreren aantal uren opvragen.
            BusinessLogic.IUrenregistratieService urenService = BusinessLogic.UrenregistratieService.CreateService(this.DbContext);
            // The hours are calculated for today's date, so the figure depends on the day the
            // portal was loaded.
            this.TeRegistrerenUren = urenService.GetTeRegistrerenUren(ApplicationState.Current.Gebruiker, vandaag);
        }

        /// <summary>
        /// Laad de verlofplanning op (met de maand van nu).
        /// </summary>
        private void LoadVerlofplanning()
        {
            // The first load starts at today, not at the 1st, so the panel covers today to month
            // end.
            this.LoadVerlofplanning(DateTime.Today);
        }

        /// <summary>
        /// Laad de verlofplanning op.
        /// </summary>
        /// <param name="maandOffset">De offset (in maanden waarmee het tonen van de verlofplanning moet worden verschoven).</param>
        private void LoadVerlofplanning(Int32 maandOffset)
        {
            // Sta alleen het verschuiven met 1 maand toe (bij de drill-ups-in-maand).
            if (maandOffset != -1 && maandOffset != 1)
            {
                return;
            }

            // Bepaal de start- en einddatum ter bepaling van de Verlofplanning.
            DateTime verlofStartdatum = this.verlofStartdatum.AddDays(-this.verlofStartdatum.Day + 1).AddMonths(maandOffset);

            // Laad de verlofplanning op.
            this.LoadVerlofplanning(verlofStartdatum);
        }

        /// <summary>
        /// Laad de verlofplanning op.
        /// </summary>
        /// <param name="startdatum">De datum vanaf waar de verlofplanning getoond moet worden (tot en met het einde van die maand).</param>
        private void LoadVerlofplanning(DateTime startdatum)
        {
            // This field is the anchor for month navigation. It holds today's date on first load
            // and the 1st of a month after previous/next. Until the first load it is
            // DateTime.MinValue, so the offset overload must not run before LoadReadOnlyData.
            this.verlofStartdatum = startdatum;

            // Bepaal de start- en einddatum ter bepaling van de Verlofplanning.
            DateTime verlofStartdatum = this.verlofStartdatum.AddDays(-this.verlofStartdatum.Day + 1).AddMonths(1);
            DateTime verlofEinddatum = verlofStartdatum.AddDays(-1);

            // Stel de titel en toelichting van het panel met de verlofplanning in.
            this.VerlofTitle = String.Format("Verlof personeel {0}", this.verlofStartdatum.ToString("MMM yyyy"));
            // Day == 1 means a whole month is shown, because navigation always lands on the 1st.
            // Any other day means the first load, which covers today to month end. If today is the
            // 1st, the first load also gets the whole-month text.
            this.VerlofToelichting = this.verlofStartdatum.Day == 1 ? String.Format("Verlof in {0}", this.verlofStartdatum.ToString("MMMM yyyy")) : "Verlof vanaf vandaag t/m eind deze maand";

            PersoneelService personeelService = new PersoneelService(this.DbContext);
            // The end date is inclusive, the last day of the month that contains the start date.
            this.Verlofplanning = personeelService.GetVerlofplanning(this.verlofStartdatum, verlofEinddatum);
        }

        /// <summary>
        /// Selecteer de relatie en navigeer vanuit de aantekeningen details (= dus vanuit het portaalscherm) naar de relatiekaart van de relatie (als de relatie bestaat).
        /// </summary>
        /// <param name="openstaandeAantekeningenView">De openstaande aantekeningen van de te selecteren relatie.</param>
        private void SelectRelatie(OpenstaandeAantekeningenView openstaandeAantekeningenView)
        {
            // Sluit het popup venster met de openstaande aantekeningen.
            if (openstaandeAantekeningenView == null) { return; }
            // The popup is closed before the lookup, so it also closes when the relation no longer
            // exists.
            this.IsAantekeningenDetailsOpen = false;

            // Zoek de relatie op.
            Relatie relatie = this.DbContext.Relaties.SingleOrDefault(r => r.ID == openstaandeAantekeningenView.RelatieID);
            // A relation that is missing ends the action silently, without navigation or a
            // message.
            if (relatie == null) { return; }

            // Navigeer naar de relatiekaart van de relatie (met eventuele openstaande aantekeningen).
            NavigateRelatiekaart(relatie);
        }

        /// <summary>
        /// Listen to the changed event from the passed Werkcodevoortgang object so
        /// you can re-calculate when the user changes the Werkcode on the portal page.
        /// </summary>
        /// <param name="werkcodevoortgang">The object to listen to changes for</param>
        private void ListenForEvents(Werkcodevoortgang werkcodevoortgang)
        {
            if (werkcodevoortgang == null) { return; }

            // The handler fires for any property change. Work is only done for a change of
            // Werkcode while the portal is the current view.
            werkcodevoortgang.PropertyChanged += (sender, e) =>
            {
                //Op Portaal-pagina alleen werkcodevoortgang aanpassen.
                if (WindowService.Current.IsPortaalCurrentViewModel)
                {
                    werkcodevoortgang = sender as Werkcodevoortgang;
                    if (e.PropertyName == "Werkcode")
                    {
                        //Voortgang opnieuw ophalen als de werkcode is gewijzigd.
                        werkcodevoortgang.Clear();

                        var voortgangService = new VoortgangService();
                        voortgangService.GetVoortgang(this.Voortgang);
                    }
                }
            };
        }
    }
}
