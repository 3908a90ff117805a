/*
 * Lets a user narrow the list of client relations and then set staff roles on many selected
 * clients at once. LoadData pulls the Relaties whose Klant is not IsVervallen, with their staff
 * references, into the context, and OnLoaded copies them into relaties. Each change to Zoektekst
 * or Personeelslid rebuilds FilteredRelaties through ZoekRelaties. Each role command opens a staff
 * picker. On confirmation it assigns the chosen person to the Klant of every visible relation
 * marked IsSelected, which edits the tracked entities in DbContext.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
	/// <summary>
	/// Viewmodel voor aanpassen verantwoordelijke personeelsleden bij meerdere klanten tegelijk
	/// </summary>
	public class KlantVerantwoordelijkenViewModel : WindowViewModel
	{
		#region fields
		/// <summary>
		/// Stays null until OnLoaded, and ZoekRelaties enumerates it, so the Zoektekst and
		/// Personeelslid setters must not run before loading.
		/// </summary>
		private List<Relatie> relaties;
		private List<Relatie> filteredRelaties;
		private string zoektekst;
		private Personeelslid personeelslid;
		#endregion

		#region properties

		public List<Relatie> FilteredRelaties
		{
			get { return filteredRelaties; }
			set
			{
				filteredRelaties = value;
				RaisePropertyChanged("FilteredRelaties");
			}
		}

		/// <summary>
		/// Evaluated fresh on every read, over the filtered rows only. A relation marked IsSelected
		/// but hidden by the current search is left unchanged.
		/// </summary>
		private List<Relatie> selectedRelaties
		{
			get { return FilteredRelaties.Where(r => r.IsSelected).ToList(); }
		}

		public string Zoektekst
		{
			get { return zoektekst; }
			set
			{
				// Returning early skips the re-filter and the change notification when a binding
				// writes back the same text.
				if(value == zoektekst)
					return;

				zoektekst = value;
				FilteredRelaties = ZoekRelaties();
				RaisePropertyChanged("Zoektekst");
			}
		}

		public Personeelslid Personeelslid
		{
			get { return personeelslid; }
			set
			{
				personeelslid = value;
				// There is no equality check here, so clearing to null or re-picking the same
				// person always rebuilds the list.
				FilteredRelaties = ZoekRelaties();
				RaisePropertyChanged("Personeelslid");
			}
		}

		public string OmschrijvingAccountant
		{
			get { return LabelService.Current.OmschrijvingAccountant; }
		}
		public string OmschrijvingClientbegeleider
		{
			get { return LabelService.Current.OmschrijvingClientbegeleider; }
		}

		public string OmschrijvingDeclarant
		{
			get { return LabelService.Current.OmschrijvingDeclarant; }
		}
		public string OmschrijvingFiscaalAdviseur
		{
			get { return LabelService.Current.OmschrijvingFiscaalAdviseur; }
		}

		public string OmschrijvingKwaliteitsbeoordelaar
		{
			get { return LabelService.Current.OmschrijvingKwaliteitsbeoordelaar; }
		}
		#endregion

		#region commands
		public ICommand SelectPersoneelslidCommand { get; private set; }
		public ICommand ClearPersoneelslidCommand { get; private set; }
		public ICommand SelectClientbegeleiderCommand { get; private set; }
		public ICommand SelectAccountantCommand { get; private set; }
		public ICommand SelectFiscaalAdviseurCommand { get; private set; }
		public ICommand SelectDeclarantCommand { get; private set; }
		#endregion

		public KlantVerantwoordelijkenViewModel()
		{
			helpFile = "pm-record/beheer.html";
			WindowTitle = "Klant";
			WindowSubTitle = "Verantwoordelijken";
			// Edit rights come from the client-responsibles authorisation object, the one that
			// opens this screen.
			IsReadOnly = !AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.KlantVerantwoordelijken);
			isEntityValidationEnabled = false;
		}

		protected override void CreateCommands()
		{
			SelectPersoneelslidCommand = new RelayCommand(param => SelectPersoneelslid());
			// The second delegate disables clearing while no staff filter is set.
			ClearPersoneelslidCommand = new RelayCommand(param => Personeelslid = null, param => Personeelslid != null);
			SelectClientbegeleiderCommand = new RelayCommand(param => SelectClientbegeleider());
			SelectAccountantCommand = new RelayCommand(param => SelectAccountant());
			SelectFiscaalAdviseurCommand = new RelayCommand(param => SelectFiscaalAdviseur());
			SelectDeclarantCommand = new RelayCommand(param => SelectDeclarant());
		}

		protected override void LoadData()
		{
			// The Klant != null filter lets ZoekRelaties and the role setters dereference r.Klant
			// without a check.
			DbContext.Relaties
				.Where(r => r.Klant != null && !r.Klant.IsVervallen)
				.Include(r => r.Klant.Clientbegeleider)
				.Include(r => r.Klant.Accountant)
				.Include(r => r.Klant.FiscaalAdviseur)
				.Include(r => r.Klant.Declarant)
				.OrderBy(r => r.Zoekcode)
				.Load();
			base.LoadData();
		}

		protected override void OnLoaded()
		{
			// Filtering runs against this in-memory copy, so typing in the search box never
			// queries the database.
			relaties = DbContext.Relaties.Local.ToList();

			FilteredRelaties = ZoekRelaties();
		}

		private List<Relatie> ZoekRelaties()
		{
			return relaties.Where(r =>
			{
				// Only the Clientbegeleider role is matched. With a Personeelslid of ID 7, only
				// relations whose Klant.ClientbegeleiderID is 7 remain.
				if(Personeelslid != null && r.Klant.ClientbegeleiderID != Personeelslid.ID)
					return false;

				if(!string.IsNullOrEmpty(Zoektekst))
				{
					// A row is dropped only when the text appears in none of Zoekcode, Naam or
					// Klantnummer, ignoring case, and an empty field counts as no match. For
					// example, "jan" keeps Naam "Jansen" even when Zoekcode is "X01".
					if((string.IsNullOrEmpty(r.Zoekcode) || !r.Zoekcode.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
						&& (string.IsNullOrEmpty(r.Naam) || !r.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
						&& (string.IsNullOrEmpty(r.Klant.Klantnummer) || !r.Klant.Klantnummer.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)))
						return false;
				}
				return true;
			}).ToList();
		}

		#region methods
		private void SelectPersoneelslid()
		{
			var dialogViewModel = new PersoneelSelectViewModel();
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				// A confirmed dialog with no selection sets Personeelslid to null, which removes
				// the staff filter.
				dialogViewModel = sender as PersoneelSelectViewModel;
				Personeelslid = dialogViewModel.CurrentPersoneelslid;
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}
		private void SelectClientbegeleider()
		{
			var dialogViewModel = new PersoneelSelectViewModel(PersoneelslidType.Klantbegeleider);
			dialogViewModel.WindowTitle = "Selecteer een " + OmschrijvingClientbegeleider.ToLower();
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				dialogViewModel = sender as PersoneelSelectViewModel;

				if(dialogViewModel.CurrentPersoneelslid != null)
				{
					// Looking the person up by ID in this window's DbContext gives an instance
					// tracked by the same context as the Klant being edited. SingleOrDefault
					// yields null if the ID is absent.
					var clientbegeleider = DbContext.Personeel.Where(p => p.ID == dialogViewModel.CurrentPersoneelslid.ID).SingleOrDefault();
					// FilteredRelaties is not rebuilt afterwards. After rows filtered by one
					// Clientbegeleider get a different one, they stay listed until the filter
					// changes.
					selectedRelaties.ForEach(r => r.Klant.Clientbegeleider = clientbegeleider);
				}
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void SelectAccountant()
		{
			var dialogViewModel = new PersoneelSelectViewModel(PersoneelslidType.Accountant);
			dialogViewModel.WindowTitle = "Selecteer een " + OmschrijvingAccountant.ToLower();
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				dialogViewModel = sender as PersoneelSelectViewModel;

				if(dialogViewModel.CurrentPersoneelslid != null)
				{
					// The same lookup-by-ID pattern applies as for Clientbegeleider, here filling
					// the Accountant role.
					var accountant = DbContext.Personeel.Where(p => p.ID == dialogViewModel.CurrentPersoneelslid.ID).SingleOrDefault();
					selectedRelaties.ForEach(r => r.Klant.Accountant = accountant);
				}
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void SelectFiscaalAdviseur()
		{
			var dialogViewModel = new PersoneelSelectViewModel(PersoneelslidType.FiscaalAdviseur);
			dialogViewModel.WindowTitle = "Selecteer een " + OmschrijvingFiscaalAdviseur.ToLower();
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				dialogViewModel = sender as PersoneelSelectViewModel;

				if(dialogViewModel.CurrentPersoneelslid != null)
				{
					// The same lookup-by-ID pattern applies, setting FiscaalAdviseur on every
					// selected visible relation.
					var fiscaalAdviseur = DbContext.Personeel.Where(p => p.ID == dialogViewModel.CurrentPersoneelslid.ID).SingleOrDefault();
					selectedRelaties.ForEach(r => r.Klant.FiscaalAdviseur = fiscaalAdviseur);
				}
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void SelectDeclarant()
		{
			var dialogViewModel = new PersoneelSelectViewModel(PersoneelslidType.Declarant);
			dialogViewModel.WindowTitle = "Selecteer een " + OmschrijvingDeclarant.ToLower();
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				dialogViewModel = sender as PersoneelSelectViewModel;

				if(dialogViewModel.CurrentPersoneelslid != null)
				{
					// The same lookup-by-ID pattern applies, setting Declarant on every selected
					// visible relation.
					var declarant = DbContext.Personeel.Where(p => p.ID == dialogViewModel.CurrentPersoneelslid.ID).SingleOrDefault();
					selectedRelaties.ForEach(r => r.Klant.Declarant = declarant);
				}
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}
		#endregion
	}
}
