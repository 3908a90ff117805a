/*
 * A window view model lists price periods newest start date first and lets the user create, open
 * or delete one. Creating first shows a copy dialog when periods exist, then passes the chosen
 * base period and the two amount conversion functions to the edit dialog. After any edit dialog is
 * confirmed, ReloadModel runs and the edited period is reselected by ID from the refreshed list.
 * Deleting removes the period's dependent amounts and prices, recalculates end dates, saves once
 * and reloads.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
	public class PrijsperiodesViewModel : WindowViewModel
	{
		private List<Prijsperiode> _prijsperiodes;
		private Prijsperiode _prijsperiode;

		public PrijsperiodesViewModel()
		{
			WindowTitle = "Prijsperiodes";
			IsReadOnly = true;
		}

		public List<Prijsperiode> Prijsperiodes
		{
			get => _prijsperiodes;

			set
			{
				SetProperty(ref _prijsperiodes, value);
			}
		}

		public Prijsperiode Prijsperiode
		{
			get => _prijsperiode;

			set
			{
				SetProperty(ref _prijsperiode, value);
			}
		}

		public ICommand CreateCommand { get; private set; }
		public ICommand SelectCommand { get; private set; }
		public ICommand DeleteCommand { get; private set; }

		protected override void CreateCommands()
		{
			CreateCommand = new RelayCommand(execute => { Create(); });
			SelectCommand = new RelayCommand(execute => { Select(); });
			DeleteCommand = new RelayCommand(prijsperiode => { Delete(prijsperiode as Prijsperiode); });
		}

		protected override void LoadData()
		{
			Prijsperiodes = DbContext.Prijsperiodes.OrderByDescending(prijsperiode => prijsperiode.Startdatum).ToList();
			base.LoadData();
		}

		private void Create()
		{
			// Defaults used when no periods exist yet: the edit dialog then gets base ID 0 and
			// null calculators, because the copy dialog is skipped.
			int prijsperiodeBaseId = 0;
			Func<decimal, decimal> tariefcodeCalculator = null;
			Func<decimal, decimal> artikelCalculator = null;

			if (Prijsperiodes.Count > 0)
			{
				bool isDialogConfirmed = false;

				var viewModel = new PrijsperiodeCopyViewModel();
				viewModel.DialogConfirmed += (sender, eventArgs) =>
				{
					var model = sender as PrijsperiodeCopyViewModel;

					if (model != null)
					{
						// A confirmed dialog without a chosen base period also yields ID 0.
						prijsperiodeBaseId = model.PrijsperiodeBase?.ID ?? 0;
						tariefcodeCalculator = model.TariefcodeBedragconversie.BedragCalculator;
						artikelCalculator = model.ArtikelBedragconversie.BedragCalculator;
						isDialogConfirmed = true;
					}
				};

				WindowService.Current.ShowDialog(viewModel);

				// This check relies on DialogConfirmed having fired before ShowDialog returned;
				// closing the copy dialog without confirming aborts creation.
				if (!isDialogConfirmed)
				{
					return;
				}
			}

			var prijsperiodeEditViewModel = new PrijsperiodeEditViewModel(prijsperiodeBaseId, tariefcodeCalculator, artikelCalculator);
			prijsperiodeEditViewModel.DialogConfirmed += (sender, eventArgs) =>
			{
				var model = sender as PrijsperiodeEditViewModel;

				if (model != null)
				{
					ReloadModel();
					// Looks the period up again after the reload; if the ID is not in the new
					// list, the selection becomes null.
					Prijsperiode = Prijsperiodes.FirstOrDefault(prijsperiode => prijsperiode.ID == model.Prijsperiode.ID);
				}
			};

			WindowService.Current.ShowDialog(prijsperiodeEditViewModel);
		}

		private void Select()
		{
			// Passes the IDs of all listed periods in their current newest-first order along with
			// the selected ID.
			var prijsperiodeEditViewModel = new PrijsperiodeEditViewModel(Prijsperiode.ID, Prijsperiodes.Select(prijsperiode => prijsperiode.ID).ToList());
			prijsperiodeEditViewModel.DialogConfirmed += (sender, eventArgs) =>
			{
				var model = sender as PrijsperiodeEditViewModel;

				if (model != null)
				{
					ReloadModel();
					Prijsperiode = Prijsperiodes.FirstOrDefault(prijsperiode => prijsperiode.ID == model.Prijsperiode.ID);
				}
			};

			WindowService.Current.ShowDialog(prijsperiodeEditViewModel);
		}

		private void Delete(Prijsperiode prijsperiode)
		{
			int tariefcodeCount = DbContext.Tariefcodebedragen.Count(tariefcodebedrag => tariefcodebedrag.PrijsperiodeID == prijsperiode.ID);
			int artikelCount = DbContext.Artikelprijzen.Count(artikelprijs => artikelprijs.PrijsperiodeID == prijsperiode.ID);
			var message = $"De prijsperiode {prijsperiode} bevat {tariefcodeCount} tariefcodes en {artikelCount} artikelen. \r\n\r\nWeet u zeker dat u deze prijsperiode wilt verwijderen?";

			// A null dialog result counts as not confirmed, so nothing is deleted.
			if (!WindowService.Current.ShowConfirmationDialog(message).GetValueOrDefault())
			{
				return;
			}

			// ToList materializes the matches before removing, so the query is not enumerated
			// while the set is being changed.
			foreach (var tariefcodebedrag in DbContext.Tariefcodebedragen.Where(tariefcodebedrag => tariefcodebedrag.PrijsperiodeID == prijsperiode.ID).ToList())
			{
				DbContext.Tariefcodebedragen.Remove(tariefcodebedrag);
			}

			foreach (var artikelprijs in DbContext.Artikelprijzen.Where(artikelprijs => artikelprijs.PrijsperiodeID == prijsperiode.ID).ToList())
			{
				DbContext.Artikelprijzen.Remove(artikelprijs);
			}

			DbContext.Prijsperiodes.Remove(prijsperiode);

			var prijsperiodeService = new PrijsperiodeService();
			// Runs before Save so the recalculated end dates are written in the same save as the
			// removals.
			prijsperiodeService.CalculateEinddatums(DbContext.Prijsperiodes.Local.ToList());

			DbContext.Save();
			LoadData();
		}
	}
}
