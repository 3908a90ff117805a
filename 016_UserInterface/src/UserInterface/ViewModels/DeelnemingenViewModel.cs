/*
 * Manages the subsidiary links (RelatieDochter rows) of the relation held in ApplicationState.
 * LoadReadOnlyData reads the allowed subcodes once. LoadData loads the rows into the DbContext and
 * binds the list to the context's Local collection, so adds and removes go straight to the
 * context. OnLoaded needs both of these: it matches each row's SubID to a Subcode object. The
 * commands then edit the rows, and OnSaving clears whichever half of each row's data its
 * HasDochterForeignKey flag does not use.
 */
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Services;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
	public class DeelnemingenViewModel : WindowViewModel
	{
		/// <summary>
		/// The context's Local collection, so the view shows exactly the rows the context tracks.
		/// </summary>
		private ObservableCollection<RelatieDochter> relatieDochters;
		private RelatieDochter currentRelatieDochter;
		/// <summary>
		/// Subcodes allowed for the current relation; used by both OnLoaded and SelectSubcode.
		/// </summary>
		private List<Subcode> subcodes;
		public ObservableCollection<RelatieDochter> RelatieDochters
		{
			get => this.relatieDochters;
			set
			{
				this.relatieDochters = value;
				RaisePropertyChanged("RelatieDochters");
			}
		}
		public RelatieDochter CurrentRelatieDochter
		{
			get => this.currentRelatieDochter;
			set
			{
				this.currentRelatieDochter = value;
				// Hooks the newly selected row, so switching its TeConsolideren clears its
				// subcode.
				ListenForEvents(this.currentRelatieDochter);
				RaisePropertyChanged("CurrentRelatieDochter");
			}
		}
		public ICommand CreateRelatieDochterCommand { get; private set; }
		public ICommand DeleteRelatieDochterCommand { get; private set; }
		public ICommand SelectDochterCommand { get; private set; }
		public ICommand SelectSubcodeCommand { get; private set; }
		public ICommand ClearSubcodeCommand { get; private set; }

		public DeelnemingenViewModel ()
		{
			this.WindowTitle = "Deelnemingen";
			this.WindowSubTitle = ApplicationState.Current.Relatie.ToString();
			this.WindowSubSubTitle = ApplicationState.Current.Relatie.RelatieTypeInformatie;
			// Editing is blocked unless the user has mutation rights on the deelnemingen part.
			this.IsReadOnly = !AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.ONDERDEEL_DEELNEMINGEN);
		}

		protected override void CreateCommands()
		{
			base.CreateCommands();
			// Creating a new row is only allowed while the view model is valid.
			CreateRelatieDochterCommand = new RelayCommand(param => CreateRelatieDochter(), param => IsValid);
			DeleteRelatieDochterCommand = new RelayCommand(param => DeleteRelatieDochter(param as RelatieDochter));
			SelectDochterCommand = new RelayCommand(param => SelectDochter());
			SelectSubcodeCommand = new RelayCommand(param => SelectSubcode(param as RelatieDochter));
			// Clearing is enabled only when the current row has a subcode, but the parameter is
			// the row it acts on.
			ClearSubcodeCommand = new RelayCommand(
				param => (param as RelatieDochter).Subcode = null,
				param => this.CurrentRelatieDochter != null && this.CurrentRelatieDochter.Subcode != null);
		}

		protected override void LoadReadOnlyData()
		{
			var subcodeService = new SubcodeService(DbContext);
			// Stored as a list so OnLoaded and SelectSubcode can filter it in memory many times
			// without new queries.
			this.subcodes = subcodeService.GetSubcodesForDeelneming(ApplicationState.Current.Relatie.ID).ToList();
		}

		protected override void LoadData()
		{
			// The Includes bring in the subsidiary's Klant and its addresses with countries, so
			// the rows can show them.
			this.DbContext.RelatieDochters
				.Where(r => r.RelatieID == ApplicationState.Current.Relatie.ID)
				.Include(r => r.Dochter.Klant)
				.Include(r => r.Dochter.RelatieAdressen.Select(ra => ra.Adres.Land))
				.Load();

			this.RelatieDochters = this.DbContext.RelatieDochters.Local;

			base.LoadData();
		}

		protected override void OnLoaded()
		{
			foreach (RelatieDochter relatieDochter in this.RelatieDochters)
			{
				if (relatieDochter.SubID > 0)
				{
					// A row's subcode must match its type: consolidation subcodes when
					// TeConsolideren is true, otherwise deelneming subcodes. For example, a row
					// with TeConsolideren false and SubID 7 gets the Deelneming subcode with ID 7,
					// or null if none exists.
					relatieDochter.Subcode = this.subcodes
						.Where(s => relatieDochter.TeConsolideren && s.Type == SubcodeType.Consolidatie
							|| !relatieDochter.TeConsolideren && s.Type == SubcodeType.Deelneming
						)
						.FirstOrDefault(s => s.ID == relatieDochter.SubID);
				}
			}

			// Runs after every Subcode assignment above.
			this.DbContext.AcceptContextChanges();
		}

		private void CreateRelatieDochter()
		{
			// New rows start linked to a subsidiary relation (not free text) and marked for
			// consolidation.
			RelatieDochter relatieDochter = new RelatieDochter() { RelatieID = ApplicationState.Current.Relatie.ID, HasDochterForeignKey = true, TeConsolideren = true };
			// The flag is set only for the duration of the Add, so it affects this addition alone.
			this.SelectAddedEntitiesInList = true;
			this.DbContext.RelatieDochters.Add(relatieDochter);
			this.SelectAddedEntitiesInList = false;
		}

		private void DeleteRelatieDochter(RelatieDochter relatieDochter)
		{
			bool? result = WindowService.Current.ShowConfirmationDialog(
								String.Format(Teksten.DeleteConfirmation, relatieDochter.DochterDisplayName));

			// A null dialog result counts the same as a refusal.
			if (result != true)
			{
				return;
			}
			// Removing from the DbSet also removes the row from the bound Local list.
			DbContext.RelatieDochters.Remove(relatieDochter);
		}

		private void SelectDochter()
		{
			var dialogViewModel = new RelatieSelectViewModel(RelatieFilterType.Relaties);
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				dialogViewModel = sender as RelatieSelectViewModel;
				// Reloads the chosen relation through this view model's own context, with Klant
				// and addresses, rather than using the dialog's instance.
				this.CurrentRelatieDochter.Dochter = this.DbContext.Relaties
					.Where(r => r.ID == dialogViewModel.CurrentRelatie.ID)
					.Include(r => r.Klant)
					.Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
					.SingleOrDefault();
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void SelectSubcode(RelatieDochter relatieDochter)
		{
			if (relatieDochter == null)
			{
				return;
			}

			// In EF6, Local holds only non-deleted entries, so subcodes of deleted rows become
			// free again. Rows without a subcode add null, which does not affect the result.
			var geselecteerdeSubcodes = this.DbContext.RelatieDochters.Local.Where(r => !ReferenceEquals(r, relatieDochter)).Select(r => r.Subcode);
			// Example: if row A holds consolidation subcode X, opening the picker for row B (also
			// consolidating) offers every consolidation subcode except X.
			var subcodes = this.subcodes
				.Where(s => relatieDochter.TeConsolideren && s.Type == SubcodeType.Consolidatie || !relatieDochter.TeConsolideren && s.Type == SubcodeType.Deelneming)
				.Except(geselecteerdeSubcodes)
				.ToList();
			var dialogViewModel = new SubcodeSelectViewModel(subcodes);
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				dialogViewModel = sender as SubcodeSelectViewModel;
				relatieDochter.Subcode = dialogViewModel.CurrentSubcode;
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void ListenForEvents(RelatieDochter relatieDochter)
		{
			if (relatieDochter == null)
			{
				return;
			}

			// A new subcode type is needed when TeConsolideren changes, so any subcode already
			// chosen is dropped.
			relatieDochter.PropertyChanged += (sender, e) =>
			{
				relatieDochter = sender as RelatieDochter;


				if (e.PropertyName == "TeConsolideren")
				{
					relatieDochter.Subcode = null;
				}
			};
		}

		/// <summary>
		/// A row keeps either the subsidiary link or the free-text name, place and chamber of
		/// commerce number, never both. This method always returns true.
		/// </summary>
		protected override bool OnSaving()
		{
			foreach (var relatieDochter in this.RelatieDochters)
			{
				if (relatieDochter.HasDochterForeignKey)
				{
					relatieDochter.Naam = null;
					relatieDochter.Vestigingsplaats = null;
					relatieDochter.KvkNummer = null;
				}
				else
				{
					relatieDochter.Dochter = null;
				}
			}
			return true;
		}
	}

}
