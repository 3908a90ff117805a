/*
 * Edits one OpslagBtwType record in a dialog. A positive ID loads the stored record; any other
 * value creates a new one and registers it with the context. BTW codes, BTW types and
 * omzetrekeningen are loaded as selection lists. A change of BtwCode or BtwType recomputes the
 * inherited omzetrekening through RekeningService.GetOpslagOmzetrekening. Confirm refuses a
 * BtwType/BtwCode pair that another record already uses; otherwise it saves and then runs the base
 * confirm.
 */
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
    public class OpslagBtwTypeEditViewModel : DialogViewModel
    {
        /// <summary>
        /// Left at 0 by the parameterless constructor; LoadData treats any value of 0 or below as a
        /// new record.
        /// </summary>
        private int opslagBtwTypeID;
        private OpslagBtwType opslagBtwType;
        private RekeningService rekeningService;

        private List<BtwCode> btwCodes;
        private List<BtwType> btwTypen;
        private List<Omzetrekening> omzetrekeningen;

        public OpslagBtwType OpslagBtwType
        {
            get { return opslagBtwType; }
            // Assigning a record subscribes to its changes so the inherited omzetrekening follows
            // the selected code; Cleanup unsubscribes.
            set { opslagBtwType = value; opslagBtwType.PropertyChanged += OnOpslagBtwTypePropertyChanged; RaisePropertyChanged("OpslagBtwType"); }
        }

        public List<BtwCode> BtwCodes
        {
            get { return btwCodes; }
            set { btwCodes = value; RaisePropertyChanged("BtwCodes"); }
        }

        public List<BtwType> BtwTypen
        {
            get { return btwTypen; }
            set { btwTypen = value; RaisePropertyChanged("BtwTypen"); }
        }

        public List<Omzetrekening> Omzetrekeningen
        {
            get { return omzetrekeningen; }
            set { omzetrekeningen = value; RaisePropertyChanged("Omzetrekeningen"); }
        }

        public OpslagBtwTypeEditViewModel()
        {
            this.WindowTitle = "Nieuwe afwijkende omzetrekening";
            this.InitialWidth = 500;
            this.InitialHeight = 350;
        }

        public OpslagBtwTypeEditViewModel(int opslagBtwTypeID) : this()
        {
            this.opslagBtwTypeID = opslagBtwTypeID;
            this.WindowTitle = "Afwijkende omzetrekening";
        }

        protected override void LoadReadOnlyData()
        {
            // Sorted by TypeID first, then by name within the same type.
            this.BtwCodes = this.DbContext.BtwCodes.OrderBy(b => b.TypeID).ThenBy(b => b.Naam).ToList();
            this.BtwTypen = this.DbContext.BtwTypen.OrderBy(b => b.Naam).ToList();
            this.Omzetrekeningen = this.DbContext.Omzetrekeningen.OrderBy(r => r.ID).ToList();
        }

        protected override void LoadData()
        {
            // The service must exist before the record is assigned, because the change handler and
            // LoadInheritedOmzetrekening rely on it.
            this.rekeningService = new RekeningService(this.DbContext);

            if (this.opslagBtwTypeID > 0)
            {
                this.OpslagBtwType = this.DbContext.OpslagBtwTypen.SingleOrDefault(o => o.ID == this.opslagBtwTypeID);
                this.LoadInheritedOmzetrekening(this.OpslagBtwType);
            }
            else
            {
                this.OpslagBtwType = new OpslagBtwType();
                // Registering the new object in the context's set lets it be inserted together
                // with the other changes.
                this.DbContext.OpslagBtwTypen.Add(this.OpslagBtwType);
            }

            base.LoadData();
        }

        private void LoadInheritedOmzetrekening(OpslagBtwType opslagBtwType)
        {
            opslagBtwType.InheritedOmzetrekening = this.rekeningService.GetOpslagOmzetrekening(opslagBtwType.BtwCode);
        }

        private void OnOpslagBtwTypePropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == "BtwType")
            {
                // Changing BtwType raises a BtwCode notification so that BtwCode bindings update.
                // If that notification passes through PropertyChanged, this handler is entered
                // again with BtwCode and reloads the inherited omzetrekening.
                OpslagBtwType.RaisePropertyChanged("BtwCode");
                return;
            }
            else if (e.PropertyName != "BtwCode")
            {
                return;
            }

            this.LoadInheritedOmzetrekening(this.OpslagBtwType);
        }

        protected override bool CanConfirm()
        {
            // Requires a loaded record, pending changes and a valid state.
            return this.OpslagBtwType != null && this.HasChanges() && this.IsValid;
        }

        protected override void Confirm()
        {
            // Excluding the record's own ID avoids a self-match. For example, ID 3 set to type 1
            // with code 4 is refused when ID 8 already has type 1 with code 4.
            if (this.DbContext.OpslagBtwTypen.Any(o => o.ID != this.OpslagBtwType.ID && o.BtwTypeID == this.OpslagBtwType.BtwType.ID && o.BtwCodeID == this.OpslagBtwType.BtwCode.ID))
            {
                WindowService.Current.ShowMessageDialog(
                    "Uw wijzigingen kunnen niet opgeslagen worden. \r\n\r\nVoor deze combinatie van klant BTW-type en BTW-tarief is al een afwijkende omzetrekening vastgelegd.");
                return;
            }

            // A failed save leaves before base.Confirm is reached.
            if (!this.SaveModel())
            {
                return;
            }

            base.Confirm();
        }

        public override void Cleanup()
        {
            if (this.OpslagBtwType != null)
            {
                // Removes the subscription made in the OpslagBtwType setter so the record no
                // longer references this view model.
                this.OpslagBtwType.PropertyChanged -= OnOpslagBtwTypePropertyChanged;
            }

            base.Cleanup();
        }
    }
}
