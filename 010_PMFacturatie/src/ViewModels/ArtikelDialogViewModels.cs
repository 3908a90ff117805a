/*
 * Three dialog view models for picking articles and prices. ArtikelSelectViewModel queries the
 * database for articles matching the active flag and an optional Werkcodegroep, keeps them in a
 * private list, and narrows that list in memory by search text into FilteredArtikelen, from which
 * the user picks CurrentArtikel. ArtikelprijsSelectViewModel lists the prices of the one article
 * given at construction. ArtikelMultiSelectViewModel opens ArtikelSelectViewModel as a nested
 * dialog for the start and the end article. Its SetControlState and CanConfirm decide, from the
 * current SelectionType, which of Artikel, EindArtikel and Bundel are kept and which are required.
 */
namespace PM_Facturatie.ViewModels
{
    using System;
    using System.Collections.Generic;
    using System.Data.Entity;
    using System.Linq;
    using System.Windows.Input;
    using BRANODEX;
    using PM_Facturatie.MVVM;
    using BRANODEX.Facturatie.Domain;

    public class ArtikelSelectViewModel : DialogViewModel
    {
        public ArtikelSelectViewModel()
        {
            WindowTitle = "Selecteer een artikel";
            IsReadOnly = true;
            InitialWidth = 900;
            InitialHeight = 700;
            Image = @"pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
        }

        #region Properties

        private Artikel currentArtikel;
        public Artikel CurrentArtikel
        {
            get { return currentArtikel; }
            set
            {
                currentArtikel = value;
                RaisePropertyChanged("CurrentArtikel");
            }
        }

        private string zoektekst = "";
        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                // Setting the same text again is ignored. Any change re-filters the already loaded
                // list in memory and does not run a new database query.
                if (value == zoektekst) return;

