/*
 * Edits one subscription-type invoice agreement (Factuurafspraak): LoadData either loads an
 * existing one with its lines and related records, or creates a new one and adds it to the
 * DbContext. The agreement is passed to a child AbonnementViewModel, and its Naam, Relatie and
 * Entiteit drive the window titles. The commands for the rules and invoices screens validate and
 * save first, then navigate by the agreement's ID.
 */
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using BRANODEX.Services;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
	public class AbonnementEditViewModel : WindowViewModel
	{
		/// <summary>
		/// Stays 0 when the parameterless constructor is used; LoadData treats any value of 0 or
		/// below as a new agreement.
		/// </summary>
		private readonly int _abonnementId;

		public AbonnementEditViewModel() : base()
		{
			WindowTitle = "Nieuw abonnement";
		}

		public AbonnementEditViewModel(int abonnementId) : this()
		{
			_abonnementId = abonnementId;
		}

		private AbonnementViewModel abonnementViewModel;
		public AbonnementViewModel AbonnementViewModel
		{
			get { return abonnementViewModel; }
			set
			{
				abonnementViewModel = value;
				RaisePropertyChanged(nameof(AbonnementViewModel));
			}
		}

		private bool isWizard;
		public bool IsWizard
		{
			get { return isWizard; }
			set
			{
				isWizard = value;
				// Wizard mode hides the normal buttons, and TabTitle is raised because its text
				// depends on IsWizard.
				ShowButtons = !IsWizard;
				RaisePropertyChanged(nameof(TabTitle));
				RaisePropertyChanged(nameof(IsWizard));
			}
		}

		public string TabTitle
		{
			get
			{
				if (!IsWizard)
					return "Abonnement";

				return "1/3 - Abonnement";
			}
		}

		private int selectedTabIndex;
		public int SelectedTabIndex
		{
			get { return selectedTabIndex; }
			set
			{
				selectedTabIndex = value;
				RaisePropertyChanged(nameof(SelectedTabIndex));
			}
		}

		private Factuurafspraak afspraak;
		public Factuurafspraak Afspraak
		{
			get { return afspraak; }
			set
			{
				afspraak = value;
				RaisePropertyChanged(nameof(Afspraak));
			}
		}

		public ICommand OnAbonnementregelsCommand { get; private set; }
		public ICommand OnFacturenCommand { get; private set; }
		public ICommand SelectNaamCommand { get; private set; }

		protected override void CreateCommands()
		{
			OnAbonnementregelsCommand = new RelayCommand(param => GoToAbonnementregels());
			OnFacturenCommand = new RelayCommand(param => GoToFacturen());
			SelectNaamCommand = new RelayCommand(param => SelectNaam());
		}

		protected override void LoadData()
		{
			AbonnementViewModel = new AbonnementViewModel(this, DbContext);

			if (_abonnementId > 0)
			{
				AbonnementService sv = new AbonnementService(DbContext);
				Afspraak = sv.GetAbonnement(_abonnementId);

				// Loads all lines of this agreement into the context so they are tracked alongside
				// the agreement, not fetched lazily later.
				DbContext.Abonnementregels.Where(r => r.AfspraakID == _abonnementId).Load();
				// Also pulls in the relation's Klant, so displaying FactuurNaarRelatie needs no
				// further query.
				DbContext.Entry(Afspraak).Reference(a => a.FactuurNaarRelatie).Query().Include(r => r.Klant).Load();
				DbContext.Entry(Afspraak).Reference(a => a.Personeelslid).Load();
				DbContext.Entry(Afspraak).Reference(a => a.Contactpersoon).Query().Include(c => c.Persoon).Load();

				SetWindowTitle();

				// Example: an agreement with invoices opens in normal mode with buttons, and one
				// without invoices opens as a wizard.
				IsWizard = !Afspraak.HeeftFacturen;
			}
			else
			{
				// Als nieuw item
				var personeelslid = DbContext.Personeel.SingleOrDefault(p => p.ID == ApplicationState.Current.Gebruiker.ID);
				Afspraak = new Factuurafspraak()
				{
					Afspraaktype = Afspraaktype.Abonnement,
					Personeelslid = personeelslid,
					PeriodeEenheid = PeriodeEenheid.Maand,
					PeriodeAantalEenheden = 1
				};
				// Adds the same object held by Afspraak, since the setter only stores it, so a
				// later SaveModel inserts it.
				DbContext.Factuurafspraken.Add(afspraak);
				IsWizard = true;
			}

			// Runs for both new and existing agreements, after the related data has been loaded.
			AbonnementViewModel.Afspraak = Afspraak;

			base.LoadData();
		}

		protected override void OnLoaded()
		{
			// Keeps the titles in step with the agreement after it has been loaded.
			ListenForEvents(Afspraak);
		}

		private void SelectNaam()
		{
			AbonnementsnaamSelectViewModel dialogViewModel = new AbonnementsnaamSelectViewModel();
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				// Takes the confirmed dialog from sender and copies its chosen name onto the
				// agreement.
				dialogViewModel = sender as AbonnementsnaamSelectViewModel;

				Afspraak.Naam = dialogViewModel.CurrentNaam.Naam;
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void ListenForEvents(Factuurafspraak abonnement)
		{
			if (abonnement == null)
				return;

			abonnement.PropertyChanged += (sender, e) =>
			{
				switch (e.PropertyName)
				{
					case nameof(Factuurafspraak.Naam):
					case nameof(Factuurafspraak.Relatie):
					case nameof(Factuurafspraak.Entiteit):
						SetWindowTitle();
						break;
				}
			};
		}

		private void SetWindowTitle()
		{
			WindowTitle = Afspraak.Naam;
			// A null Relatie or Entiteit clears that subtitle instead of keeping the previous
			// text.
			WindowSubTitle = Afspraak.Relatie != null ? Afspraak.Relatie.ToString() : null;
			WindowSubSubTitle = Afspraak.Entiteit != null ? Afspraak.Entiteit.ToString() : null;
		}

		private void GoToAbonnementregels()
		{
			// Navigation happens only after SaveTab succeeds, so the next screen receives the ID
			// of stored data.
			if (!SaveTab())
				return;

			AbonnementregelsViewModel viewModel = new AbonnementregelsViewModel(Afspraak.ID);
			WindowService.Current.GoTo(viewModel, false);
		}

		private void GoToFacturen()
		{
			if (!SaveTab())
				return;

			AbonnementfacturenViewModel viewModel = new AbonnementfacturenViewModel(Afspraak.ID);
			WindowService.Current.GoTo(viewModel, false);
		}

		private bool SaveTab()
		{
			// Switches to tab 0 even when validation then fails.
			SelectedTabIndex = 0;

			if (!DbContext.IsValid)
			{
				WindowService.Current.ShowMessageDialog("\r\nDe gegevens in het scherm zijn onvolledig of niet geldig. \r\n\r\nU dient dit eerst te corrigeren.");
				return false;
			}

			// Saves only when the context reports changes, so an unchanged valid agreement
			// navigates without a save.
			if (DbContext.HasChanges)
				SaveModel();

			return true;
		}
	}
}
