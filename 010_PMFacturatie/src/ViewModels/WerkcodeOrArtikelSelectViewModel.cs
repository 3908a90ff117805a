/*
 * Asks whether the user wants a work code or an article, then on confirm opens the matching select
 * dialog. The choice from that dialog is stored in Werkcode or Artikel. Confirming is always
 * allowed.
 */
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class WerkcodeOrArtikelSelectViewModel : DialogViewModel
    {
        private bool isArtikel;

        public bool IsArtikel
        {
            get => isArtikel;
            set
            {
                isArtikel = value;
                RaisePropertyChanged("IsArtikel");
            }
        }

        /// <summary>
        /// Confirm fills only the property matching IsArtikel, and only if the nested dialog was
        /// confirmed; otherwise it stays null.
        /// </summary>
        public Werkcode Werkcode { get; private set; }
        public Artikel Artikel { get; private set; }

        public WerkcodeOrArtikelSelectViewModel()
        {
            WindowTitle = "Selecteer een werkcode of artikel";
            IsReadOnly = true;
            InitialWidth = 400;
            InitialHeight = 250;
        }

        protected override bool CanConfirm() => true;

        protected override void Confirm()
        {
            // The nested dialog's result is taken through its confirmed event, so cancelling it
            // leaves Werkcode or Artikel unset.
            if (IsArtikel)
            {
                var dialogViewModel = new ArtikelSelectViewModel();
                dialogViewModel.DialogConfirmed += (sender, e) =>
                {
                    var werkcodeSelectViewModel = sender as ArtikelSelectViewModel;
                    Artikel = werkcodeSelectViewModel.CurrentArtikel;
                };
                WindowService.Current.ShowDialog(dialogViewModel);
            }
            else
            {
                var dialogViewModel = new WerkcodeSelectViewModel(true);
                dialogViewModel.DialogConfirmed += (sender, e) =>
                {
                    var werkcodeSelectViewModel = sender as WerkcodeSelectViewModel;
                    Werkcode = werkcodeSelectViewModel.CurrentWerkcode;
                };
                WindowService.Current.ShowDialog(dialogViewModel);
            }
            // Runs whether or not the nested dialog was confirmed, so the caller sees this dialog
            // as confirmed even when nothing was chosen.
            base.Confirm();
        }
    }
}