                zoektekst = value;
                FilteredArtikelen = ZoekArtikelen();
                RaisePropertyChanged("Zoektekst");
            }
        }

        private Werkcodegroep werkcodegroep;
        public Werkcodegroep Werkcodegroep
        {
            get { return werkcodegroep; }
            set
            {
                // Changing the group or the active flag re-queries the database, because both are
                // part of the query in LoadReadOnlyData rather than of the in-memory search
                // filter.
                if (werkcodegroep == value) return;
                werkcodegroep = value;
                LoadReadOnlyData();
                RaisePropertyChanged("Werkcodegroep");
            }
        }

        private bool isActief = true;
        public bool IsActief
        {
            get { return isActief; }
            set
            {
                if (value == isActief) return;

                isActief = value;
                LoadReadOnlyData();
                RaisePropertyChanged("IsActief");
            }
        }

        /// <summary>
        /// Holds the unfiltered result of the last database query. ZoekArtikelen reads only this
        /// list, and FilteredArtikelen is the part that is shown.
        /// </summary>
        private List<Artikel> artikelen;
        private List<Artikel> filteredArtikelen;
        public List<Artikel> FilteredArtikelen
        {
            get { return filteredArtikelen; }
            set
            {
                filteredArtikelen = value;
                RaisePropertyChanged("FilteredArtikelen");
            }
        }

        private List<Werkcodegroep> werkcodegroepen;
        public List<Werkcodegroep> Werkcodegroepen
        {
            get { return werkcodegroepen; }
            set
            {
                werkcodegroepen = value;
                RaisePropertyChanged("Werkcodegroepen");
            }
        }

        #endregion Properties

        #region Methods

        protected override void LoadReadOnlyData()
        {
            // Loads every unit, price period and price into the context so that they are tracked
            // alongside the articles loaded below.
            DbContext.Artikeleenheden.Load();
            DbContext.Prijsperiodes.Load();
            DbContext.Artikelprijzen.Load();

            Werkcodegroepen = DbContext.Werkcodegroepen.OrderBy(w => w.Naam).ToList();
            // An ID of 0 means no group is selected, and it switches off the group condition in
            // the query below.
            var werkcodegroepID = Werkcodegroep == null ? 0 : Werkcodegroep.ID;
            // An article is kept only when its IsActief equals the dialog's IsActief, so the list
            // shows either active or inactive articles, never both. Sub articles are always left
            // out, and the ArtikelWerkcodes of each article are loaded with it.
            artikelen = DbContext.Artikelen
                                 .Where(a => werkcodegroepID == 0 || a.WerkcodegroepID == werkcodegroepID)
                                 .Where(a => a.IsActief == IsActief && !a.IsSub)
                                 .Include(a => a.ArtikelWerkcodes)
                                 .OrderBy(a => a.Code)
                                 .ToList();

            // The current search text is applied again, so a reload keeps the user's filter.
            FilteredArtikelen = ZoekArtikelen();
        }

        private List<Artikel> ZoekArtikelen()
        {
            // An empty search text keeps every article. Otherwise an article stays when its Code
            // or its Omschrijving contains the text, ignoring case, and a null or empty field
            // never matches. For example, the text "ab" keeps an article with Code "XAB1".
            return artikelen.Where(a => {
                                        if (!String.IsNullOrEmpty(Zoektekst))
                                            if (!(!String.IsNullOrEmpty(a.Code) && a.Code.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)
                                                  || !String.IsNullOrEmpty(a.Omschrijving) && a.Omschrijving.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)))
                                                return false;
                                        return true;
                                    })
                            .ToList();
        }

        protected override bool CanConfirm()
        {
            return CurrentArtikel != null;
        }

        #endregion Methods
    }

    public class ArtikelprijsSelectViewModel : DialogViewModel
    {
        /// <summary>
        /// ID of the article whose prices are listed; it is fixed at construction.
        /// </summary>
        private int artikelID;

        public ArtikelprijsSelectViewModel(int artikelID)
        {
            WindowTitle = "Selecteer een prijs";
            IsReadOnly = true;
            InitialWidth = 280;
            InitialHeight = 500;
            Image = @"pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
            
            this.artikelID = artikelID;
        }

        #region Properties

        private Artikelprijs currentArtikelprijs;
        public Artikelprijs CurrentArtikelprijs
        {
            get { return currentArtikelprijs; }
            set
            {
                currentArtikelprijs = value;
                RaisePropertyChanged("CurrentArtikelprijs");
            }
        }
        
        private List<Artikelprijs> artikelprijzen;
        public List<Artikelprijs> Artikelprijzen
        {
            get { return artikelprijzen; }
            set
            {
                artikelprijzen = value;
                RaisePropertyChanged("Artikelprijzen");
            }
        }

        #endregion Properties

        #region Methods

        protected override void LoadReadOnlyData()
        {
            // Lists only the prices of that article, with the lowest unit price first.
            Artikelprijzen = DbContext.Artikelprijzen.Where(a => a.ArtikelID == artikelID).OrderBy(a => a.Eenheidsprijs).ToList();
        }

        protected override bool CanConfirm()
        {
            return CurrentArtikelprijs != null;
        }

        #endregion Methods
    }

    public class ArtikelMultiSelectViewModel : WerkcodeMultiSelectViewModelBase
    {
        /// <summary>
        /// Start article for the Single and Range selections; eindArtikel is the end article of a
        /// Range.
        /// </summary>
        private Artikel artikel;
        private Artikel eindArtikel;

        public ArtikelMultiSelectViewModel(WerkcodeSelectionType supportedSelectionTypes)
            : base(true, supportedSelectionTypes)
        {
            WindowTitle = "Selecteer artikel(-en)";
        }
        
        #region Properties

        public Artikel Artikel
        {
            get { return artikel; }
            set
            {
                artikel = value;
                RaisePropertyChanged("Artikel");
            }
        }

        public Artikel EindArtikel
        {
            get { return eindArtikel; }
            set
            {
                eindArtikel = value;
                RaisePropertyChanged("EindArtikel");
            }
        }

        public ICommand SelectArtikelCommand { get; private set; }
        public ICommand ClearArtikelCommand { get; private set; }

        public ICommand SelectEindArtikelCommand { get; private set; }
        public ICommand ClearEindArtikelCommand { get; private set; }
        
        #endregion Properties

        #region Methods

        protected override void CreateCommands()
        {
            // Each clear command is enabled only while its article is set. base.CreateCommands
            // runs after these assignments, so the base class's own commands are created as well.
            this.SelectArtikelCommand = new RelayCommand(param => SelectArtikel());
            this.ClearArtikelCommand = new RelayCommand(param => Artikel = null,
                                                       param => Artikel != null);

            this.SelectEindArtikelCommand = new RelayCommand(param => SelectEindArtikel());
            this.ClearEindArtikelCommand = new RelayCommand(param => EindArtikel = null,
                                                           param => EindArtikel != null);

            base.CreateCommands();
        }
        
        /// <summary>
        /// Opens a fresh ArtikelSelectViewModel and copies its CurrentArtikel into Artikel only
        /// when that dialog is confirmed, so cancelling leaves the previous choice in place.
        /// </summary>
        private void SelectArtikel()
        {
            var dialogViewModel = new ArtikelSelectViewModel();

            dialogViewModel.DialogConfirmed += (s, e) =>
            {
                var viewModel = s as ArtikelSelectViewModel;
                Artikel = viewModel.CurrentArtikel;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Same flow as SelectArtikel, except that the confirmed article becomes EindArtikel.
        /// </summary>
        private void SelectEindArtikel()
        {
            var dialogViewModel = new ArtikelSelectViewModel();

            dialogViewModel.DialogConfirmed += (s, e) =>
            {
                var viewModel = s as ArtikelSelectViewModel;
                EindArtikel = viewModel.CurrentArtikel;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        protected override void SetControlState()
        {
            // Drops any choice the current selection type does not use: Artikel is kept for Single
            // and Range, EindArtikel only for Range, and Bundel only for Bundel. For example,
            // switching from Range to Single clears EindArtikel but keeps Artikel.
            if (SelectionType != WerkcodeSelectionType.Single && SelectionType != WerkcodeSelectionType.Range)
                Artikel = null;

            if (SelectionType != WerkcodeSelectionType.Range)
                EindArtikel = null;

            if (SelectionType != WerkcodeSelectionType.Bundel)
                Bundel = null;

            RaisePropertyChanged("IsSingleOrRangeEnabled");
        }

        protected override bool CanConfirm()
        {
            // Voor elk gedefinieerd selectie type CurrentArtikel of Bundel zijn er eisen
            // of alles mag
            if (SelectionType == WerkcodeSelectionType.Single && Artikel != null)
                return true;
            // A Range needs both of its ends, while All needs no choice at all. Any other type, or
            // a missing value, keeps the dialog from confirming.
            if (SelectionType == WerkcodeSelectionType.Range && Artikel != null && EindArtikel != null)
                return true;
            if (SelectionType == WerkcodeSelectionType.Bundel && Bundel != null)
                return true;
            if (SelectionType == WerkcodeSelectionType.All)
                return true;
            
            return false;
        }

        #endregion Methods
    }
}
