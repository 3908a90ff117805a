/*
 * Edits one Werkcodebundel whose Items each point at either a Werkcode or an Artikel, split into
 * two filtered and sorted views for display. LoadData either creates a new bundle tracked by
 * DbContext or loads an existing one. Assigning Bundel wires change handlers that keep the two
 * select-all flags current. The add commands open a multi-select dialog and, on confirmation,
 * query DbContext and add one item per match, skipping ones already present. The delete commands
 * remove selected items from the context's Local set. Vorige and Volgende step through a supplied
 * list of bundle IDs, saving pending changes first, and Cleanup detaches the per-item handlers.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Data;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
	public class WerkcodebundelEditViewModel : DialogViewModel
	{
		#region Private Fields
		/// <summary>
		/// A value of zero or less makes LoadData create a new bundle; after each navigation step
		/// it holds the ID of the bundle on screen.
		/// </summary>
		private int bundelID;
		/// <summary>
		/// Ordered IDs used for previous/next navigation; it stays null with the parameterless
		/// constructor, which disables both navigation commands.
		/// </summary>
		private List<int> bundelIDs;
		private Werkcodebundel bundel;
        private ListCollectionView werkcodeItems;
        private ListCollectionView artikelItems;
		#endregion
		#region Properties & Indexers
		public Werkcodebundel Bundel
		{
			get
			{
				return bundel;
			}
			set
			{
				bundel = value;
                // Adding or removing items can change whether all items of a kind are selected, so
                // both select-all flags are re-raised; the assigned bundle must not be null.
                bundel.Items.CollectionChanged += (s, e) =>
                {
                    RaisePropertyChanged("IsAlleWerkcodesAan");
                    RaisePropertyChanged("IsAlleArtikelenAan");
                };
                // Only items present at assignment are wired here; items added later are wired in
                // CreateWerkcode and CreateArtikel, and removed ones are unwired in the delete
                // methods.
                foreach (var item in Bundel.Items)
                {
                    item.PropertyChanged += OnItemPropertyChanged;
                }

                // Both views wrap the same Items collection, so a change to Items shows up in
                // whichever view's filter matches the item.
                WerkcodeItems = new ListCollectionView(Bundel.Items) { Filter = i => ((WerkcodebundelItem)i).Werkcode != null };
                WerkcodeItems.SortDescriptions.Add(new SortDescription("Werkcode.ID", ListSortDirection.Ascending));

                ArtikelItems = new ListCollectionView(Bundel.Items) { Filter = i => ((WerkcodebundelItem)i).Artikel != null };
                ArtikelItems.SortDescriptions.Add(new SortDescription("Artikel.Code", ListSortDirection.Ascending));

                RaisePropertyChanged("Bundel");
			}
		}
        public ListCollectionView WerkcodeItems 
        { 
            get { return werkcodeItems; } 
            set { werkcodeItems = value; RaisePropertyChanged("WerkcodeItems"); } 
        }
        public ListCollectionView ArtikelItems 
        {
            get { return artikelItems; }
            set { artikelItems = value; RaisePropertyChanged("ArtikelItems"); }
        }
        public bool IsAlleWerkcodesAan
        {
            get
            {
                // Without this check, All on an empty sequence would return true and the header
                // checkbox would show as checked with no werkcode items.
                if (!Bundel.Items.Where(i => i.Werkcode != null).Any())
                {
                    return false;
                }

                return Bundel.Items.Where(i => i.Werkcode != null).All(w => w.IsSelected);
            }
            set
            {
                // Each item's IsSelected change also reaches OnItemPropertyChanged, so the flags
                // are raised once per item and once more here.
                Bundel.Items.Where(i => i.Werkcode != null).ToList().ForEach(i => i.IsSelected = value);
                RaisePropertyChanged("IsAlleWerkcodesAan");
            }
        }
        public bool IsAlleArtikelenAan
        {
            get
            {
                if (!Bundel.Items.Where(i => i.Artikel != null).Any())
                {
                    return false;
                }

                return Bundel.Items.Where(i => i.Artikel != null).All(a => a.IsSelected);
            }
            set
            {
                Bundel.Items.Where(i => i.Artikel != null).ToList().ForEach(i => i.IsSelected = value);
                RaisePropertyChanged("IsAlleArtikelenAan");
            }
        }

        public ICommand VorigeCommand { get; private set; }
        public ICommand VolgendeCommand { get; private set; }
        public ICommand CreateWerkcodeCommand { get; private set; }
        public ICommand DeleteWerkcodesCommand { get; private set; }
        public ICommand CreateArtikelCommand { get; private set; }
        public ICommand DeleteArtikelenCommand { get; private set; }
		#endregion
		#region Constructors
		public WerkcodebundelEditViewModel()
		{
			WindowTitle = "Nieuwe werkcodebundel";
		}
		public WerkcodebundelEditViewModel(int bundelID, List<int> bundelIDs)
		{
			this.bundelID = bundelID;
            this.bundelIDs = bundelIDs;
			WindowTitle = "Werkcodebundel";
		}
		#endregion
		#region DialogViewModel Overrides
	    protected override void CreateCommands()
		{
            // Enabled only while the bundle is valid, a list was supplied and the current bundle
            // is not the first ID; Volgende mirrors this against the last ID.
            VorigeCommand = new RelayCommand(param => LoadVorige(), param => IsValid && bundelIDs != null && Bundel.ID != bundelIDs.First());
            VolgendeCommand = new RelayCommand(param => LoadVolgende(), param => IsValid && bundelIDs != null && Bundel.ID != bundelIDs.Last());

            CreateWerkcodeCommand = new RelayCommand(param => CreateWerkcode());
            // Deletion is offered only when at least one werkcode item is selected; artikel items
            // do not count here.
            DeleteWerkcodesCommand = new RelayCommand(param => DeleteWerkcodes(), param => Bundel != null && Bundel.Items.Where(i => i.Werkcode != null).Any(i => i.IsSelected));

            CreateArtikelCommand = new RelayCommand(param => CreateArtikel());
            DeleteArtikelenCommand = new RelayCommand(param => DeleteArtikelen(), param => Bundel != null && Bundel.Items.Where(i => i.Artikel != null).Any(i => i.IsSelected));
		}

	    protected override void LoadData()
		{
			if (bundelID > 0)
			{
				EditBundel();
			}
			else
			{
				CreateBundel();
			}

            base.LoadData();
		}
		#endregion
		#region Private Methods
		private void CreateBundel()
		{
			Bundel = new Werkcodebundel();
			// Adding to the context is what makes the new bundle part of the pending changes that
			// HasChanges and SaveModel work on.
			DbContext.Werkcodebundels.Add(Bundel);
		}

		private void EditBundel()
		{
            // Unsaved edits are saved before another bundle is loaded; if that save fails, the
            // current bundle stays loaded.
            if (HasChanges() && !SaveModel())
            {
                return;
            }

            // Loads the bundle's items together with their related Werkcode and Artikel
            // collections into the context before the bundle itself is fetched, so the fetched
            // bundle finds them already tracked.
            DbContext.WerkcodebundelItems.Where(i => i.BundelID == bundelID).Include(i => i.Werkcode.WerkcodeArtikelen)
                .Include(i => i.Artikel.ArtikelWerkcodes).Load();
            Bundel = DbContext.Werkcodebundels.FirstOrDefault(b => b.ID == bundelID);
		}

		private void LoadVorige()
		{
            // Relies on VorigeCommand being disabled on the first ID. With IDs [3, 7, 9] and 7
            // shown, bundelID becomes 3 before EditBundel runs.
            bundelID = bundelIDs[bundelIDs.IndexOf(bundelID) - 1];
            EditBundel();
            // Resets bundelID to the bundle actually shown: if the save in EditBundel failed, the
            // example above goes back from 3 to 7.
            bundelID = Bundel.ID;
		}

		private void LoadVolgende()
		{
            bundelID = bundelIDs[bundelIDs.IndexOf(bundelID) + 1];
            EditBundel();
            bundelID = Bundel.ID;
		}

        private void OnItemPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            var item = sender as WerkcodebundelItem;
            if (item == null)
            {
                return;
            }

            // Only selection changes affect the select-all flags; other property changes are
            // ignored.
            if (e.PropertyName == "IsSelected")
            {
                RaisePropertyChanged("IsAlleWerkcodesAan");
                RaisePropertyChanged("IsAlleArtikelenAan");
            }
        }

        private void CreateWerkcode()
        {
            var dialogViewModel = new WerkcodeMultiSelectViewModel(WerkcodeSelectionType.Single | WerkcodeSelectionType.Range | WerkcodeSelectionType.Bundel | WerkcodeSelectionType.All, true);
            dialogViewModel.DialogConfirmed += (sender, e) =>
                {
                    // Rebinds the captured variable to the confirmed dialog, whose selection
                    // fields the query lambdas below read.
                    dialogViewModel = sender as WerkcodeMultiSelectViewModel;

                    IQueryable<Werkcode> query = null;
                    switch (dialogViewModel.SelectionType)
                    {
                        case WerkcodeSelectionType.Single:
                            query = DbContext.Werkcodes.Where(w => w.ID == dialogViewModel.Werkcode.ID);
                            break;
                        case WerkcodeSelectionType.Range:
                            // Inclusive on both ends: IDs equal to the start or end werkcode are
                            // included.
                            query = DbContext.Werkcodes.Where(w => w.ID.CompareTo(dialogViewModel.Werkcode.ID) >= 0 &&
                                                                   w.ID.CompareTo(dialogViewModel.EindWerkcode.ID) <= 0);
                            break;
                        case WerkcodeSelectionType.Bundel:
                            // Copies the werkcodes held by another bundle, taking only that
                            // bundle's items that have a werkcode.
                            query =
                                DbContext.WerkcodebundelItems.Where(
                                    i => i.BundelID == dialogViewModel.Bundel.ID && i.Werkcode != null).Select(
                                    i => i.Werkcode);
                            break;
                        case WerkcodeSelectionType.All:
                            query = DbContext.Werkcodes;
                            break;
                    }

                    // The query stays null when SelectionType matches none of the four single
                    // cases, and then nothing is added.
                    if (query != null)
                    {
                        // Only active, direct, non-sub werkcodes are added, with their
                        // WerkcodeArtikelen loaded in the same query.
                        query.Where(w => w.IsActief && w.IsDirect && !w.IsSub).Include(w => w.WerkcodeArtikelen).ToList().ForEach(w => CreateWerkcode(w));
                    }
                };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void CreateWerkcode(Werkcode werkcode)
        {
            if (werkcode == null)
            {
                return;
            }

            // A werkcode already in the bundle is not added a second time, so repeated or
            // overlapping selections leave the bundle unchanged for those codes.
            if (Bundel.Items.Any(i => i.WerkcodeID == werkcode.ID))
            {
                return;
            }

            var bundelItem = new WerkcodebundelItem { Bundel = Bundel, Werkcode = werkcode };
            // The new item is added to the context rather than to Items directly; it is wired here
            // because the Bundel setter only wired the items present at assignment.
            DbContext.WerkcodebundelItems.Add(bundelItem);
            bundelItem.PropertyChanged += OnItemPropertyChanged;
        }

        private void DeleteWerkcodes()
        {
            // A null dialog result counts as a refusal, the same as No.
            if (!(WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u de geselecteerde werkcodes wilt verwijderen?") ?? false))
            {
                return;
            }

            // The selection is copied to a list first, so removing items from the context does not
            // change the sequence being enumerated.
            foreach (var item in Bundel.Items.Where(i => i.Werkcode != null && i.IsSelected).ToList())
            {
                // Unhooked before removal so a removed item no longer raises the select-all flags.
                item.PropertyChanged -= OnItemPropertyChanged;
                DbContext.WerkcodebundelItems.Local.Remove(item);
            }
        }

        private void CreateArtikel()
        {
            var dialogViewModel = new ArtikelMultiSelectViewModel(WerkcodeSelectionType.Single | WerkcodeSelectionType.Range | WerkcodeSelectionType.Bundel | WerkcodeSelectionType.All);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                // Same flow as the werkcode dialog, but matches on Artikel.Code and filters only
                // on active and non-sub.
                dialogViewModel = sender as ArtikelMultiSelectViewModel;

                IQueryable<Artikel> query = null;
                switch (dialogViewModel.SelectionType)
                {
                    case WerkcodeSelectionType.Single:
                        query = DbContext.Artikelen.Where(a => a.Code == dialogViewModel.Artikel.Code);
                        break;
                    case WerkcodeSelectionType.Range:
                        query = DbContext.Artikelen.Where(a => a.Code.CompareTo(dialogViewModel.Artikel.Code) >= 0 &&
                                                               a.Code.CompareTo(dialogViewModel.EindArtikel.Code) <= 0);
                        break;
                    case WerkcodeSelectionType.Bundel:
                        query =
                            DbContext.WerkcodebundelItems.Where(i => i.BundelID == dialogViewModel.Bundel.ID && i.Artikel != null).Select(i => i.Artikel);
                        break;
                    case WerkcodeSelectionType.All:
                        query = DbContext.Artikelen;
                        break;
                }

                if (query != null)
                {
                    query.Where(a => a.IsActief && !a.IsSub) .Include(a => a.ArtikelWerkcodes).ToList()
                         .ForEach(a => CreateArtikel(a));
                }
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void CreateArtikel(Artikel artikel)
        {
            // Skips an artikel already in the bundle, by ArtikelID.
            if (Bundel.Items.Any(i => i.ArtikelID == artikel.ID))
            {
                return;
            }

            var bundelItem = new WerkcodebundelItem { Bundel = Bundel, Artikel = artikel };
            DbContext.WerkcodebundelItems.Add(bundelItem);
            bundelItem.PropertyChanged += OnItemPropertyChanged;
        }

        private void DeleteArtikelen()
        {
            if (!(WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u de geselecteerde artikelen wilt verwijderen?") ?? false))
            {
                return;
            }

            foreach (var item in Bundel.Items.Where(i => i.Artikel != null && i.IsSelected).ToList())
            {
                item.PropertyChanged -= OnItemPropertyChanged;
                DbContext.WerkcodebundelItems.Local.Remove(item);
            }
        }

	    protected override bool CanConfirm()
	    {
	        // Confirmation requires a loaded bundle, unsaved changes and a valid state, so an
	        // unchanged bundle cannot be confirmed.
	        return Bundel != null && HasChanges() && IsValid;
	    }

        protected override void Confirm()
        {
            // If the save fails, base.Confirm is skipped and the dialog stays open with the edits
            // intact.
            if (!SaveModel())
            {
                return;
            }

            base.Confirm();
        }

	    public override void Cleanup()
	    {
            if (Bundel != null && Bundel.Items != null)
            {
                // Detaches the handler from every current item; the list snapshot keeps the loop
                // independent of changes to Items.
                Bundel.Items.ToList().ForEach(i => i.PropertyChanged -= OnItemPropertyChanged);
            }

	        base.Cleanup();
	    }
	    #endregion
    }
}
