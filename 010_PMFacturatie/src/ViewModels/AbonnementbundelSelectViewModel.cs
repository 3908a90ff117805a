using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// ViewModel for the dialog that allows an abonnementbundel to be selected
    /// </summary>
    public class AbonnementbundelSelectViewModel : DialogViewModel
    {
        /// <summary>
        /// Local variable for current bundel
        /// </summary>
        private Abonnementbundel currentBundel;

        /// <summary>
        /// Holds the message to be displayed to usert
        /// </summary>
        private string userMessage;

        /// <summary>
        /// Holds list of all bundels
        /// </summary>
        private List<Abonnementbundel> bundels;

        /// <summary>
        /// Holds list of bundels matching the search string
        /// </summary>
        private List<Abonnementbundel> filteredBundels;

        /// <summary>
        /// Local variable for filtersearch string
        /// </summary>
        private string zoektekst = "";

        /// <summary>
        /// Private backing variable for ArtikelItems
        /// </summary>
        private List<AbonnementbundelItem> artikelItems;

        /// <summary>
        /// Gets or sets the selected bundel
        /// </summary>
        public Abonnementbundel CurrentBundel
        {
            get { return currentBundel; }
            set
            {
                currentBundel = value;
                // Items and message are reset first, so a null selection clears what was shown for
                // the previous bundel.
                ArtikelItems = null;
                UserMessage = null;

                if (currentBundel != null)
                {
                    // Items are sorted by artikel code for display; this relies on the artikelen
                    // that LoadReadOnlyData loads into the context.
                    ArtikelItems = currentBundel.Items.OrderBy(i => i.Artikel.Code).ToList();

                    // An empty bundel can be selected, but it shows this message and CanConfirm
                    // refuses it.
                    if (ArtikelItems.Count() == 0)
                    {
                        UserMessage = "Gekozen bundel bevat geen artikelen.";
                    }
                }

                RaisePropertyChanged(nameof(CurrentBundel));
            }
        }

        /// <summary>
        /// Gets or sets the zoektekst
        /// </summary>
        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                if (value != zoektekst)
                {
                    zoektekst = value;
                    FilteredBundels = ZoekBundels();
                    RaisePropertyChanged(nameof(Zoektekst));
                }
            }
        }

        /// <summary>
        /// Gets and sets the message _to be displayed
        /// </summary>
        public string UserMessage
        {
            get
            {
                return userMessage;
            }

            set
            {
                userMessage = value;
                RaisePropertyChanged(nameof(UserMessage));
            }
        }

        /// <summary>
        /// Gets or sets the filtered list of bundels
        /// </summary>
        public List<Abonnementbundel> FilteredBundels
        {
            get { return filteredBundels; }
            set
            {
                filteredBundels = value;
                RaisePropertyChanged(nameof(FilteredBundels));
            }
        }

        /// <summary>
        /// Gets or sets the artikelitems for currently selected bundel
        /// </summary>
        public List<AbonnementbundelItem> ArtikelItems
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
        /// Initializes a new instance of the <see cref="AbonnementbundelSelectViewModel"/> class
        /// </summary>
        public AbonnementbundelSelectViewModel()
        {
            WindowTitle = "Selecteer een bundel";

            IsReadOnly = true;

            InitialWidth = 800;
            InitialHeight = 700;

            Image = "pack://application:,,,/PM.Images;component/Dark/Search48.png";
        }

        /// <summary>
        /// Loads the read only data
        /// </summary>
        protected override void LoadReadOnlyData()
        {
            // All artikelen and bundel items are loaded up front, so each bundel's Items and their
            // artikelen are ready when CurrentBundel changes.
            DbContext.Abonnementsartikelen.Load();
            DbContext.AbonnementbundelItems.Load();

            bundels = DbContext.Abonnementbundels.OrderBy(f => f.Naam).ToList();
            FilteredBundels = ZoekBundels();
        }

        /// <summary>
        /// Zoekt de filterresults obv de criteria in het form.
        /// </summary>
        /// <returns>De gevonden bundels</returns>
        private List<Abonnementbundel> ZoekBundels()
        {
            // An empty Zoektekst keeps every bundel; otherwise Naam must contain the text ignoring
            // case. A bundel with no Naam never matches.
            return bundels.Where(e =>
                    string.IsNullOrEmpty(Zoektekst) ||
                    (!string.IsNullOrEmpty(e.Naam) && e.Naam.Contains(Zoektekst, System.StringComparison.OrdinalIgnoreCase))).ToList();
        }

        /// <summary>
        /// Checks if confirm command can execute
        /// </summary>
        /// <returns>True if confirm command can execute, otherwise false</returns>
        protected override bool CanConfirm()
        {
            if (CurrentBundel == null)
            {
                return false;
            }
            else
            {
                // ArtikelItems is always filled when CurrentBundel is set, so this cannot be null
                // here. A bundel without artikelen cannot be confirmed.
                return ArtikelItems.Any();
            }
        }
    }
}
