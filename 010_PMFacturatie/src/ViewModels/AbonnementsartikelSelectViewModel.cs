using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// ViewModel for the dialog that allows a single abonnementsartikel to be selected
    /// </summary>
    public class AbonnementsartikelSelectViewModel : DialogViewModel
    {
        /// <summary>
        /// Local variable for CurrentArtikel
        /// </summary>
        private Abonnementsartikel currentArtikel;

        /// <summary>
        /// List with all artikelen in the database
        /// </summary>
        private List<Abonnementsartikel> artikelen;

        /// <summary>
        /// List with artikelen that meet the filter settings of the dialog
        /// </summary>
        private List<Abonnementsartikel> filteredArtikelen;

        /// <summary>
        /// Local variable for Zoektekst
        /// </summary>
        private string zoektekst = "";

        /// <summary>
        /// Local variable for IsActief
        /// </summary>
        private bool isActief = true;

        /// <summary>
        /// Gets or sets the selected artikel
        /// </summary>
        public Abonnementsartikel CurrentArtikel
        {
            get { return currentArtikel; }
            set
            {
                currentArtikel = value;
                RaisePropertyChanged(nameof(CurrentArtikel));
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
                    FilteredArtikelen = ZoekArtikelen();
                    RaisePropertyChanged(nameof(Zoektekst));
                }
            }
        }

        /// <summary>
        /// Gets or sets the value indicating whether only actieve artikelen need to be displayed
        /// </summary>
        public bool IsActief
        {
            get { return isActief; }
            set
            {
                if (value != isActief)
                {
                    isActief = value;
                    LoadReadOnlyData();
                    RaisePropertyChanged(nameof(IsActief));
                }
            }
        }

        /// <summary>
        /// Gets or sets the filtered list of artikelen
        /// </summary>
        public List<Abonnementsartikel> FilteredArtikelen
        {
            get { return filteredArtikelen; }
            set
            {
                filteredArtikelen = value;
                RaisePropertyChanged(nameof(FilteredArtikelen));
            }
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="AbonnementsartikelSelectViewModel"/> class
        /// </summary>
        public AbonnementsartikelSelectViewModel()
        {
            WindowTitle = "Selecteer een artikel";

            IsReadOnly = true;

            InitialWidth = 900;
            InitialHeight = 700;

            Image = "pack://application:,,,/PM.Images;component/Dark/Search48.png";
        }

        /// <summary>
        /// Loads the read only data
        /// </summary>
        protected override void LoadReadOnlyData()
        {
            // Units, price periods and prices are loaded into the context first, so the artikelen
            // listed below already carry them when the dialog shows them.
            DbContext.Artikeleenheden.Load();
            DbContext.Prijsperiodes.Load();
            DbContext.Artikelprijzen.Load();

            // The list holds either active or inactive artikelen, never both, which is why
            // IsActief reloads from the database instead of filtering in memory.
            artikelen = DbContext.Abonnementsartikelen
                .Where(a => a.IsActief == IsActief)
                .OrderBy(a => a.Code)
                .ToList();

            // The search filter is applied again after a reload, so the current Zoektekst stays in
            // effect when IsActief is toggled.
            FilteredArtikelen = ZoekArtikelen();
        }

        /// <summary>
        /// Zoekt de filterresults obv de criteria in het form.
        /// </summary>
        /// <returns>De gevonden artikelen</returns>
        private List<Abonnementsartikel> ZoekArtikelen()
        {
            // An empty Zoektekst keeps every artikel; otherwise an artikel matches when Code or
            // Omschrijving contains the text ignoring case, so "ab" matches code "AB12". A null
            // Code or Omschrijving never matches.
            return artikelen
                .Where(a => string.IsNullOrEmpty(Zoektekst) ||
                    (!string.IsNullOrEmpty(a.Code) && a.Code.Contains(Zoektekst, System.StringComparison.OrdinalIgnoreCase)) ||
                    (!string.IsNullOrEmpty(a.Omschrijving) && a.Omschrijving.Contains(Zoektekst, System.StringComparison.OrdinalIgnoreCase)))
                .ToList();
        }

        /// <summary>
        /// Checks if confirm command can execute
        /// </summary>
        /// <returns>True if confirm command can execute, otherwise false</returns>
        protected override bool CanConfirm()
        {
            // Confirming needs a chosen artikel, because callers read CurrentArtikel when the
            // dialog is confirmed.
            return Equals(CurrentArtikel, null) == false;
        }
    }
}
