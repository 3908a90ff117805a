using System.Collections.Generic;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// Picks an article of one work code group, to link it to a work code of that group.
    /// </summary>
    public class SubartikelSelectViewModel : DialogViewModel
    {
        private readonly int werkcodegroepID;
        private List<Artikel> artikelen;
        private Artikel currentArtikel;

        public SubartikelSelectViewModel(int werkcodegroepID)
        {
            this.werkcodegroepID = werkcodegroepID;
            WindowTitle = "Selecteer een artikel";
            IsReadOnly = true;
            InitialWidth = 600;
            InitialHeight = 500;
            Image = "pack://application:,,,/PM.Images;component/Dark/Search48.png";
        }

        public List<Artikel> Artikelen
        {
            get { return artikelen; }
            set { artikelen = value; RaisePropertyChanged(nameof(Artikelen)); }
        }

        public Artikel CurrentArtikel
        {
            get { return currentArtikel; }
            set { currentArtikel = value; RaisePropertyChanged(nameof(CurrentArtikel)); }
        }

        protected override void LoadReadOnlyData()
        {
            var groepID = werkcodegroepID;
            Artikelen = DbContext.Artikelen.Where(a => a.WerkcodegroepID == groepID).OrderBy(a => a.Code).ToList();
        }

        protected override bool CanConfirm()
        {
            return CurrentArtikel != null;
        }
    }
}
