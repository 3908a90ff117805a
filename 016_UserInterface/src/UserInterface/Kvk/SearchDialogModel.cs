/*
 * View model for a dialog that searches the company registry one page at a time and lets the user
 * pick a result. Confirming is only possible once a result is selected. The criteria fields feed a
 * SearchOptions object, and each paging command moves SearchPageNumber and then reruns Search. The
 * class listens to its own PropertyChanged so that any change to the criteria resets the requested
 * page to 1, and any change to TotalNumberOfItems recomputes NumberOfPages. Every search and
 * paging command is also gated by CanSearch, so paging is disabled while the criteria are invalid.
 */
using System;
using System.Collections.ObjectModel;
using System.Diagnostics.CodeAnalysis;
using System.Threading.Tasks;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Kvk;
using UserInterface.MVVM;

namespace UserInterface.Kvk
{
    public class SearchDialogModel : DialogViewModel
    {
        #region Private Fields

        private string _kvkNumber;
        private string _tradeName;
        private string _street;
        private string _city;
        private bool _filterMainEstablishments;
        private bool _filterBranchEstablishments;
        private bool _filterLegalPersons;
        /// <summary>
        /// _searchPageNumber is the page to request next, while _pageNumber is the page whose
        /// results are currently shown.
        /// </summary>
        private int _searchPageNumber = 1;
        private int _pageNumber;
        private int _pageSize = 25;
        private int _totalNumberOfItems;
        private int _numberOfPages;

        #endregion

        #region Public Constructors

        /// <summary>
        /// When no factory is passed, a default KvkClientFactory is created.
        /// </summary>
        public SearchDialogModel(IKvkClientFactory kvkClientFactory = null)
        {
            WindowTitle = "Gegevens overnemen uit Handelsregister KvK";
            IsReadOnly = true;
            InitialWidth = 1024;
            InitialHeight = 375;

            KvkClientFactory = kvkClientFactory ?? new KvkClientFactory();

            // Subscribing to its own event is what keeps the page number and page count consistent
            // with the other properties.
            PropertyChanged += SearchDialogViewModel_PropertyChanged;
        }

        #endregion

        #region Protected Methods

        /// <summary>
        /// Each command pairs an action with a CanExecute predicate over the current property
        /// values.
        /// </summary>
        protected override void CreateCommands()
        {
            SearchCommand = new RelayCommand(parameter => Search(), parameter => CanSearch());
            ResetCommand = new RelayCommand(parameter => Reset(), parameter => CanReset());
            GotoFirstPageCommand = new RelayCommand(parameter => GotoFirstPage(), parameter => CanGotoFirstPage());
            GotoPreviousPageCommand = new RelayCommand(parameter => GotoPreviousPage(), parameter => CanGotoPreviousPage());
            GotoNextPageCommand = new RelayCommand(parameter => GotoNextPage(), parameter => CanGotoNextPage());
            GotoLastPageCommand = new RelayCommand(parameter => GotoLastPage(), parameter => CanGotoLastPage());
        }

        #endregion

        #region Protected Properties

        protected IKvkClientFactory KvkClientFactory { get; }

        #endregion

        #region Public Properties

        public string KvkNumber
        {
            get => _kvkNumber;
            set => SetProperty(ref _kvkNumber, value);
        }

        public string TradeName
        {
            get => _tradeName;
            set => SetProperty(ref _tradeName, value);
        }

        public string Street
        {
            get => _street;
            set => SetProperty(ref _street, value);
        }

        public string City
        {
            get => _city;
            set => SetProperty(ref _city, value);
        }

        public bool FilterMainEstablishments
        {
            get => _filterMainEstablishments;
            set => SetProperty(ref _filterMainEstablishments, value);
        }

        public bool FilterBranchEstablishments
        {
            get => _filterBranchEstablishments;
            set => SetProperty(ref _filterBranchEstablishments, value);
        }

        public bool FilterLegalPersons
        {
            get => _filterLegalPersons;
            set => SetProperty(ref _filterLegalPersons, value);
        }

        public int SearchPageNumber
        {
            get => _searchPageNumber;
            set => SetProperty(ref _searchPageNumber, value);
        }

        public int PageNumber
        {
            get => _pageNumber;
            set => SetProperty(ref _pageNumber, value);
        }

        public int PageSize
        {
            get => _pageSize;
            set => SetProperty(ref _pageSize, value);
        }

        public int TotalNumberOfItems
        {
            get => _totalNumberOfItems;
            set => SetProperty(ref _totalNumberOfItems, value);
        }

