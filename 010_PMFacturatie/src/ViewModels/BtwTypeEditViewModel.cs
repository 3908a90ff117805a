/*
 * Creates or edits a customer BtwType in the dialog's DbContext and offers every BtwCode as a
 * choice, sorted by TypeID and then by Naam. LoadData fetches the type for a positive ID or adds a
 * new one to the context. Confirm closes the dialog only after SaveModel succeeds.
 */
namespace PM_Facturatie.ViewModels
{
    using System.Collections.Generic;
    using System.Data.Entity;
    using System.Linq;
    using BRANODEX;
    using PM_Facturatie.MVVM;
    using BRANODEX.Facturatie.Domain;
    
    public class BtwTypeEditViewModel : DialogViewModel
    {
        /// <summary>
        /// A value of 0, left by the parameterless constructor, makes LoadData create and add a new
        /// type.
        /// </summary>
        private int btwTypeID;

        public BtwTypeEditViewModel()
        {
            WindowTitle = "Nieuw klant BTW-type";
            InitialWidth = 600;
            InitialHeight = 300;
        }

        /// <summary>
        /// The parameter holds the customer VAT type ID.
        /// </summary>
        public BtwTypeEditViewModel(int btwTypeID)
            : this()
        {
            this.btwTypeID = btwTypeID;
            this.WindowTitle = "Klant BTW-type";
        }

        #region Properties

        private BtwType btwType;
        public BtwType BtwType
        {
            get { return btwType; }
            set
            {
                btwType = value;
                RaisePropertyChanged("BtwType");
            }
        }

        private List<BtwCode> btwCodes;
        public List<BtwCode> BtwCodes
        {
            get { return btwCodes; }
            set
            {
                btwCodes = value;
                RaisePropertyChanged("BtwCodes");
            }
        }

        #endregion Properties

        #region Methods

        protected override void LoadReadOnlyData()
        {
            BtwCodes = DbContext.BtwCodes.OrderBy(b => b.TypeID).ThenBy(b => b.Naam).ToList();
        }

        protected override void LoadData()
        {
            // Loads all BtwCodeTypen into the context before the type is fetched or created.
            DbContext.BtwCodeTypen.Load();

            if (btwTypeID > 0)
            {
                BtwType = DbContext.BtwTypen.FirstOrDefault(b => b.ID == btwTypeID);
            }
            else
            {
                BtwType = new BtwType();
                DbContext.BtwTypen.Add(btwType);
            }

            base.LoadData();
        }

        protected override bool CanConfirm()
        {
            // Confirm needs a loaded type, unsaved changes and valid input.
            return BtwType != null && HasChanges() && IsValid;
        }

        protected override void Confirm()
        {
            if (!SaveModel()) return;

            base.Confirm();
        }

        #endregion Methods

    }
}
