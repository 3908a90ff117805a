using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// Picks a work code bundle; the bundle must hold work codes, or articles when the dialog is
    /// opened for articles.
    /// </summary>
    public class WerkcodebundelSelectViewModel : DialogViewModel
    {
        private readonly bool isArtikel;
        private Werkcodebundel currentBundel;
        private List<Werkcodebundel> bundels;
        private List<Werkcodebundel> filteredBundels;
        private List<WerkcodebundelItem> items;
        private string zoektekst = "";
        private string userMessage;

        public WerkcodebundelSelectViewModel(bool isArtikel)
        {
            this.isArtikel = isArtikel;
            WindowTitle = "Selecteer een bundel";
            IsReadOnly = true;
            InitialWidth = 800;
            InitialHeight = 700;
            Image = "pack://application:,,,/PM.Images;component/Dark/Search48.png";
        }

        public Werkcodebundel CurrentBundel
        {
            get { return currentBundel; }
            set
            {
                currentBundel = value;
                Items = currentBundel?.Items.Where(i => isArtikel ? i.ArtikelID != null : i.WerkcodeID != null).ToList();
                UserMessage = currentBundel != null && !Items.Any()
                    ? (isArtikel ? "Gekozen bundel bevat geen artikelen." : "Gekozen bundel bevat geen werkcodes.")
                    : null;
                RaisePropertyChanged(nameof(CurrentBundel));
            }
        }

        public List<WerkcodebundelItem> Items
        {
            get { return items; }
            set { items = value; RaisePropertyChanged(nameof(Items)); }
        }

        public List<Werkcodebundel> FilteredBundels
        {
            get { return filteredBundels; }
            set { filteredBundels = value; RaisePropertyChanged(nameof(FilteredBundels)); }
        }

        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                zoektekst = value;
                FilteredBundels = ZoekBundels();
                RaisePropertyChanged(nameof(Zoektekst));
            }
        }

        public string UserMessage
        {
            get { return userMessage; }
            set { userMessage = value; RaisePropertyChanged(nameof(UserMessage)); }
        }

        protected override void LoadReadOnlyData()
        {
            DbContext.Werkcodes.Load();
            DbContext.Artikelen.Load();
            DbContext.WerkcodebundelItems.Load();
            bundels = DbContext.Werkcodebundels.OrderBy(b => b.Naam).ToList();
            FilteredBundels = ZoekBundels();
        }

        private List<Werkcodebundel> ZoekBundels()
        {
            return bundels?.Where(b => string.IsNullOrEmpty(Zoektekst)
                || (b.Naam != null && b.Naam.IndexOf(Zoektekst, System.StringComparison.OrdinalIgnoreCase) >= 0)).ToList();
        }

        protected override bool CanConfirm()
        {
            return CurrentBundel != null && Items != null && Items.Any();
        }
    }
}
