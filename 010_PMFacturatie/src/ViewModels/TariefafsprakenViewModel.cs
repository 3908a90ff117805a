/*
 * Lists the customers (Relatie) and the KlantTariefgroep rows that have at least one
 * Werkcodetarieven, Artikelprijzen or Personeelstarieven entry, and lets the user open, create or
 * delete those agreements. The customer list can be narrowed by an optional Relatie and an
 * optional Entiteit, and setting either one reruns LoadRelaties. Each list setter subscribes to
 * its items' PropertyChanged, so ticking a row clears the current row and refreshes the matching
 * "all selected" flag. Create and edit go to a TariefafspraakViewModel with an ID and a flag that
 * is true when the ID is a tariff group. Delete asks for confirmation and then removes the rows
 * with SQL.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;

using BRANODEX;
using BRANODEX.Facturatie.Domain;
using BRANODEX.CompositeControls;

namespace PM_Facturatie.ViewModels
{
	public class TariefafsprakenViewModel : PM_Facturatie.MVVM.WindowViewModel
	{
		private int selectedTabIndex;
		private List<Relatie> relaties;
		private Relatie currentRelatie;
		/// <summary>
		/// Optional filters for the customer list; null means no filter, and LoadRelaties turns it
		/// into ID 0.
		/// </summary>
		private Relatie relatie;
		private Entiteit entiteit;
		private List<KlantTariefgroep> tariefgroepen;
		private KlantTariefgroep currentTariefgroep;

		public int SelectedTabIndex
		{
			get
			{
				return selectedTabIndex;
			}
			set
			{
				selectedTabIndex = value;
				RaisePropertyChanged("SelectedTabIndex");
			}
		}

		public List<Relatie> Relaties
		{
			get
			{
				return relaties;
			}
			set
			{
				// Handlers are detached before IsAlleRelatiesSelected is reset, so unticking every
				// old item does not call OnRelatiePropertyChanged on a list that is about to be
				// dropped.
				if (relaties != null)
				{
					relaties.ForEach(r => { r.PropertyChanged -= OnRelatiePropertyChanged; });
					IsAlleRelatiesSelected = false;
				}

				relaties = value;

				if (relaties != null)
				{
					relaties.ForEach(r => { r.PropertyChanged += OnRelatiePropertyChanged; });
				}

				RaisePropertyChanged(nameof(Relaties));
			}
		}

		public Relatie CurrentRelatie
		{
			get
			{
				return currentRelatie;
			}
			set
			{
				currentRelatie = value;
				RaisePropertyChanged(nameof(CurrentRelatie));
			}
		}

		public Relatie Relatie
		{
			get
			{
				return relatie;
			}
			set
			{
				relatie = value;
				// Changing the filter reloads the customer list straight away, before the change
				// is announced.
				LoadRelaties();
				RaisePropertyChanged(nameof(Relatie));
			}
		}

		public Entiteit Entiteit
		{
			get
			{
				return entiteit;
			}
			set
			{
				entiteit = value;
				LoadRelaties();
				RaisePropertyChanged(nameof(Entiteit));
			}
		}

		public List<KlantTariefgroep> Tariefgroepen
		{
			get
			{
				return tariefgroepen;
			}
			set
			{
				// Same swap as Relaties: detach from the old items, untick them, then attach to
				// the new ones.
				if (tariefgroepen != null)
				{
					tariefgroepen.ForEach(t => { t.PropertyChanged -= OnTariefgroepPropertyChanged; });
					IsAlleTariefgroepenSelected = false;
				}

				tariefgroepen = value;

				if (tariefgroepen != null)
				{
					tariefgroepen.ForEach(t => { t.PropertyChanged += OnTariefgroepPropertyChanged; });
				}

				RaisePropertyChanged(nameof(Tariefgroepen));
			}
		}

		public KlantTariefgroep CurrentTariefgroep
		{
			get
			{
				return currentTariefgroep;
			}
			set
			{
				currentTariefgroep = value;
				RaisePropertyChanged(nameof(CurrentTariefgroep));
			}
		}

		/// <summary>
		/// False for a null or empty list, so an empty list never shows as all selected.
		/// </summary>
		public bool IsAlleRelatiesSelected
		{
			get
			{
				if (Relaties == null || Relaties.Count == 0)
				{
					return false;
				}

				return Relaties.All(r => r.IsSelected);
			}
			set
			{
				// Each item stays subscribed, so every IsSelected change also runs
				// OnRelatiePropertyChanged. With 3 rows that gives 3 extra notifications, plus the
				// one below.
				Relaties.ForEach(r => { r.IsSelected = value; });
				RaisePropertyChanged(nameof(IsAlleRelatiesSelected));
			}
		}

		public bool IsAlleTariefgroepenSelected
		{
			get
			{
				if (Tariefgroepen == null || Tariefgroepen.Count == 0)
				{
					return false;
				}

				return Tariefgroepen.All(t => t.IsSelected);
			}
			set
			{
				Tariefgroepen.ForEach(t => { t.IsSelected = value; });
				RaisePropertyChanged(nameof(IsAlleTariefgroepenSelected));
			}
		}

		#region Commands
		public ICommand SelectRelatieCommand { get; private set; }

		public ICommand ClearRelatieCommand { get; private set; }

		public ICommand SelectEntiteitCommand { get; private set; }

		public ICommand ClearEntiteitCommand { get; private set; }

		public ICommand CreateRelatieAfspraakCommand { get; private set; }

		public ICommand EditRelatieAfspraakCommand { get; private set; }

		public ICommand DeleteRelatieAfsprakenCommand { get; private set; }

		public ICommand CreateTariefgroepAfspraakCommand { get; private set; }

		public ICommand EditTariefgroepAfspraakCommand { get; private set; }

		public ICommand DeleteTariefgroepAfsprakenCommand { get; private set; }
		#endregion

		public TariefafsprakenViewModel()
		{
			this.WindowTitle = "Tariefafspraken";
			this.IsReadOnly = true;
		}

		protected override void CreateCommands()
		{
			this.SelectRelatieCommand = new RelayCommand(param => this.SelectRelatie());
			// Clear can only run while a filter is set.
			this.ClearRelatieCommand = new RelayCommand(param => this.Relatie = null, param => this.Relatie != null);

			this.SelectEntiteitCommand = new RelayCommand(param => this.SelectEntiteit());
			this.ClearEntiteitCommand = new RelayCommand(param => this.Entiteit = null, param => this.Entiteit != null);

			this.CreateRelatieAfspraakCommand = new RelayCommand(param => this.CreateRelatieAfspraak());
			// The row comes in as the command parameter; anything that is not a Relatie arrives as
			// null.
			this.EditRelatieAfspraakCommand = new RelayCommand(param => this.EditRelatieAfspraak(param as Relatie));
			// Delete is enabled only while at least one customer row is ticked.
			this.DeleteRelatieAfsprakenCommand = new RelayCommand(param => this.DeleteRelatieAfspraken(), param => this.Relaties != null && this.Relaties.Any(r => r.IsSelected));

			this.CreateTariefgroepAfspraakCommand = new RelayCommand(param => this.CreateTariefgroepAfspraak());
			this.EditTariefgroepAfspraakCommand = new RelayCommand(param => this.EditTariefgroepAfspraak(param as KlantTariefgroep));
			this.DeleteTariefgroepAfsprakenCommand = new RelayCommand(param => this.DeleteTariefgroepAfspraken(), param => this.Tariefgroepen != null && this.Tariefgroepen.Any(t => t.IsSelected));
		}

		protected override void LoadData()
		{
			this.DbContext.Entiteiten.Load();
			this.DbContext.KlantTariefgroepen.Load();

			LoadRelaties();
			LoadTariefgroepen();

			base.LoadData();
		}

		private void LoadRelaties()
		{
			// An ID of 0 switches off the matching Where clause. For example, with Entiteit ID 5
			// and no Relatie, the list holds every customer with EntiteitID 5 that has any rate.
			int relatieID = (this.Relatie != null) ? this.Relatie.ID : 0;
			int entiteitID = (this.Entiteit != null) ? this.Entiteit.ID : 0;

			// Customers whose Klant has IsVervallen set are left out. Klant is loaded together
			// with each customer, and the list is sorted by Zoekcode.
			this.Relaties = this.DbContext.Relaties
				.Where(r => !r.Klant.IsVervallen)
				.Where(r => relatieID == 0 || r.ID == relatieID)
				.Where(r => entiteitID == 0 || r.EntiteitID == entiteitID)
				.Where(r => r.Werkcodetarieven.Any() || r.Artikelprijzen.Any() || r.Personeelstarieven.Any())
				.Include(r => r.Klant)
				.OrderBy(r => r.Zoekcode)
				.ToList();
		}

		private void LoadTariefgroepen()
		{
			// Tariff groups are not narrowed by the Relatie or Entiteit filter and are sorted by
			// Naam.
			this.Tariefgroepen = this.DbContext.KlantTariefgroepen
				.Where(t => t.Werkcodetarieven.Any() || t.Artikelprijzen.Any() || t.Personeelstarieven.Any())
				.OrderBy(t => t.Naam)
				.ToList();
		}

		private void SelectRelatie()
		{
			var filter = new ZoekRelatieFilter
			{
				IsOrganisatieKlantOn = true,
				IsParticuliereKlantOn = true
			};

			var dialog = new ZoekRelatie(filter);

			// A cancelled or closed dialog (false or null) leaves the current filter unchanged.
			if (!dialog.ShowDialog().GetValueOrDefault())
			{
				return;
			}

			// The chosen customer is looked up in the context, so it becomes the filter even when
			// it is not in the loaded list. While a customer filter is set, the list holds only
			// that customer.
			this.Relatie = this.DbContext.Relaties.SingleOrDefault(r => r.ID == dialog.CurrentRelatie.ID);
		}

		private void SelectEntiteit()
		{
			var dialogViewModel = new EntiteitSelectViewModel();
			// Entiteit is set only when the dialog is confirmed, and through its setter this
			// reloads the customer list.
			dialogViewModel.DialogConfirmed += (sender, ev) =>
			{
				dialogViewModel		= sender as EntiteitSelectViewModel;
				this.Entiteit		= dialogViewModel.CurrentEntiteit;
			};

			MVVM.WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void CreateRelatieAfspraak()
		{
			// Both organisation and private customers can be picked as the target of a new
			// agreement.
			var dialog = new ZoekRelatie(new ZoekRelatieFilter { IsOrganisatieKlantOn = true, IsParticuliereKlantOn = true });

			if (!dialog.ShowDialog().GetValueOrDefault())
			{
				return;
			}

			// false marks the ID as a Relatie ID; the tariff group paths pass true.
			TariefafspraakViewModel tariefafspraakViewModel = new TariefafspraakViewModel(dialog.CurrentRelatie.ID, false);

			MVVM.WindowService.Current.GoTo(tariefafspraakViewModel);
		}

		private void EditRelatieAfspraak(Relatie relatie)
		{
			TariefafspraakViewModel tariefafspraakViewModel = new TariefafspraakViewModel(relatie.ID, false);

			MVVM.WindowService.Current.GoTo(tariefafspraakViewModel);
		}

		private void DeleteRelatieAfspraken()
		{
			// A null result counts as no, just like an explicit refusal.
			bool? confirmation = MVVM.WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u de geselecteerde afspraken wilt verwijderen?");
			if (!confirmation.GetValueOrDefault())
			{
				return;
			}

			// The ticked rows are copied before the loop, and each row's handler is detached
			// before its agreements are removed.
			foreach (var relatie in this.Relaties.Where(r => r.IsSelected).ToList())
			{
				relatie.PropertyChanged -= OnRelatiePropertyChanged;
				DeleteRelatieAfspraak(relatie);
			}

			this.ReloadModel();
		}

		/// <summary>
		/// The rows of all three rate tables are deleted by RelatieID with ExecuteSqlCommand, which
		/// passes {0} as a parameter and does not go through the context's tracked entities. A
		/// table with no rows for this customer simply has nothing deleted.
		/// </summary>
		private void DeleteRelatieAfspraak(Relatie relatie)
		{
			string sql = "DELETE from tblKlantWerkcodetarieven WHERE RelatieID = {0}";
			this.DbContext.Database.ExecuteSqlCommand(sql, relatie.ID);

			sql = "DELETE from tblKlantArtikelprijzen WHERE RelatieID = {0}";
			this.DbContext.Database.ExecuteSqlCommand(sql, relatie.ID);

			sql = "DELETE from tblKlantPersoneelstarieven WHERE RelatieID = {0}";
			this.DbContext.Database.ExecuteSqlCommand(sql, relatie.ID);
		}

		private void CreateTariefgroepAfspraak()
		{
			var dialogViewModel = new TariefgroepSelectViewModel();
			dialogViewModel.DialogConfirmed += (sender, ev) =>
			{
				// Navigation happens only inside the confirm handler, so cancelling the picker
				// creates nothing.
				TariefafspraakViewModel tariefafspraakViewModel = new TariefafspraakViewModel(dialogViewModel.CurrentTariefgroep.ID, true);

				MVVM.WindowService.Current.GoTo(tariefafspraakViewModel);
			};

			MVVM.WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void EditTariefgroepAfspraak(KlantTariefgroep tariefgroep)
		{
			// true marks the ID as a KlantTariefgroep ID.
			TariefafspraakViewModel tariefafspraakViewModel = new TariefafspraakViewModel(tariefgroep.ID, true);

			MVVM.WindowService.Current.GoTo(tariefafspraakViewModel);
		}

		private void DeleteTariefgroepAfspraken()
		{
			bool? confirmation = MVVM.WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u de geselecteerde afspraken wilt verwijderen?");

			if (!confirmation.GetValueOrDefault())
			{
				return;
			}

			// Same order as for customers: take a snapshot of the ticked rows, detach each one,
			// delete, then reload.
			foreach (var tariefgroep in this.Tariefgroepen.Where(t => t.IsSelected).ToList())
			{
				tariefgroep.PropertyChanged -= OnTariefgroepPropertyChanged;
				DeleteTariefgroepAfspraak(tariefgroep);
			}

			this.ReloadModel();
		}

		/// <summary>
		/// Same three deletes as DeleteRelatieAfspraak, but matched on TariefgroepID.
		/// </summary>
		private void DeleteTariefgroepAfspraak(KlantTariefgroep tariefgroep)
		{
			string sql = "DELETE from tblKlantWerkcodetarieven WHERE TariefgroepID = {0}";
			this.DbContext.Database.ExecuteSqlCommand(sql, tariefgroep.ID);

			sql = "DELETE from tblKlantArtikelprijzen WHERE TariefgroepID = {0}";
			this.DbContext.Database.ExecuteSqlCommand(sql, tariefgroep.ID);

			sql = "DELETE from tblKlantPersoneelstarieven WHERE TariefgroepID = {0}";
			this.DbContext.Database.ExecuteSqlCommand(sql, tariefgroep.ID);
		}

		/// <summary>
		/// Runs only for IsSelected changes raised by a Relatie. Ticking clears CurrentRelatie and
		/// re-raises IsAlleRelatiesSelected, so the "all" checkbox follows each single tick.
		/// </summary>
		private void OnRelatiePropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			if (!(sender is Relatie))
			{
				return;
			}

			if (e.PropertyName == "IsSelected")
			{
				this.CurrentRelatie = null;
				this.RaisePropertyChanged(nameof(IsAlleRelatiesSelected));
			}
		}

		/// <summary>
		/// The same handling as OnRelatiePropertyChanged, applied to the tariff group list.
		/// </summary>
		private void OnTariefgroepPropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			if (!(sender is KlantTariefgroep))
			{
				return;
			}

			if (e.PropertyName == "IsSelected")
			{
				this.CurrentTariefgroep = null;
				this.RaisePropertyChanged(nameof(IsAlleTariefgroepenSelected));
			}
		}
	}
}
