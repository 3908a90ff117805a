/*
 * Serves as the home screen's view model for invoicing: it exposes navigation and tool commands,
 * and it works out whether invoicing may start. LoadData runs ControleerSysteemstatus, which fills
 * ErrorMessage, ActionItems and ActionsAuthorizationMessage. CanFactureren is derived from the
 * first two, and most commands use it as their CanExecute predicate, so one failed status check
 * disables nearly the whole menu. ActionItems point back at commands built in CreateCommands,
 * which lets the user fix each reported setup gap from the same screen. Creating or moving the
 * invoice dossier re-runs the status check afterwards, so the menu reflects the new state without
 * reopening the window.
 */
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Facturatie.Domain;
using BRANODEX.Services;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.Payments;
using Factuur = BRANODEX.Facturatie.Domain.Factuur;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
	public class HomeViewModel : WindowViewModel
	{
		#region Properties

		/// <summary>
		/// Shown by CreateFactuurdossier and MoveFactuurdossier when the current user is not an
		/// administrator; both methods return right after showing it.
		/// </summary>
		private const string AdminAccessMessage = "U bent niet gemachtigd om deze actie uit te voeren. \r\n\r\nDeze actie mag alleen uitgevoerd worden door het BRANODEX-Record admin account (gebruikersnaam admin).";

		/// <summary>
		/// Set once in the constructor from the first authorization that matches; -1 means no tab
		/// is selected.
		/// </summary>
		private int selectedTabIndex;
        public int SelectedTabIndex
        {
            get { return selectedTabIndex; }
            set { selectedTabIndex = value; RaisePropertyChanged("SelectedTabIndex"); }
        }
        
        #region Autorisatie properties

        /// <summary>
        /// Computed once by the field initializer when the view model is constructed. The property
        /// has no setter and raises no change notification, so a later change in authorization is
        /// not reflected until a new instance is made.
        /// </summary>
        private bool heeftFacturatieToegang = AuthorizationService.Current.HeeftToegang((AutorisatieObjectID)8001);
        public bool HeeftFacturatieToegang
        {
            get { return heeftFacturatieToegang; }
        }

        /// <summary>
        /// Also fixed at construction. It is used together with CanFactureren in the CanExecute of
        /// ExportFacturenModuleCommand.
        /// </summary>
        private bool heeftExportFacturenLicentie = LicentieService.Current.HeeftGeldigeLicentie(LicentieID.Facturatie_Export_Facturen);
        public bool HeeftExportFacturenLicentie
        {
            get { return heeftExportFacturenLicentie; }
        }

        #endregion

        #region Status properties
        
        private string _errorMessage;
        /// <summary>
        /// Indien de status aangeeft dat het factureren niet mogelijk is, dan bevat deze property de reden waarom.
        /// </summary>
        public string ErrorMessage
        {
            get { return _errorMessage; }
            // Besides its own name, the setter also notifies CanFactureren and
            // IsFactuurdossierMenuEnabled, because both are computed from this value and have no
            // backing field that could notify on its own.
            set
            {
                _errorMessage = value;
                RaisePropertyChanged("CanFactureren");
                RaisePropertyChanged("IsFactuurdossierMenuEnabled");
                RaisePropertyChanged("ErrorMessage");
            }
        }

        private List<ActionItem> actionItems;
        /// <summary>
        /// Indien de status aangeeft dat het factureren niet mogelijk is, dan bevat deze property de items die ondernomen moeten worden om te kunnen factureren.
        /// </summary>
        public List<ActionItem> ActionItems
        {
            get { return actionItems; }
            // Raises the same derived notifications as ErrorMessage, for the same reason.
            // Assigning an empty list counts as "no items" for CanFactureren.
            set
            {
                actionItems = value;
                RaisePropertyChanged("CanFactureren");
                RaisePropertyChanged("IsFactuurdossierMenuEnabled");
                RaisePropertyChanged("ActionItems");
            }
        }

        private string actionsAuthorizationMessage;
        /// <summary>
        /// Bevat een eventuele autorisatie melding die bij de action items moet worden getoond.
        /// </summary>
        public string ActionsAuthorizationMessage
        {
            get { return actionsAuthorizationMessage; }
            set
            {
                actionsAuthorizationMessage = value;
                RaisePropertyChanged("ActionsAuthorizationMessage");
            }
        }

        public bool CanFactureren
        {
            // Both conditions must hold. For example, ErrorMessage null with ActionItems holding
            // one BTW item gives false, and every command gated on this property is disabled. A
            // null or empty list with no message gives true.
            get { return string.IsNullOrEmpty(ErrorMessage) && (ActionItems == null || !ActionItems.Any()); }
        }

        public bool IsFactuurdossierMenuEnabled
        {
            // The move and check parts only need an existing dossier, so the menu stays enabled
            // whenever a dossier exists, even while CanFactureren is false. Only the create part
            // also needs CanFactureren.
            get { return CanCreateFactuurdossier() || CanMoveFactuurdossier() || CanCheckFactuurdossier(); }
        }

        #endregion
        #endregion
		
		#region Commands
		
		public ICommand FacturerenCommand { get; private set; }
		
		public ICommand LosseFactuurCommand { get; private set; }

		public ICommand FactuurafsprakenCommand { get; private set; }

        public ICommand AbonnementenCommand { get; private set; }

        public ICommand CreateAbonnementsfacturenCommand { get; private set; }

		public ICommand ConceptfacturenCommand { get; private set; }

		public ICommand FacturenCommand { get; private set; }
		
		public ICommand ExportFacturenModuleCommand { get; private set; }

		public ICommand TimeHerberekeningarievenModuleCommand { get; private set; }

		public ICommand TimeAfsprakencontroleModuleCommand { get; private set; }

		public ICommand CreateFactuurdossierCommand { get; private set; }

		public ICommand CreateFactuurdossierActionCommand { get; private set; }

		public ICommand MoveFactuurdossierCommand { get; private set; }

		public ICommand CheckFactuurdossierCommand { get; private set; }

		public ICommand RegistratiesCommand {get; private set; }

		public ICommand OnderhandenWerkCommand {get; private set; }

		public ICommand FactuuranalyseCommand { get; private set; }

		public ICommand OmzetPerWeekCommand {get; private set; }

		public ICommand OmzetPerMaandCommand {get; private set; }

		public ICommand OmzetPerKwartaalCommand {get; private set; }

		public ICommand OmzetPerJaarCommand {get; private set; }
		
		public ICommand OmzetPerPeriodeCommand {get; private set; }
		
		public ICommand OmzetRelatieCommand {get; private set; }
		
		public ICommand OmzetEntiteitCommand {get; private set; }
		
		public ICommand OmzetDeclarantCommand {get; private set; }

		public ICommand Omzet2Command { get; private set; }

		public ICommand AbonnementenOverzichtCommand { get; private set; }

		public ICommand KlantinstellingenCommand {get; private set; }
		
		public ICommand WerkcodesArtikelenBTWCommand {get; private set; }	
		
		public ICommand InstellingenCommand {get; private set; }
		
		public ICommand ArtikeleenhedenCommand {get; private set; }

		public ICommand BtwCodesCommand { get; private set; }
		
		public ICommand BtwTypenCommand { get; private set; }
		
		public ICommand OpslagKortingCommand {get; private set; }

		public ICommand LicentiesCommand { get; private set; }

		public ICommand WerkcodegroepenCommand { get; private set; }
		
		public ICommand WerkcodebundelsCommand { get; private set; }
		
		public ICommand AbonnementbundelsCommand { get; private set; }

		public ICommand RekeningenCommand { get; private set; }
		
		public ICommand FactuursjablonenCommand { get; private set; }

		public ICommand EmailsjablonenCommand { get; private set; }
		
		public ICommand PrijsperiodesCommand { get; private set; }
		
		public ICommand TariefcodesCommand { get; private set; }
		
		public ICommand PersoneelstarievenCommand { get; private set; }
		
		public ICommand WerkcodesCommand {get; private set; }
		
		public ICommand ArtikelenCommand {get; private set; }
		
		public ICommand AbonnementsartikelenCommand {get; private set; }
		
		public ICommand TariefafsprakenCommand { get; private set; }
		
		public ICommand TariefgroepenCommand {get; private set; }
		
		public ICommand AfspraaknamenCommand {get; private set; }
		
		public ICommand AbonnementsnamenCommand {get; private set; }

        public ICommand IndexatielabelsCommand { get; private set; }
        
        public ICommand AbonnementsindexatieCommand { get; private set; }
        #endregion

		#region Constructors
		
		public HomeViewModel()
		{
			WindowTitle    = "BRANODEX-Facturatie";
			// The "D" format gives the long date pattern of the current culture.
			WindowSubTitle = DateTime.Now.ToString("D");
			
			IsRelatieSpecifiek = false;
			IsReadOnly = true;

			// Captured from the constructing thread, which here is the UI thread.
			CurrentCulture = Thread.CurrentThread.CurrentCulture;

            // The checks run in order and the first granted access wins. For example, a user with
            // only the third access gets tab 2. A user with none of the four gets -1.
            if (AuthorizationService.Current.HeeftToegang((AutorisatieObjectID)8002)) { SelectedTabIndex = 0; }
            else if (AuthorizationService.Current.HeeftToegang((AutorisatieObjectID)8003)) { SelectedTabIndex = 1; }
            else if (AuthorizationService.Current.HeeftToegang((AutorisatieObjectID)8004)) { SelectedTabIndex = 2; }
            else if (AuthorizationService.Current.HeeftToegang((AutorisatieObjectID)8005)) { SelectedTabIndex = 3; }
            else { SelectedTabIndex = -1; }
		}

		#endregion
		
		#region Command implementation
		
		/// <summary>
		/// Most navigation commands share CanFactureren as their predicate, so they enable and
		/// disable together after each status check. Settings screens either have no predicate or
		/// check a single authorization object.
		/// </summary>
		protected override void CreateCommands()
		{
			FacturerenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(FacturerenViewModel)); },
				                                (param) => CanFactureren);
			
			LosseFactuurCommand = new RelayCommand((param) => OnLosseFactuur(),
				                                  (param) => CanFactureren);

			FactuurafsprakenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(FactuurafsprakenViewModel)); },
				                                      (param) => CanFactureren);

            AbonnementenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(AbonnementenViewModel)); },
                                                  (param) => CanFactureren);

            CreateAbonnementsfacturenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(CreateAbonnementsfacturenViewModel)); },
                                                               (param) => CanFactureren);
            
            // The same view model type is used for ConceptfacturenCommand, with true there and
            // false here.
            FacturenCommand = new RelayCommand((param) => WindowService.Current.GoTo(new FacturenViewModel(false)),
			                                  (param) => CanFactureren);
			
			// Starts a separate executable from the program folder with a form-selecting argument.
			// It needs both the export licence and a passing status check.
			ExportFacturenModuleCommand = new RelayCommand((param) => StartExterneModule("BRANODEX-FlameFacturenExport.exe", @"-f frmExport"),
			                                              (param) => HeeftExportFacturenLicentie && CanFactureren);
			
			// No CanExecute predicate is passed to either of the two commands that start this
			// module.
			TimeHerberekeningarievenModuleCommand = new RelayCommand((param) => StartExterneModule("FenriRaUren.exe", @"-f frmHerberekenenTarieven"));
			
			TimeAfsprakencontroleModuleCommand = new RelayCommand((param) => StartExterneModule("FenriRaUren.exe", @"-f frmAfsprakenControle"));

			// Passes true, so CreateFactuurdossier also demands the admin password dialog before
			// the create dialog opens.
			CreateFactuurdossierCommand = new RelayCommand((param) => CreateFactuurdossier(true),
			                                              (param) => CanCreateFactuurdossier());
			
			// This variant is the command behind the "set dossier location" action item. It is
			// shown exactly when ActionItems is filled and CanFactureren is false, so gating it on
			// CanFactureren would disable it wherever it is offered. It checks administrator
			// rights instead and passes false, which skips the password dialog.
			CreateFactuurdossierActionCommand = new RelayCommand((param) => CreateFactuurdossier(false),
			                                                     (param) => AuthenticationService.IsAdministrator(Gebruiker.ID));
			
			// Only requires that a dossier exists. Administrator rights are checked inside
			// MoveFactuurdossier when the command runs.
			MoveFactuurdossierCommand = new RelayCommand((param) => MoveFactuurdossier(),
			                                             (param) => CanMoveFactuurdossier());
			
			CheckFactuurdossierCommand = new RelayCommand((param) => CheckFactuurdossier(),
			                                             (param) => CanCheckFactuurdossier());
			
			ConceptfacturenCommand = new RelayCommand((param) => WindowService.Current.GoTo(new FacturenViewModel(true)),
			                                         (param) => CanFactureren);

			RegistratiesCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(RegistratiesViewModel)); },
			                                      (param) => CanFactureren);

			OnderhandenWerkCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(OnderhandenWerkViewModel)); },
			                                         (param) => CanFactureren);
			
			FactuuranalyseCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(FactuuranalyseViewModel)); },
			                                      (param) => CanFactureren);
			
			OmzetPerWeekCommand = new RelayCommand((param) => OnOmzet(OmzetoverzichtType.PerWeek),
			                                      (param) => CanFactureren);
			OmzetPerMaandCommand = new RelayCommand((param) => OnOmzet(OmzetoverzichtType.PerMaand),
			                                      (param) => CanFactureren);
			OmzetPerKwartaalCommand = new RelayCommand((param) => OnOmzet(OmzetoverzichtType.PerKwartaal),
			                                      (param) => CanFactureren);
			OmzetPerJaarCommand = new RelayCommand((param) => OnOmzet(OmzetoverzichtType.PerJaar),
			                                      (param) => CanFactureren);
			
			OmzetPerPeriodeCommand = new RelayCommand((param) => OnOmzet(OmzetoverzichtType.PerPeriode),
			                                          (param) => CanFactureren);
			
			OmzetRelatieCommand = new RelayCommand((param) => OnOmzet(OmzetoverzichtType.Relatie),
			                                      (param) => CanFactureren);
			
			OmzetEntiteitCommand = new RelayCommand((param) => OnOmzet(OmzetoverzichtType.Entiteit),
			                                      (param) => CanFactureren);
			
			OmzetDeclarantCommand = new RelayCommand((param) => OnOmzet(OmzetoverzichtType.Declarant),
			                                      (param) => CanFactureren);

			Omzet2Command = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(Omzet2ViewModel)); },
  													(param) => CanFactureren);

            AbonnementenOverzichtCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(AbonnementenOverzichtViewModel)); },
  													        (param) => CanFactureren);

            KlantinstellingenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(KlantinstellingenViewModel)); },
                                                       (param) => CanFactureren);
			
			WerkcodesArtikelenBTWCommand = new RelayCommand((param) => Overzicht_XL_WerkcodesArtikelenBTW());
			
			// InstellingenCommand, BtwCodesCommand, BtwTypenCommand and FactuursjablonenCommand
			// share this authorization check. Because ActionItems reuse these commands, a user
			// without this access sees the action items but cannot execute them.
			InstellingenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(InstellingenViewModel)); },
			                                      (param) => AuthorizationService.Current.HeeftToegang((AutorisatieObjectID)8004));
			
			ArtikeleenhedenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(ArtikeleenhedenViewModel)); });

			BtwCodesCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(BtwCodesViewModel)); },
			                                         (param) => AuthorizationService.Current.HeeftToegang((AutorisatieObjectID)8004));
			
			BtwTypenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(BtwTypenViewModel)); },
			                                         (param) => AuthorizationService.Current.HeeftToegang((AutorisatieObjectID)8004));
			
			OpslagKortingCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(OpslagKortingViewModel)); }); 

			LicentiesCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(LicentiesViewModel)); });

			WerkcodegroepenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(WerkcodegroepenViewModel)); });
			
			WerkcodebundelsCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(WerkcodebundelsViewModel)); });

			AbonnementbundelsCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(AbonnementbundelsViewModel)); });

            RekeningenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(RekeningenViewModel)); });
			
			FactuursjablonenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(FactuursjablonenViewModel)); },
			                                          (param) => AuthorizationService.Current.HeeftToegang((AutorisatieObjectID)8004));

			EmailsjablonenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(EmailsjablonenViewModel)); }); 
			
			PrijsperiodesCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(PrijsperiodesViewModel)); });
			
			TariefcodesCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(TariefcodesViewModel)); });
			
			PersoneelstarievenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(PersoneelstarievenViewModel)); });
			
			WerkcodesCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(WerkcodesViewModel)); });
			
			ArtikelenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(ArtikelenViewModel)); });
			
			AbonnementsartikelenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(AbonnementsartikelenViewModel)); });
			
			TariefafsprakenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(TariefafsprakenViewModel)); });
			
			TariefgroepenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(TariefgroepenViewModel)); });
			
			AfspraaknamenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(AfspraaknamenViewModel)); });
			
			AbonnementsnamenCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(AbonnementsnamenViewModel)); });

            IndexatielabelsCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(IndexatielabelsViewModel)); });
			
			AbonnementsindexatieCommand = new RelayCommand((param) => { WindowService.Current.GoTo(typeof(AbonnementsindexatieViewModel)); });


            // Both lambda parameters are ignored. They only carry the names execute and
            // canExecute.
            ManagePaymentProvidersCommand = new RelayCommand((execute) => ManagePaymentProviders(),
                 (canExecute) => CanManagePaymentProviders());
        }

		#endregion
		
		#region Model implementation
		
		/// <summary>
		/// The status check runs before the base load, so ErrorMessage and ActionItems are already
		/// set when the base class does its own loading.
		/// </summary>
		protected override void LoadData()
		{
			ControleerSysteemstatus();
			base.LoadData();
		}
		
		/// <summary>
		/// Rebuilds all status properties. It is called from LoadData and again after the dossier
		/// create and move dialogs.
		/// </summary>
		private void ControleerSysteemstatus()
		{
			// Clearing first keeps a previous error or action list from lingering when the method
			// returns early on a later run. Each assignment raises its notifications.
			ErrorMessage = null;
			ActionItems = null;
			ActionsAuthorizationMessage = null;
			
			string errorMessage = null;
			Exception exception;
			
			// Controleer of het factuurdossier correct aangemaakt is.
			if (FactuurdossierService.IsFactuurdossier && !FactuurdossierFileService.Create().CheckDossierAccess(out errorMessage, out exception))
			{
				ErrorMessage = errorMessage;
				return;
			}
			
			#region Maak standaard sjabloon (indien niet bestaat)
			
			// Seeds a default invoice template only when the table is empty, so repeated status
			// checks do not add duplicates.
			if (! DbContext.Factuursjablonen.Any())
			{
				FactuursjabloonService svc = new FactuursjabloonService(DbContext);
				svc.InsertDefaultSjabloon();
			}
			
			#endregion

			#region Maak standaard email sjabloon (indien niet bestaat)

			// The email template table is seeded the same way.
			if (!DbContext.FactuurEmailsjablonen.Any())
			{
				EmailsjabloonService svc = new EmailsjabloonService(DbContext);
				svc.InsertDefaultSjabloon();
			}

			#endregion

			// Factuurdossier validatie wordt alleeen gedaan indien het factuurdossier enabled is. Toon eerst melding
			// om factuurdossier aan te maken en controleer daarna pas op ontbrekende facturen.
			if (!FactuurdossierService.IsFactuurdossier)
			{
				// Toon factuurdossier melding indien geen facturen in de database zijn terug te vinden die
				// geen ClassicFactuurId hebben. Dit duidt er op dat de applicatie voor het eerst gebruikt
				// wordt met een reeds bestaande database met facturen.
				if (!DbContext.Facturen.Any(f => f.ClassicFactuurID == null))
				{
					string actionMessage = "Vastleggen van de locatie van het factuurdossier.";
					// This is the only action item in this case. The method returns before the
					// BTW, template and numbering checks, so those gaps are reported only after
					// the prompt is gone.
					ActionItems = new List<ActionItem>()
					{
						new ActionItem() { Text = actionMessage, Command = CreateFactuurdossierActionCommand }
					};
					ActionsAuthorizationMessage = "Alleen uit te voeren door het BRANODEX-Record admin account (gebruikersnaam admin)!";
					return;
				}
			}
			
			// Collects every setup gap so that all of them are reported at once rather than one
			// per status check.
			List<ActionItem> ais = new List<ActionItem>();
			
			// Controleer BTW-code percentages
			List<BtwCode> btwCodes = DbContext.BtwCodes.Where(b => b.TypeID == 1).Where(b => b.BtwCodePercentages.Any() == false).ToList();
			// The BTW type check runs only in the else branch. At most one BTW-related item
			// appears per status check: codes first, then types once all codes have percentages.
			if (btwCodes.Any())
			{
				// Names are joined with ", ". For example, codes named "Hoog" and "Laag" give the
				// text ending in "Hoog, Laag".
				var ai = new ActionItem() { Text = string.Format("Bevestig of vul ontbrekende gegevens aan voor BTW-tarief(-en): {0}", 
				                                                 string.Join(", ", btwCodes.Select(b => b.Naam)))
				                          , Command = BtwCodesCommand};
						
				ais.Add(ai);
			}
			else
			{
				// Toon melding voor nog niet ingevulde standaard BTW-tarief voor klant BTW-typen indien een
				// of meerdere klant BTW-typen zonder standaard BTW-tarief zijn aangetroffen.
				List<BtwType> btwTypes = DbContext.BtwTypen.Where(b => b.BtwCode == null).ToList();
				if (btwTypes.Any())
				{
					var ai = new ActionItem() { Text = string.Format("Leg standaard BTW-tarief vast voor klant BTW-type(-n): {0}", 
					                                                 string.Join(", ", btwTypes.Select(b => b.Naam)))
					, Command = BtwTypenCommand};
							
					ais.Add(ai);
				}
			}
			
			// Toon melding indien er nog geen Factuursjablonen zijn ingevoerd.
			if (!DbContext.Factuursjablonen.Any())
			{
				var ai = new ActionItem() { Text = "Voeg minimaal één factuursjabloon toe", Command = FactuursjablonenCommand};
						
				ais.Add(ai);
			}

			// Toon melding indien er entiteiten zijn waarvan het eerstvolgende factuurnummer nog niet is vastgelegd. 
			// Dit dient te gebeuren indien deze entiteiten factuurgerelateerde registraties bevatten die nog niet zijn gefactureerd.
			var entiteitenZonderEerstvolgendFactuurnummer = DbContext.Facturen
				.Where(f => f.FactuurstatusID == (int)Factuurstatus.Concept)
				.Select(f => f.Entiteit)
				.Distinct().ToList()
				.Where(e => e.EerstvolgendFactuurnummer == null).ToList();
			if (entiteitenZonderEerstvolgendFactuurnummer.Any()) {
				var ai = new ActionItem() { Text = string.Format("Leg factuurnummering vast voor entiteit(-en): {0}",
					string.Join(", ", entiteitenZonderEerstvolgendFactuurnummer.Select(e => e.Naam)))
				, Command = InstellingenCommand };

				ais.Add(ai);
			}

			// Assigned even when empty. An empty list makes CanFactureren true, because the
			// property checks Any rather than null alone.
			ActionItems = ais;

			// The authorization note is shown only when there is something for the user to act on.
			if (ActionItems.Any())
			{
				ActionsAuthorizationMessage = "Alleen uit te voeren door het BRANODEX-Record admin account (gebruikersnaam admin) en gebruikers met autorisatie Facturatie_Beheer!";
			}
		}
		
		/// <summary>
		/// Opens the relation selection dialog and opens the invoice editor only after the user
		/// confirms it.
		/// </summary>
		private void OnLosseFactuur()
		{
			var svm = new FactuurRelatieSelectViewModel("Nieuwe losse factuur", true);
			
			// Subscribed before ShowDialog so the confirmation raised during the dialog is caught.
			// The editor is built from the dialog's selections at that moment.
			svm.DialogConfirmed += (sender, ev) => {
				FactuurEditViewModel vm = new FactuurEditViewModel(svm.FactuurNaarRelatie, svm.Entiteit, svm.IsRelatiegroepering, svm.SubRelatie);
				WindowService.Current.GoTo(vm);
			};

			WindowService.Current.ShowDialog(svm);
		}

		/// <summary>
		/// Each revenue command reuses this method and differs only in the overview type passed in.
		/// </summary>
		private void OnOmzet(OmzetoverzichtType overzichtType)
		{
			OmzetViewModel vm = new OmzetViewModel(overzichtType);
			WindowService.Current.GoTo(vm);
		}
		
		/// <summary>
		/// Resolves FileName against the configured program folder rather than the current
		/// directory.
		/// </summary>
		private void StartExterneModule(string FileName, string Arguments)
		{
			string programPath = Path.Combine(ConfigService.Current.ProgPath, FileName);

			// A missing executable ends in a message showing the full path and no process start.
			if (!File.Exists(programPath))
			{
				string message = string.Format("Module niet gevonden:\r\n{0}", programPath);
				
				WindowService.Current.ShowMessageDialog(message);
				return;	
			}

			ProcessStartInfo prog = new ProcessStartInfo(programPath, Arguments);
			prog.WindowStyle      = ProcessWindowStyle.Normal;
			prog.CreateNoWindow   = false;
			// With shell execute on, the process is started through the Windows shell. This method
			// does not wait for it, so control returns right after Start.
			prog.UseShellExecute  = true;

			Process exeProg = new Process();
			exeProg.StartInfo = prog;
			exeProg.EnableRaisingEvents = true;

			exeProg.Start();
		}

		/// <summary>
		/// Shared by both create commands. When isDatabaseExport is true, the user must also pass
		/// the admin password dialog first.
		/// </summary>
		private void CreateFactuurdossier(bool isDatabaseExport)
		{
			// CreateFactuurdossierCommand's predicate does not check administrator rights, so this
			// runtime check is what enforces them on that route.
			if (! AuthenticationService.IsAdministrator(Gebruiker.ID))
			{
				WindowService.Current.ShowMessageDialog(AdminAccessMessage);
				return;
			}
			
			if (isDatabaseExport)
			{
				// Beveilig het versturen van de database via het PmAdminWachtwoordViewModel.
				var pmAdminWachtwoordViewModel = new PmAdminWachtwoordViewModel();
				WindowService.Current.ShowDialog(pmAdminWachtwoordViewModel);
				
				// Closing or failing the password dialog leaves IsAangemeld false, and nothing is
				// created.
				if (! pmAdminWachtwoordViewModel.IsAangemeld)
				{
					return;
				}
			}
			
			var svm = new FactuurdossierCreateViewModel(isDatabaseExport);
			
			// The success message is tied to confirmation only. A cancelled dialog shows nothing.
			svm.DialogConfirmed += (sender, e) => {
				WindowService.Current.ShowMessageDialog("Het factuurdossier is succesvol aangemaakt.");
			};

			WindowService.Current.ShowDialog(svm);
			
			// Runs whether the dialog was confirmed or cancelled. After a successful create, the
			// dossier prompt disappears and the remaining checks run, because IsFactuurdossier is
			// now true.
			ControleerSysteemstatus();
		}
		
		private bool CanCreateFactuurdossier()
		{
			// While the dossier prompt is shown, CanFactureren is false, so this menu entry is
			// disabled. The action item command is the route to creation in that state.
			return !PM_Facturatie.BusinessLogic.FactuurdossierService.IsFactuurdossier && CanFactureren;
		}
		
		/// <summary>
		/// Follows the same pattern as CreateFactuurdossier: an admin check, then the dialog, then
		/// a status refresh whatever the outcome.
		/// </summary>
		private void MoveFactuurdossier()
		{
			if (! AuthenticationService.IsAdministrator(Gebruiker.ID))
			{
				WindowService.Current.ShowMessageDialog(AdminAccessMessage);
				return;
			}
			
			var svm = new FactuurdossierMoveViewModel();

			svm.DialogConfirmed += (sender, e) => {
				WindowService.Current.ShowMessageDialog("De locatie van het factuurdossier is succesvol gewijzigd.");
			};

			WindowService.Current.ShowDialog(svm);
			
			ControleerSysteemstatus();
		}
		
		private bool CanMoveFactuurdossier()
		{
			return PM_Facturatie.BusinessLogic.FactuurdossierService.IsFactuurdossier;
		}
		
		/// <summary>
		/// First checks dossier access. An unreachable dossier ends in an error dialog that carries
		/// both the message and the exception from CheckDossierAccess.
		/// </summary>
		private void CheckFactuurdossier()
		{
			string errorMessage;
			Exception exception;
			if (! FactuurdossierFileService.Create().CheckDossierAccess(out errorMessage, out exception))
			{
				WindowService.Current.ShowErrorDialog(exception, errorMessage);
				return;
			}
			
			const string boodschap = "Het controleren van het factuurdossier op de aanwezigheid van alle definitieve facturen kan enige tijd in beslag nemen. \r\n\r\nWeet u zeker dat u het factuurdossier op volledigheid wilt controleren?";
			
			// Any answer other than true cancels the potentially slow completeness check.
			if (WindowService.Current.ShowConfirmationDialog(boodschap) != true)
			{
				return;
			}
			
			FactuurdossierService svc = new FactuurdossierService(DbContext);
			// CheckDossier compares against the current dossier path and returns the definitive
			// invoices it reports as missing.
			List<Factuur> facturen = svc.CheckDossier(FactuurdossierPathService.DossierPath);
			
			// Both null and an empty list are treated as a complete dossier.
			if (facturen == null || !facturen.Any())
			{
				WindowService.Current.ShowMessageDialog("Het factuurdossier is volledig. Alle definitieve facturen zijn aanwezig.");
				return;
			}

			OntbrekendeFacturenViewModel vm = new OntbrekendeFacturenViewModel(facturen);

			WindowService.Current.ShowDialog(vm);
		}
		
		private bool CanCheckFactuurdossier()
		{
			return FactuurdossierService.IsFactuurdossier;
		}

		/// <summary>
		/// Builds one combined list of active direct work codes and active articles with their BTW
		/// code, BTW type and revenue ledger, then hands it to the spreadsheet export.
		/// </summary>
		private void Overzicht_XL_WerkcodesArtikelenBTW()
		{
            // Als Werkcode en/of Artikel hun BTW types worden veranderd dan dient ook de query te worden aangepast
            // hieronder om de juiste resultaten te verkrijgen.
			string sqlStatement = @"SELECT [Werkcode] AS Code, 'Werkcode' AS Soort
                                  ,tblWerkcodes.[Omschrijving] AS Codeomschrijving
                                  ,tblWerkcodegroepen.Naam AS Werkcodegroep
	                              ,CASE WHEN tblBTWCodes.Code Is NULL THEN '-' ELSE tblBTWCodes.Code END AS BTWcode
	                              ,CASE WHEN tblBTWTypen.BtwType Is NULL THEN '-' ELSE tblBTWTypen.BtwType END AS BTWType
	                              ,CASE WHEN tblBTWCodes.Omzet_Gb Is NULL THEN '-' ELSE tblBTWCodes.Omzet_Gb END AS Omzetgrootboekrekening
                              FROM [tblWerkcodes]
                              LEFT JOIN tblWerkcodeBtwTypen ON tblWerkcodes.Werkcode = tblWerkcodeBtwTypen.WerkcodeID
                              Left JOIN tblBTWCodes ON tblWerkcodeBtwTypen.BtwCodeID = tblBTWCodes.BTW_id
                              Left JOIN tblBTWTypen ON tblWerkcodeBtwTypen.BtwTypeID = tblBTWTypen.ID
                              LEFT JOIN tblWerkcodegroepen ON tblWerkcodes.WerkcodegroepID = tblWerkcodegroepen.ID
                              WHERE tblWerkcodes.Direct <>0 AND ActiefJN <>0
                              UNION
                              SELECT tblArtikelen.[Code] AS Code, 'Artikel' AS Soort
                                    ,tblArtikelen.[Omschrijving] AS Codeomschrijving
                                    ,tblWerkcodegroepen.Naam AS Werkcodegroep
	                                ,CASE WHEN tblBTWCodes.Code Is NULL THEN '-' ELSE tblBTWCodes.Code END AS BTWcode
	                                ,CASE WHEN tblBTWTypen.BtwType Is NULL THEN '-' ELSE tblBTWTypen.BtwType END AS BTWType
	                                ,CASE WHEN tblBTWCodes.Omzet_Gb Is NULL THEN '-' ELSE tblBTWCodes.Omzet_Gb END AS Omzetgrootboekrekening
                              FROM [tblArtikelen]
                              LEFT JOIN tblArtikelBtwTypen ON tblArtikelen.ID = tblArtikelBtwTypen.ArtikelID
                              Left JOIN tblBTWCodes ON tblArtikelBtwTypen.BtwCodeID = tblBTWCodes.BTW_id
                              Left JOIN tblBTWTypen ON tblArtikelBtwTypen.BtwTypeID = tblBTWTypen.ID
                              LEFT JOIN tblWerkcodegroepen ON tblArtikelen.WerkcodegroepID = tblWerkcodegroepen.ID
                              WHERE IsActief<>0
                              ORDER BY Code";

			var dt  = new System.Data.DataTable();
			// Queries go through the configured ODBC connection string directly, not through
			// DbContext.
			var db  = new DataBase(ConfigService.Current.OdbcConnectionString);
			// Fills dt in place with the query result.
			db.GetData(sqlStatement, dt);
			
			var prog = new Miscelaneous();
			// Passes the filled table to DataTableToCSV_ToXL on a new Miscelaneous instance.
			prog.DataTableToCSV_ToXL(dt);
		}

        /// <summary>
        /// Command om de betaalproviders te beheren.
        /// </summary>
        public ICommand ManagePaymentProvidersCommand { get; private set; }

        /// <summary>
        /// Methode om de betaalproviders te beheren.
        /// </summary>
        private void ManagePaymentProviders()
        {
            // Navigates by view model type rather than by a prebuilt instance.
            WindowService.Current.GoTo(typeof(ManagePaymentProviderAccountsWindowViewModel));
        }

        /// <summary>
        /// Methode om te controleren of de betaalproviders kunnen worden beheerd.
        /// </summary>
        /// <returns><see langword="true"/> als dat mag.</returns>
        private bool CanManagePaymentProviders()
        {
            // Always returns true, so this predicate never disables ManagePaymentProvidersCommand.
            return true;
        }
        #endregion
        
        #region ActionItem

        /// <summary>
        /// Pairs a message with the command that resolves it. Because Command is one of this
        /// class's commands, whether its button is enabled follows that command's own CanExecute.
        /// </summary>
        public class ActionItem
		{
			public string Text { get; set; }
			
			public ICommand Command { get; set; }
		}

		#endregion
    }
}
