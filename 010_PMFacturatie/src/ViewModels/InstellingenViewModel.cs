/*
 * Shows facturatie settings: a name-sorted list of entities to pick from, plus two switches that
 * are read from and written to InstellingenHelperService on every get and set. LoadData fills the
 * list, and SelectCommand opens an edit dialog for the selected entity, then reloads and reselects
 * it once the dialog is confirmed. Changing the negatief-saldo switch first needs a successful
 * admin password dialog.
 */
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.BusinessLogic;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
	public class InstellingenViewModel : WindowViewModel
	{
		#region Entiteiten

		private List<Entiteit> entiteiten;
		public List<Entiteit> Entiteiten
		{
			get => this.entiteiten;
			set
			{
				this.entiteiten = value;
				this.RaisePropertyChanged("Entiteiten");
			}
		}

		private Entiteit entiteit;
		public Entiteit Entiteit
		{
			get => this.entiteit;
			set
			{
				this.entiteit = value;
				this.RaisePropertyChanged("Entiteit");
			}
		}
		#endregion

		public ICommand SelectCommand { get; private set; }

		public bool IsFacturatieObvMedewerker
		{
			get => InstellingenHelperService.GetIsFacturatieObvMedewerker();
			set
			{
				InstellingenHelperService.SetIsFacturatieObvMedewerker(value);
				this.RaisePropertyChanged("IsObvMedewerker");
			}
		}

		public bool IsNegatiefSaldoFactureren
		{
			get => InstellingenHelperService.GetIsNegatiefSaldoFactureren();
			set
			{
				var dialogViewModel = new PmAdminWachtwoordViewModel();
				WindowService.Current.ShowDialog(dialogViewModel);
				// If the password dialog ends without a login, nothing is stored and no change is
				// raised, so the setting keeps its stored value.
				if (!dialogViewModel.IsAangemeld)
				{
					return;
				}

				InstellingenHelperService.SetIsNegatiefSaldoFactureren(value);
				this.RaisePropertyChanged(nameof(this.IsNegatiefSaldoFactureren));
				// Keeps the invoicing filter in step with the setting: true clears the filter to
				// null, and false sets it to false.
				ApplicationState.Current.FiltersFactureren.IsNegatiefSaldo = value ? null : (bool?)false;
			}
		}

		public InstellingenViewModel()
		{
			this.WindowTitle = "Facturatie instellingen";
			this.IsReadOnly = true;
		}

		protected override void CreateCommands()
		{
			this.SelectCommand = new RelayCommand(
				param => this.Select());
		}

		protected override void LoadData()
		{
			// The templates are loaded into the context first, so they are already tracked when
			// the entities are queried next.
			this.DbContext.Factuursjablonen
				.Load();

			this.Entiteiten = this.DbContext.Entiteiten
				.OrderBy(e => e.Naam)
				.ToList();

			base.LoadData();
		}

		private void Select()
		{
			if (this.Entiteit == null)
			{
				return;
			}

			// The dialog gets the ID of the selected entity and the IDs of every listed entity.
			var dialogViewModel = new EntiteitEditViewModel(
				this.Entiteit.ID,
				this.Entiteiten.Select(e => e.ID).ToList());

			// After a confirm, the list is rebuilt with new objects, so the selection has to be
			// found again by ID. If that ID is no longer listed, FirstOrDefault leaves Entiteit
			// null.
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				// Entiteit is wellicht toegevoegd, dus ververs alle Entiteiten in het model.
				this.ReloadModel();

				// En selecteer de net gewijzigde Entiteit.
				this.Entiteit = this.Entiteiten.FirstOrDefault(p => p.ID == dialogViewModel.Entiteit.ID);
			};

			WindowService.Current
				.ShowDialog(dialogViewModel);
		}
	}
}
