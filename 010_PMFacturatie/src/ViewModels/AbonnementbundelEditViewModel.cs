using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Data;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// ViewModel for bundels
    /// </summary>
    public class AbonnementbundelEditViewModel : DialogViewModel
    {
        /// <summary>
        /// Local variable for the bundel id
        /// </summary>
        private int bundelID;

        /// <summary>
        /// Local variable for Bundel
        /// </summary>
        private Abonnementbundel bundel;

        /// <summary>
        /// Holds a list of all ID's corresponding with the bundels available.
        /// </summary>
        private List<int> bundelIDs;

        /// <summary>
        /// Holds a collectionview (sorted) of BundelTakken belonging to this bundel
        /// </summary>
        private ListCollectionView artikelItems;

        /// <summary>
        /// Gets or sets the bundel
        /// </summary>
        public Abonnementbundel Bundel
        {
            get
            {
                return bundel;
            }
            set
            {
                bundel = value;

                // This handler is added every time Bundel is set, and handlers added for earlier
                // bundels are never removed.
                Bundel.Items.CollectionChanged += (s, e) =>
                    {
                        RaisePropertyChanged(nameof(IsAlleArtikelenAan));
                    };

                // Items that already exist are subscribed here; items added later are subscribed
                // in CreateArtikel, so ticking any item refreshes IsAlleArtikelenAan.
                foreach (var item in Bundel.Items)
                {
                    item.PropertyChanged += OnItemPropertyChanged;
                }

                // A new sorted view is built for every bundel, so the rows are ordered by artikel
                // code whatever order the items were loaded in.
                ArtikelItems = new ListCollectionView(Bundel.Items);
                ArtikelItems.SortDescriptions.Add(new SortDescription("Artikel.Code", ListSortDirection.Ascending));

                RaisePropertyChanged(nameof(Bundel));
            }
        }

        /// <summary>
        /// Gets or sets the Artikelitems (sorted
        /// </summary>
        public ListCollectionView ArtikelItems
        {
            get
            {
                return artikelItems;
            }

            set
            {
                artikelItems = value;
                RaisePropertyChanged(nameof(ArtikelItems));
            }
        }

        /// <summary>
        /// Gets or sets a valur indicating whether all bundel items are switched on
        /// </summary>
        public bool IsAlleArtikelenAan
        {
            get
            {
                // An empty bundel counts as not all ticked, so the header box is off when there
                // are no items.
                return
                    (Bundel.Items.Count() != 0) &&
                    (Bundel.Items.All(a => a.IsSelected));
            }

            set
            {
                // ToList takes a copy first, because setting IsSelected raises events that can
                // update the view while the items are being changed.
                Bundel.Items.ToList().ForEach(i => i.IsSelected = value);
                RaisePropertyChanged(nameof(IsAlleArtikelenAan));
            }
        }

        /// <summary>
        /// Gets the command to go back to the previous bundel
        /// </summary>
        public ICommand VorigeCommand { get; private set; }

        /// <summary>
        /// Gets the command to go to the next bundel
        /// </summary>
        public ICommand VolgendeCommand { get; private set; }

        /// <summary>
        /// Gets the command to create an bundel artikel
        /// </summary>
        public ICommand CreateArtikelCommand { get; private set; }

        /// <summary>
        /// Gets the command to delete one or more artikelen
        /// </summary>
        public ICommand DeleteArtikelenCommand { get; private set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="AbonnementbundelEditViewModel"/> class for adding a new abonnementbundel
        /// </summary>
        public AbonnementbundelEditViewModel()
        {
            WindowTitle = "Nieuwe bundel";
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="AbonnementbundelEditViewModel"/> class for editing an abonnementbundel
        /// </summary>
        /// <param name="bundelID">The id of the abonnementbundel</param>
        /// <param name="bundelIDs">The list of bundel IDs </param>
        public AbonnementbundelEditViewModel(int bundelID, List<int> bundelIDs)
        {
            this.bundelID = bundelID;
            this.bundelIDs = bundelIDs;
            WindowTitle = "Bundel";
        }

        /// <summary>
        /// Creates all the commands for the ViewModel
        /// </summary>
        protected override void CreateCommands()
        {
            VorigeCommand = new RelayCommand(
                param => LoadVorige(),
                param => IsValid && bundelIDs != null && Equals(Bundel.ID, bundelIDs.First()) == false);

            VolgendeCommand = new RelayCommand(
                param => LoadVolgende(),
                param => IsValid && bundelIDs != null && Equals(Bundel.ID, bundelIDs.Last()) == false);

            CreateArtikelCommand = new RelayCommand(param => CreateArtikel());
            DeleteArtikelenCommand = new RelayCommand(param => DeleteArtikelen(), param => Bundel != null && Bundel.Items.Any(i => i.IsSelected));
        }


        /// <summary>
        /// Loads the current bundel
        /// </summary>
        protected override void LoadData()
        {
            // Only an ID above zero means an existing bundel; zero, which the parameterless
            // constructor leaves, starts a new one.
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

        /// <summary>
        /// Prepares a new bundel
        /// </summary>
        private void CreateBundel()
        {
            Bundel = new Abonnementbundel();
            // The new bundel is added to the context right away, so saving inserts it together
            // with any items added later.
            DbContext.Abonnementbundels.Add(Bundel);
        }


        /// <summary>
        /// Edits an existing bundel
        /// </summary>
        private void EditBundel()
        {
            // Save any changes to current bundel (if any)
            if (HasChanges() == true && SaveModel() == false)
            {
                bundelID = Bundel.ID;
                return;
            }

            // The bundel's items and their artikelen are loaded first, so Bundel.Items is filled
            // before the Bundel setter subscribes to it and sorts it.
            DbContext.AbonnementbundelItems
                .Where(i => i.BundelID == bundelID)
                .Include(i => i.Artikel)
                .Load();

            Bundel = DbContext.Abonnementbundels.FirstOrDefault(b => b.ID == bundelID);
        }

        /// <summary>
        /// Loads the previous abonnementsbundel from the list
        /// </summary>
        private void LoadVorige()
        {
            // This assumes bundelID is in bundelIDs; VorigeCommand's CanExecute keeps the first
            // entry from stepping below index 0.
            bundelID = bundelIDs[bundelIDs.IndexOf(bundelID) - 1];
            EditBundel();
        }

        /// <summary>
        /// Loads the next abonnementsbundel from the list
        /// </summary>
        private void LoadVolgende()
        {
            bundelID = bundelIDs[bundelIDs.IndexOf(bundelID) + 1];
            EditBundel();
        }

        /// <summary>
        /// Handles the property changed event of the bundel items
        /// </summary>
        /// <param name="sender">The sender of the event</param>
        /// <param name="e">The PropertyChangedEventArgs instance containing the event data</param>
        private void OnItemPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (!(sender is AbonnementbundelItem))
            {
                return;
            }

            // Only IsSelected matters here, because the "all ticked" state depends on nothing
            // else.
            if (e.PropertyName == nameof(EntityBase.IsSelected))
            {
                RaisePropertyChanged(nameof(IsAlleArtikelenAan));
            }
        }

        /// <summary>
        /// Allows bundel artikelen to be created
        /// </summary>
        private void CreateArtikel()
        {
            AbonnementsartikelMultiSelectViewModel dialogViewModel = new AbonnementsartikelMultiSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as AbonnementsartikelMultiSelectViewModel;

                IQueryable<Abonnementsartikel> artikelen = null;
                switch (dialogViewModel.SelectionType)
                {
                    case WerkcodeSelectionType.Single:
                        artikelen = DbContext.Abonnementsartikelen
                            .Where(a => a.Code == dialogViewModel.Artikel.Code);
                        break;
                    case WerkcodeSelectionType.Range:
                        // The range compares codes as strings and includes both ends, so "A10"
                        // falls between "A1" and "A2".
                        artikelen = DbContext.Abonnementsartikelen
                                .Where(a => a.Code.CompareTo(dialogViewModel.Artikel.Code) >= 0 && a.Code.CompareTo(dialogViewModel.EindArtikel.Code) <= 0);
                        break;
                    case WerkcodeSelectionType.Bundel:
                        artikelen = DbContext.AbonnementbundelItems
                                .Where(i => i.BundelID == dialogViewModel.Bundel.ID)
                                .Select(i => i.Artikel);
                        break;
                    case WerkcodeSelectionType.All:
                        artikelen = DbContext.Abonnementsartikelen;
                        break;
                }

                if (artikelen != null)
                {
                    // Only active artikelen are added, whatever the selection type; a selection
                    // with no active artikelen adds nothing.
                    artikelen.Where(a => a.IsActief).ToList().ForEach(a => CreateArtikel(a));
                }
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Creates the artikel
        /// </summary>
        /// <param name="artikel">The artikel to be added</param>
        private void CreateArtikel(Abonnementsartikel artikel)
        {
            // If the item already exists, don't add again
            if (Bundel.Items.Any(i => i.ArtikelID == artikel.ID))
            {
                return;
            }

            // Setting Bundel on the new item is expected to place it in Bundel.Items, which
            // triggers the CollectionChanged refresh of IsAlleArtikelenAan.
            var item = new AbonnementbundelItem { Bundel = Bundel, Artikel = artikel };
            DbContext.AbonnementbundelItems.Add(item);
            item.PropertyChanged += OnItemPropertyChanged;
        }

        /// <summary>
        /// Deletes the selected artikel(en)
        /// </summary>
        private void DeleteArtikelen()
        {
            if (WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u de geselecteerde artikelen wilt verwijderen?") != true)
            {
                return;
            }

            // The selected items are copied to a list, because removing them changes Bundel.Items
            // while it is being looped over.
            var items = Bundel.Items.Where(i => i.IsSelected).ToList();
            foreach (var item in items)
            {
                // The handler is removed before the item leaves, so a removed item can no longer
                // refresh this ViewModel.
                item.PropertyChanged -= OnItemPropertyChanged;
                DbContext.AbonnementbundelItems.Local.Remove(item);
            }
        }

        /// <summary>
        /// Checks if confirm command can execute
        /// </summary>
        /// <returns>True if confirm command can execute, otherwise false</returns>
        protected override bool CanConfirm()
        {
            return Bundel != null && HasChanges() && IsValid;
        }

        /// <summary>
        /// Confirms the selection and closes the dialog
        /// </summary>
        protected override void Confirm()
        {
            // The dialog only closes after a save that succeeded; on failure it stays open with
            // the user's edits.
            if (SaveModel() == false)
            {
                return;
            }

            base.Confirm();
        }

        /// <summary>
        /// Cleans up resources and subscriptions
        /// </summary>
        public override void Cleanup()
        {
            if (Bundel != null && Bundel.Items != null)
            {
                // Handlers on the items are removed when the dialog closes, so the items do not
                // keep this ViewModel alive.
                Bundel.Items.ToList().ForEach(i => i.PropertyChanged -= OnItemPropertyChanged);
            }

            base.Cleanup();
        }
    }
}
