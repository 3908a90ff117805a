/*
 * Edits one existing tariefgroep or creates a new one, depending on whether a positive ID was
 * given. A new entity is added to the DbContext when data loads, so saving through the dialog
 * stores it. The dialog can only be confirmed with a loaded, changed and valid tariefgroep, and it
 * only closes through the base Confirm after SaveModel succeeds.
 */
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
    public class TariefgroepEditViewModel : DialogViewModel
    {
        private int tariefgroepID;

        private KlantTariefgroep tariefgroep;
        public KlantTariefgroep Tariefgroep
        {
            get { return tariefgroep; }
            set
            {
                tariefgroep = value;
                RaisePropertyChanged("Tariefgroep");
            }
        }

        public TariefgroepEditViewModel()
        {
            WindowTitle = "Nieuwe tariefgroep";

            InitialWidth = 500;
            InitialHeight = 300;
        }

        /// <summary>
        /// Runs the default constructor first for the size settings, then replaces its "new" title.
        /// </summary>
        public TariefgroepEditViewModel(int tariefgroepID)
            : this()
        {
            this.tariefgroepID = tariefgroepID;

            WindowTitle = "Tariefgroep";
        }

        protected override void LoadData()
        {
            if (tariefgroepID > 0)
            {
                // An unknown ID leaves Tariefgroep null, which keeps CanConfirm false.
                Tariefgroep = DbContext.KlantTariefgroepen.SingleOrDefault(f => f.ID == tariefgroepID);
            }
            else
            {
                Tariefgroep = new KlantTariefgroep();
                DbContext.KlantTariefgroepen.Add(Tariefgroep);
            }

            base.LoadData();
        }

        protected override bool CanConfirm()
        {
            return Tariefgroep != null && HasChanges() && IsValid;
        }

        protected override void Confirm()
        {
            // When saving fails, base.Confirm is skipped so the dialog stays open.
            if (!SaveModel())
                return;

            base.Confirm();
        }
    }
}
