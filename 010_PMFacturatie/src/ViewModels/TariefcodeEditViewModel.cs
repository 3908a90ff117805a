/*
 * Provides a dialog for creating or editing one tariff code and choosing which price periods it
 * has an amount for. LoadData loads the price periods, then either adds a new Tariefcode or loads
 * the one matching tariefcodeID. It then builds one list holding the stored amounts, marked
 * selected, and unselected placeholders for the remaining periods. Toggling IsSelected on a list
 * item adds the item to the context or removes it. The previous/next commands move through
 * tariefcodeIDs and save pending changes before switching.
 */
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
	public class TariefcodeEditViewModel : DialogViewModel
	{
		#region fields

		private string tariefcodeID;
		/// <summary>
		/// Ordered IDs used for previous/next navigation; null when the parameterless constructor
		/// is used, which keeps both commands disabled.
		/// </summary>
		private List<string> tariefcodeIDs;
		private Tariefcode tariefcode;
		private ObservableCollection<Tariefcodebedrag> tariefcodebedragen;

		#endregion

		#region properties

		public Tariefcode Tariefcode
		{
			get { return tariefcode; }
			set
			{
				tariefcode = value;
				RaisePropertyChanged("Tariefcode");
			}
		}

		public ObservableCollection<Tariefcodebedrag> Tariefcodebedragen
		{
			get { return tariefcodebedragen; }
			set
			{
				// als er tweemaal op 'Opnieuw laden' wordt gedrukt, dan moet de eerdere eventhandler van de tariefcodebedragen verwijderd worden
				if (tariefcodebedragen != null)
				{
					foreach (var tariefcodebedrag in tariefcodebedragen)
						tariefcodebedrag.PropertyChanged -= OnTariefcodebedragPropertyChanged;
				}

				tariefcodebedragen = value;

				if (tariefcodebedragen != null)
				{
					foreach (var tariefcodebedrag in tariefcodebedragen)
						tariefcodebedrag.PropertyChanged += OnTariefcodebedragPropertyChanged;
				}

				RaisePropertyChanged("Tariefcodebedragen");
			}
		}

		public ICommand VorigeCommand { get; private set; }
		public ICommand VolgendeCommand { get; private set; }

		#endregion

		#region constructors

		public TariefcodeEditViewModel()
		{
			WindowTitle = "Nieuwe tariefcode";

			InitialWidth = 700;
			InitialHeight = 600;
		}
		public TariefcodeEditViewModel(string tariefcodeID, List<string> tariefcodeIDs) : this()
		{
			this.tariefcodeID = tariefcodeID;
			this.tariefcodeIDs = tariefcodeIDs;

			WindowTitle = "Tariefcode";
		}

		#endregion

		#region methods

		protected override void CreateCommands()
		{
			// Enabled only when a list exists and the current code is not its first entry, so
			// LoadVorige never indexes -1; e.g. with [A,B,C] showing A it is disabled.
			VorigeCommand = new RelayCommand(param => LoadVorige(), param => IsValid && tariefcodeIDs != null && Tariefcode.ID != tariefcodeIDs.First());
			VolgendeCommand = new RelayCommand(param => LoadVolgende(), param => IsValid && tariefcodeIDs != null && Tariefcode.ID != tariefcodeIDs.Last());
		}

		protected override void LoadData()
		{
			// Must run before either branch, because LoadTariefcodebedragen builds its
			// placeholders from Prijsperiodes.Local.
			DbContext.Prijsperiodes.OrderByDescending(p => p.Startdatum).Load();

			if (tariefcodeID != null)
				EditTariefcode();

			else
				CreateTariefcode();

			base.LoadData();
		}

		private void CreateTariefcode()
		{
			Tariefcode = new Tariefcode() { IsActief = true };

			DbContext.Tariefcodes.Add(tariefcode);

			LoadTariefcodebedragen();
		}

		private void EditTariefcode()
		{
			// If pending changes cannot be saved, tariefcodeID is reset to the code still shown,
			// so the next IndexOf lookup starts from the right place.
			if (HasChanges() && !SaveModel())
			{
				tariefcodeID = Tariefcode.ID;
				return;
			}

			// Yields null when no code has this ID.
			Tariefcode = DbContext.Tariefcodes.FirstOrDefault(t => t.ID == tariefcodeID);

			LoadTariefcodebedragen();
		}

		private void LoadVorige()
		{
			// Steps one entry back from the current ID; e.g. [A,B,C] showing B loads A.
			tariefcodeID = tariefcodeIDs[tariefcodeIDs.IndexOf(tariefcodeID) - 1];

			EditTariefcode();
		}

		private void LoadVolgende()
		{
			tariefcodeID = tariefcodeIDs[tariefcodeIDs.IndexOf(tariefcodeID) + 1];

			EditTariefcode();
		}

		private void LoadTariefcodebedragen()
		{
			// eerst de voor deze tariefcode geselecteerde bedragen ophalen
			var selectedTariefcodebedragen = DbContext.Tariefcodebedragen.Where(t => t.TariefcodeID == Tariefcode.ID).ToList();

			// Set before the setter attaches handlers, so marking stored rows does not add them to
			// the context again.
			selectedTariefcodebedragen.ForEach(t => t.IsSelected = true);

			// vervolgens alle bedragen ophalen die niet voor deze tariefcode geselecteerd zijn
			var unselectedTariefcodebedragen = from p in DbContext.Prijsperiodes.Local
											   where !selectedTariefcodebedragen.Select(t => t.Prijsperiode).Contains(p)
											   select new Tariefcodebedrag() { Tariefcode = Tariefcode, Prijsperiode = p, IsSelected = false };

			// Newest price period first; the setter then attaches the IsSelected handler to every
			// item.
			Tariefcodebedragen = new ObservableCollection<Tariefcodebedrag>(selectedTariefcodebedragen.Union(unselectedTariefcodebedragen).OrderByDescending(t => t.Prijsperiode.Startdatum));
		}

		private void OnTariefcodebedragPropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			var tariefcodebedrag = sender as Tariefcodebedrag;
			if (tariefcodebedrag == null)
				return;
			
			if (e.PropertyName == "IsSelected")
			{
				// Adding the placeholder to the context makes it an insert on the next save.
				if (tariefcodebedrag.IsSelected)
					DbContext.Tariefcodebedragen.Add(tariefcodebedrag);

				else
				{
					// The row is replaced at the same position by a fresh unselected placeholder,
					// so the period stays listed and can be selected again. The old object loses
					// its handler and is removed from the context: a stored row becomes a delete,
					// and a merely added one is dropped.
					var index = Tariefcodebedragen.IndexOf(tariefcodebedrag);

					Tariefcodebedragen.Remove(tariefcodebedrag);

					var newTariefcodebedrag = new Tariefcodebedrag() { Tariefcode = tariefcodebedrag.Tariefcode, Prijsperiode = tariefcodebedrag.Prijsperiode, IsSelected = false };
					newTariefcodebedrag.PropertyChanged += OnTariefcodebedragPropertyChanged;

					Tariefcodebedragen.Insert(index, newTariefcodebedrag);

					tariefcodebedrag.PropertyChanged -= OnTariefcodebedragPropertyChanged;

					DbContext.Tariefcodebedragen.Remove(tariefcodebedrag);
				}
			}
		}

		protected override bool CanConfirm()
		{
			// Requires a loaded code, pending changes and valid input.
			return Tariefcode != null && HasChanges() && IsValid;
		}

		protected override void Confirm()
		{
			// The dialog stays open when saving fails.
			if (!SaveModel())
				return;

			base.Confirm();
		}

		public override void Cleanup()
		{
			// Detaches handlers so the list items no longer reference this view model.
			if (Tariefcodebedragen != null)
				Tariefcodebedragen.ToList().ForEach(t => t.PropertyChanged -= OnTariefcodebedragPropertyChanged);

			base.Cleanup();
		}

		#endregion
	}
}
