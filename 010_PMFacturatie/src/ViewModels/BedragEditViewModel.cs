/*
 * Dialog for editing a single decimal amount; it can be confirmed only when the amount differs
 * from the one it was opened with.
 */
namespace PM_Facturatie.ViewModels
{
    using PM_Facturatie.MVVM;

    public class BedragEditViewModel : DialogViewModel
    {
        private decimal? originalBedrag;

        public BedragEditViewModel(decimal? bedrag)
        {
            this.WindowTitle = "Bedrag wijzigen";
            IsReadOnly = true;
            InitialWidth = 375;
            InitialHeight = 250;

            this.originalBedrag = bedrag;

            // A null starting amount leaves Bedrag at 0.
            if (bedrag.HasValue)
            {
                Bedrag = bedrag.Value;
            }
        }

        #region Properties

        private decimal bedrag;
        public decimal Bedrag
        {
            get { return bedrag; }
            set
            {
                bedrag = value;
                RaisePropertyChanged("Bedrag");
            }
        }
        
        #endregion Properties

        #region Methods

        protected override bool CanConfirm()
        {
            // With a null original the lifted comparison is always unequal, so confirm stays
            // enabled. With an original of 10.00, a Bedrag of 10.00 disables it.
            return Bedrag != originalBedrag;
        }

        #endregion Methods
    }
}