        public int NumberOfPages
        {
            get => _numberOfPages;
            set => SetProperty(ref _numberOfPages, value);
        }

        /// <summary>
        /// Search clears and refills this same instance, so bound lists update without a property
        /// change.
        /// </summary>
        public ObservableCollection<SearchResult> SearchResults { get; } = new ObservableCollection<SearchResult>();

        /// <summary>
        /// This is a plain auto-property that raises no PropertyChanged. CanConfirm reads it
        /// directly.
        /// </summary>
        public SearchResult SelectedSearchResult { get; set; }

        public string UserMessage =>
            @"Toelichting: deze service is alleen bedoeld om op een snelle en eenvoudige manier gegevens over te nemen van de Kamer van Koophandel. Tevens geeft het een extra controle op de juiste invoer van het KvK-nummer, waarmee later eventueel SBR aanleveringen worden gedaan. Nadat u op OK heeft geklikt dient u de gegevens te controleren en waar nodig aan te vullen." + Environment.NewLine;

        #endregion

        #region Commands

        public ICommand SearchCommand { get; private set; }

        /// <summary>
        /// The selection and the old results are cleared first, so a failed search leaves the list
        /// empty.
        /// </summary>
        private void Search()
        {
            SelectedSearchResult = null;
            SearchResults.Clear();

            try
            {
                // A new client is created for every search request.
                var client = KvkClientFactory.CreateClient();
                var searchOptions = new SearchOptions
                {
                    KvkNumber = KvkNumber?.Replace(" ", ""),
                    TradeName = TradeName,
                    Street = Street,
                    City = City
                };

                // EntryTypes is only assigned when at least one filter is checked. Otherwise it
                // keeps its default value from SearchOptions.
                if (FilterMainEstablishments || FilterBranchEstablishments || FilterLegalPersons)
                {
                    var entryTypes = new System.Collections.Generic.List<EntryType>();

                    if (FilterMainEstablishments)
                        entryTypes.Add(EntryType.MainEstablishment);

                    if(FilterBranchEstablishments)
                        entryTypes.Add(EntryType.BranchEstablishment);
                    
                    if(FilterLegalPersons)
                        entryTypes.Add(EntryType.LegalPerson);

                    searchOptions.EntryTypes = entryTypes;
                }

                // Example: 51 items at 25 per page gives 3 pages, so a request for page 5 becomes
                // page 1. With no items yet, the page count is 0, so any page resets to 1.
                if (SearchPageNumber < 1 || SearchPageNumber > CalculateNumberOfPages()) SearchPageNumber = 1;
                // Spaces are stripped from the registration number before it is sent to the
                // client. CanSearch likewise checks the length without the spaces.
                var result = client.Search(searchOptions, SearchPageNumber, PageSize);
                // PageNumber and TotalNumberOfItems change only after a successful call, so a
                // failure leaves them describing the previous page.
                PageNumber = SearchPageNumber;
                TotalNumberOfItems = result.TotalItems;

                foreach (var searchResult in result.Items)
                {
                    SearchResults.Add(searchResult);
                }
            }
            catch (KvkClientException ex)
            {
                // Client errors show only their message. Catch order matters, because the final
                // Exception handler would otherwise swallow both specific cases.
                WindowService.Current.ShowMessageDialog(ex.Message);
            }
            catch (TaskCanceledException ex) when (ex.InnerException is TimeoutException timeoutEx)
            {
                // The filter matches only cancellations caused by a timeout. Other cancellations
                // fall through to the general handler.
                WindowService.Current.ShowErrorDialog(timeoutEx, "Helaas was het niet gelukt tijdig een antwoord te krijgen van de KvK zoek service." + Environment.NewLine + Environment.NewLine + "Probeer het later nogmaals.");
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception, "Er is een fout opgetreden bij het zoeken in de KvK service." + Environment.NewLine + Environment.NewLine + "Probeer het later nogmaals.");
            }
        }

