/*
 * Lists work codes read-only, filtered by group, type, direct/indirect kind, active status and a
 * search text. Each filter setter queries the list again, so changing one selection gives a fresh
 * filtered list. The edit dialog handles creating and changing codes, and after it confirms the
 * same code is selected again by ID. The default active-status filter depends on a billing-data
 * access check that runs once per instance.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.ViewModels
{
	public class WerkcodesViewModel : WindowViewModel
	{
		private bool? heeftFacturatiegegevensToegang;
		public bool HeeftFacturatiegegevensToegang
		{
			get
			{
				// The nullable backing field caches the service answer, so the check runs only on
				// first read.
				if (!heeftFacturatiegegevensToegang.HasValue)
				{
					heeftFacturatiegegevensToegang = new WerkcodeService().HeeftFacturatiegegevensToegang();
				}
				return heeftFacturatiegegevensToegang.Value;
			}
		}

		private List<Werkcode> werkcodes;
		public List<Werkcode> Werkcodes
		{
			get { return werkcodes; }
			set
			{
				werkcodes = value;
				RaisePropertyChanged(nameof(Werkcodes));
			}
		}

		private Werkcode werkcode;
		public Werkcode Werkcode
		{
			get { return werkcode; }
			set
			{
				werkcode = value;
				RaisePropertyChanged(nameof(Werkcode));
			}
		}

		private string zoektekst = "";
		public string Zoektekst
		{
			get { return zoektekst; }
			set
			{
				// Retyping the same text skips the query; a new value reloads first, then
				// notifies.
				if (value == zoektekst)
				{
					return;
				}
				zoektekst = value;
				LoadWerkcodes();
				RaisePropertyChanged(nameof(Zoektekst));
			}
		}

		private Werkcodegroep werkcodegroep;
		public Werkcodegroep Werkcodegroep
		{
			get { return werkcodegroep; }
			set
			{
				// Unlike the search text, setting the group reloads even when the value is
				// unchanged; a null group means no group filter.
				werkcodegroep = value;
				LoadWerkcodes();
				RaisePropertyChanged(nameof(Werkcodegroep));
			}
		}

		/// <summary>
		/// Starts at false, which is the "Werkcode" entry in Werkcodetypen.
		/// </summary>
		private bool? isSubwerkcode = false;
		public bool? IsSubwerkcode
		{
			get { return isSubwerkcode; }
			set
			{
				isSubwerkcode = value;
				LoadWerkcodes();
				RaisePropertyChanged(nameof(IsSubwerkcode));
			}
		}
		
		/// <summary>
		/// Starts at true, which is the "Direct" entry in Werkcodesoorten.
		/// </summary>
		private bool? isDirect = true;
		public bool? IsDirect
		{
			get { return isDirect; }
			set
			{
				isDirect = value;
				LoadWerkcodes();
				RaisePropertyChanged(nameof(IsDirect));
			}
		}

		private bool? isActief;
		public bool? IsActief
		{
			get { return isActief; }
			set
			{
				// The equality guard stops a reload when the same status is selected again.
				if (value == isActief)
				{
					return;
				}
				isActief = value;
				LoadWerkcodes();
				RaisePropertyChanged(nameof(IsActief));
			}
		}
		
		private List<Werkcodegroep> werkcodegroepen;
		public List<Werkcodegroep> Werkcodegroepen
		{
			get { return werkcodegroepen; }
			set
			{
				werkcodegroepen = value;
				RaisePropertyChanged(nameof(Werkcodegroepen));
			}
		}
		
		/// <summary>
		/// Each option pairs a label with the nullable value bound to its filter; "Alles" carries
		/// null, which turns that filter off.
		/// </summary>
		private TextValuePair[] werkcodetypen = new[]
		{
			new TextValuePair("Werkcode", false),
			new TextValuePair("Subwerkcode", true),
			new TextValuePair("Alles", null)
		};
		public TextValuePair[] Werkcodetypen
		{
			get { return werkcodetypen; }
		}

		private TextValuePair[] werkcodesoorten = new[]
		{
			new TextValuePair("Direct", true),
			new TextValuePair("Indirect", false),
			new TextValuePair("Alles", null)
		};
		public TextValuePair[] Werkcodesoorten
		{
			get { return werkcodesoorten; }
		}

		private TextValuePair[] statussen = new[]
		{
			new TextValuePair("Actief in urenregistratie", true),
			new TextValuePair("Vervallen in urenregistratie", false),
			new TextValuePair("Alles", null)
		};
		public TextValuePair[] Statussen
		{
			get { return statussen; }
		}

		public ICommand CreateCommand { get; private set; }
		public ICommand SelectCommand { get; private set; }
		public ICommand DeleteCommand { get; private set; }

		public WerkcodesViewModel()
		{
			WindowTitle = "Werkcodes";
			IsReadOnly = true;
		}

		protected override void CreateCommands()
		{
			CreateCommand = new RelayCommand(param => Create());
			SelectCommand = new RelayCommand(param => Select());
			DeleteCommand = new RelayCommand(param => Delete(param as Werkcode), param => false);
		}

		protected override void LoadReadOnlyData()
		{
			Werkcodegroepen = DbContext.Werkcodegroepen.OrderBy(w => w.Naam).ToList();
		}

		protected override void LoadData()
		{
			// Writes the backing field directly, so no extra query or change notification happens
			// here: true with access, otherwise null so every status shows.
			isActief = HeeftFacturatiegegevensToegang ? true : (bool?)null;
			DbContext.Prijsperiodes.Load();
			DbContext.Tariefcodes.Load();
			DbContext.WerkcodeTariefcodes.Load();
			DbContext.Tariefcodebedragen.Load();
			LoadWerkcodes();
			base.LoadData();
		}

		private void LoadWerkcodes()
		{
			// Filter setters can run before the context exists; in that case the current list is
			// left as is.
			if (DbContext == null)
			{
				return;
			}
			// 0 stands for no group, so the first condition lets every group through.
			var werkcodegroepID = Werkcodegroep != null ? Werkcodegroep.ID : 0;
			// For example, IsDirect false keeps only codes whose IsIndirect is true, and a search
			// text of "12" keeps codes whose ID or description contains "12". Articles are
			// included so each row's linked articles come back in the same query.
			Werkcodes = DbContext.Werkcodes
				.Where(w => werkcodegroepID == 0 || w.WerkcodegroepID == werkcodegroepID)
				.WhereFilter(IsSubwerkcode)
				.Where(w => IsDirect == null || IsDirect == true && w.IsDirect || IsDirect == false && w.IsIndirect)
				.Where(w => IsActief == null || w.IsActief == IsActief)
				.Where(w => string.IsNullOrEmpty(Zoektekst) || w.ID.Contains(Zoektekst) || w.Omschrijving.Contains(Zoektekst))
				.Include(w => w.WerkcodeArtikelen.Select(wa => wa.Artikel))
				.OrderBy(w => w.ID)
				.ToList();
		}

		private void Create()
		{
			var dialogViewModel = new WerkcodeEditViewModel();
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				// Takes the confirmed dialog from the sender to get the new code's ID for
				// reselection after the reload.
				dialogViewModel = sender as WerkcodeEditViewModel;
				LoadData();
				Werkcode = Werkcodes.FirstOrDefault(w => w.ID == dialogViewModel.Werkcode.ID);
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void Select()
		{
			// Passes the selected code's ID and all currently listed IDs, so the list the dialog
			// gets depends on the active filters.
			var dialogViewModel = new WerkcodeEditViewModel(Werkcode.ID, Werkcodes.Select(w => w.ID).ToList());
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				ReloadModel();
				Werkcode = Werkcodes.FirstOrDefault(w => w.ID == dialogViewModel.Werkcode.ID);
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		private void Delete(Werkcode werkcode)
		{
			var result = WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, werkcode));
			// Anything but an explicit true answer cancels the delete.
			if (result != true)
			{
				return;
			}
			try
			{
				ValidateDelete(werkcode);
			}
			catch (ServiceException e)
			{
				WindowService.Current.ShowMessageDialog(e.Message);
				return;
			}
			// Removes and saves right away, then reloads the filtered list.
			DbContext.Werkcodes.Remove(werkcode);
			DbContext.Save();
			LoadData();
		}

		private void ValidateDelete(Werkcode werkcode)
		{
			if (werkcode.IsAdded)
			{
				return;
			}
		}

		protected override bool OnSaving()
		{
			try
			{
				// Snapshots tracked Werkcode entries in the Deleted state and validates each; a
				// ServiceException shows its message and makes the method return false.
				foreach (var entry in DbContext.ChangeTracker.Entries<Werkcode>().Where(e => e.State == System.Data.Entity.EntityState.Deleted).ToList())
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
