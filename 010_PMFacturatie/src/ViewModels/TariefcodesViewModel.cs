/*
 * Lists tariff codes read-only, opens an edit dialog to create or change one, and deletes a code
 * together with its amounts once it passes reference checks. After each dialog confirms or a
 * delete saves, the list is reloaded and the edited code is selected again by ID. Deletes are
 * checked the same way when made directly and when pending Deleted entries are found before a
 * save.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.ViewModels
{
	public class TariefcodesViewModel : WindowViewModel
	{
		private List<Tariefcode> tariefcodes;
		public List<Tariefcode> Tariefcodes
		{
			get { return tariefcodes; }
			set
			{
				tariefcodes = value;
				RaisePropertyChanged(nameof(Tariefcodes));
			}
		}

		private Tariefcode tariefcode;
		public Tariefcode Tariefcode
		{
			get { return tariefcode; }
			set
			{
				tariefcode = value;
				RaisePropertyChanged(nameof(Tariefcode));
			}
		}

		public ICommand CreateCommand { get; private set; }
		public ICommand SelectCommand { get; private set; }
		public ICommand DeleteCommand { get; private set; }

		public TariefcodesViewModel()
		{
			WindowTitle = "Tariefcodes";
			IsReadOnly = true;
		}

		protected override void CreateCommands()
		{
			CreateCommand = new RelayCommand(param => Create());
			SelectCommand = new RelayCommand(param => Select());
			DeleteCommand = new RelayCommand(param => Delete(param as Tariefcode));
		}

		protected override void LoadData()
		{
			// Loading price periods and tariff amounts first puts the related rows in the context
			// before the codes are read and bound.
			DbContext.Prijsperiodes.Load();
			DbContext.Tariefcodebedragen.Load();
			// Ordering by ID fixes the row order after each reload.
			Tariefcodes = DbContext.Tariefcodes.OrderBy(t => t.ID).ToList();
			base.LoadData();
		}

		private void Create()
		{
			var dialogViewModel = new TariefcodeEditViewModel();
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				// Reads the confirmed dialog back from the sender so its saved code's ID can be
				// looked up after the reload.
				dialogViewModel = sender as TariefcodeEditViewModel;
				LoadData();
				Tariefcode = Tariefcodes.FirstOrDefault(a => a.ID == dialogViewModel.Tariefcode.ID);
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void Select()
		{
			// Passes the selected code's ID and every listed ID to the edit dialog.
			var dialogViewModel = new TariefcodeEditViewModel(Tariefcode.ID, Tariefcodes.Select(t => t.ID).ToList());
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				ReloadModel();
				Tariefcode = Tariefcodes.FirstOrDefault(a => a.ID == dialogViewModel.Tariefcode.ID);
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void Delete(Tariefcode tariefcode)
		{
			var result = WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, tariefcode));
			// Anything but an explicit true answer aborts before any check or change.
			if (result != true)
			{
				return;
			}
			try
			{
				ValidateDelete(tariefcode);
			}
			catch (ServiceException e)
			{
				WindowService.Current.ShowMessageDialog(e.Message);
				return;
			}
			// Dependent amounts are removed before the code itself, within the same save.
			foreach (var tariefcodebedrag in DbContext.Tariefcodebedragen.Where(t => t.TariefcodeID == tariefcode.ID).ToList())
			{
				DbContext.Tariefcodebedragen.Remove(tariefcodebedrag);
			}
			DbContext.Tariefcodes.Remove(tariefcode);
			DbContext.Save();
			LoadData();
		}

		private void ValidateDelete(Tariefcode tariefcode)
		{
			// A code flagged IsAdded skips the reference checks below.
			if (tariefcode.IsAdded)
			{
				return;
			}
			// The first reference found, checked in the order personnel, work codes, day
			// registrations, throws with the denial text.
			if (DbContext.PersoneelTariefcodes.Any(p => p.TariefcodeID == tariefcode.ID))
			{
				throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, tariefcode));
			}
			if (DbContext.WerkcodeTariefcodes.Any(w => w.TariefcodeID == tariefcode.ID))
			{
				throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, tariefcode));
			}
			if (DbContext.Dagregistraties.Any(d => d.TariefcodeID == tariefcode.ID))
			{
				throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, tariefcode));
			}
		}

		protected override bool OnSaving()
		{
			try
			{
				// ToList snapshots the Deleted entries before validating; the first failure shows
				// its message and makes the method return false.
				foreach (var entry in DbContext.ChangeTracker.Entries<Tariefcode>().Where(e => e.State == System.Data.Entity.EntityState.Deleted).ToList())
				{
					var entity = entry.Entity;
					ValidateDelete(entity);
				}
			}
			catch (ServiceException e)
			{
				WindowService.Current.ShowMessageDialog(e.Message);
				return false;
			}
			return true;
		}
	}
}