        /// <summary>
        /// The empty-check uses IsNullOrWhiteSpace for the number and trade name, but IsNullOrEmpty
        /// for street and city. So a street of only spaces counts as filled, and the length check
        /// then decides.
        /// </summary>
        private bool CanSearch()
        {
            // at least one field must be not empty/null/whitespace
            if (string.IsNullOrWhiteSpace(KvkNumber) && string.IsNullOrWhiteSpace(TradeName) && string.IsNullOrEmpty(Street) && string.IsNullOrEmpty(City))
            {
                return false;
            }

            // only search when at least 2 characters in field is filled
            if (!string.IsNullOrEmpty(KvkNumber))
            {
                // Example: "1234 5678" strips to eight characters and passes.
                var kvkNumber = KvkNumber.Replace(" ", "");
                // A non-empty registration number must be exactly eight characters long, ignoring
                // spaces. Any other length blocks searching, even when other fields are valid.
                if (kvkNumber.Length != 8) return false;
            }

            if (!string.IsNullOrEmpty(TradeName))
            {
                var tradeName = TradeName;
                // The length counts the raw text including spaces, so "A " passes and "A" fails.
                if (tradeName.Length < 2) return false;
            }

            if (!string.IsNullOrEmpty(Street))
            {
                var street = Street;
                if (street.Length < 2) return false;
            }

            if (!string.IsNullOrEmpty(City))
            {
                var city = City;
                if (city.Length < 2) return false;
            }

            return true;
        }

        public ICommand ResetCommand { get; private set; }

        /// <summary>
        /// The main-establishment filter is switched back on rather than off. Through the
        /// PropertyChanged handler, these assignments also reset SearchPageNumber to 1 and
        /// NumberOfPages to 0.
        /// </summary>
        private void Reset()
        {
            KvkNumber = null;
            TradeName = null;
            Street = null;
            City = null;
            FilterMainEstablishments = true;
            FilterBranchEstablishments = false;
            FilterLegalPersons = false;
            SelectedSearchResult = null;
            SearchResults.Clear();
            TotalNumberOfItems = 0;
        }

        /// <summary>
        /// Only the four text criteria enable reset, so filters or results alone do not.
        /// </summary>
        private bool CanReset()
        {
            return !string.IsNullOrWhiteSpace(KvkNumber) || !string.IsNullOrWhiteSpace(TradeName) || !string.IsNullOrEmpty(Street) || !string.IsNullOrEmpty(City);
        }

        public ICommand GotoFirstPageCommand { get; private set; }

        private void GotoFirstPage()
        {
            SearchPageNumber = 1;
            Search();
        }

        private bool CanGotoFirstPage()
        {
            return CanSearch() && SearchPageNumber != 1;
        }

        public ICommand GotoPreviousPageCommand { get; private set; }

        /// <summary>
        /// CanGotoPreviousPage requires a page above 1, so this never requests page 0.
        /// </summary>
        private void GotoPreviousPage()
        {
            SearchPageNumber--;
            Search();
        }

        private bool CanGotoPreviousPage()
        {
            return CanSearch() && SearchPageNumber > 1;
        }

        public ICommand GotoNextPageCommand { get; private set; }

        private void GotoNextPage()
        {
            SearchPageNumber++;
            Search();
        }

        private bool CanGotoNextPage()
        {
            return CanSearch() && CalculateNumberOfPages() > SearchPageNumber;
        }

        public ICommand GotoLastPageCommand { get; private set; }

        /// <summary>
        /// This jumps to the page count derived from the last search's total.
        /// </summary>
        protected virtual void GotoLastPage()
        {
            SearchPageNumber = CalculateNumberOfPages();
            Search();
        }

        protected virtual bool CanGotoLastPage()
        {
            return CanSearch() && CalculateNumberOfPages() > SearchPageNumber;
        }

        /// <summary>
        /// The decimal cast avoids integer division. For example, 51 / 25 rounds up to 3, where
        /// integer division would give 2. PageSize must be non-zero, since decimal division by zero
        /// throws.
        /// </summary>
        int CalculateNumberOfPages()
        {
            return (int)Math.Ceiling((decimal)TotalNumberOfItems / PageSize);
        }

        #endregion

        #region Protected Methods

        protected override bool CanConfirm()
        {
            return SelectedSearchResult != null;
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// New criteria make the old page position meaningless, so the page is reset to 1. Search's
        /// own assignment to SearchPageNumber is not in this switch, so it does not loop.
        /// </summary>
        private void SearchDialogViewModel_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
        {
            switch (eventArgs.PropertyName)
            {
                case nameof(KvkNumber):
                case nameof(TradeName):
                case nameof(Street):
                case nameof(City):
                case nameof(FilterMainEstablishments):
                case nameof(FilterBranchEstablishments):
                case nameof(FilterLegalPersons):
                    SearchPageNumber = 1;
                    break;

                case nameof(TotalNumberOfItems):
                    NumberOfPages = CalculateNumberOfPages();
                    break;
            }
        }

        #endregion
    }
}
