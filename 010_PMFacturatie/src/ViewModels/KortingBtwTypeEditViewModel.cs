/*
 * Edits one KortingBtwType record in a dialog. A positive ID loads the existing record; otherwise
 * a new record is created and added to the context. Lists of BTW codes, BTW types and
 * omzetrekeningen are loaded for selection. When the record's BtwCode or BtwType changes,
 * RekeningService recomputes the inherited omzetrekening for the chosen code. On confirm, another
 * record with the same BtwType and BtwCode blocks the save with a message; otherwise the model is
 * saved and the base confirm step runs.
 */
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
    public class KortingBtwTypeEditViewModel : DialogViewModel
    {
        /// <summary>
        /// Stays 0 when the parameterless constructor is used; LoadData treats any value not above
        /// zero as a new record.
        /// </summary>
        private int kortingBtwTypeID;
        private KortingBtwType kortingBtwType;
        private RekeningService rekeningService;

        private List<BtwCode> btwCodes;
        private List<BtwType> btwTypen;
        private List<Omzetrekening> omzetrekeningen;

        public KortingBtwType KortingBtwType
        {
            get { return kortingBtwType; }
            // The handler is attached to whichever record is assigned, so later edits on that
            // record refresh its inherited omzetrekening; Cleanup detaches it again.
            set { kortingBtwType = value; kortingBtwType.PropertyChanged += OnKortingBtwTypePropertyChanged; RaisePropertyChanged("KortingBtwType"); }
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

        public KortingBtwTypeEditViewModel()
        {
            this.WindowTitle = "Nieuwe afwijkende omzetrekening";
            this.InitialWidth = 500;
            this.InitialHeight = 350;
        }

        public KortingBtwTypeEditViewModel(int kortingBtwTypeID) : this()
        {
            this.kortingBtwTypeID = kortingBtwTypeID;
            this.WindowTitle = "Afwijkende omzetrekening";
        }

        protected override void LoadReadOnlyData()
        {
            // Codes are grouped by TypeID and sorted by name within each type.
            this.BtwCodes = this.DbContext.BtwCodes.OrderBy(b => b.TypeID).ThenBy(b => b.Naam).ToList();
            this.BtwTypen = this.DbContext.BtwTypen.OrderBy(b => b.Naam).ToList();
            this.Omzetrekeningen = this.DbContext.Omzetrekeningen.OrderBy(r => r.ID).ToList();
        }

        protected override void LoadData()
        {
            // The service is created before the record is assigned, because the property-change
            // handler and LoadInheritedOmzetrekening both call it.
            this.rekeningService = new RekeningService(this.DbContext);

            if (this.kortingBtwTypeID > 0)
            {
                this.KortingBtwType = this.DbContext.KortingBtwTypen.SingleOrDefault(k => k.ID == this.kortingBtwTypeID);
                this.LoadInheritedOmzetrekening(this.KortingBtwType);
            }
            else
            {
                this.KortingBtwType = new KortingBtwType();
                // Adding the new record to the context's set makes the context track it as an
                // insert alongside any edits.
                this.DbContext.KortingBtwTypen.Add(this.KortingBtwType);
            }

            base.LoadData();
        }

        private void LoadInheritedOmzetrekening(KortingBtwType kortingBtwType)
        {
            kortingBtwType.InheritedOmzetrekening = this.rekeningService.GetKortingOmzetrekening(kortingBtwType.BtwCode);
        }

        private void OnKortingBtwTypePropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == "BtwType")
            {
                // A BtwType change re-raises a BtwCode notification so bindings on BtwCode
                // refresh. If that notification comes back through PropertyChanged, this handler
                // runs again and reloads the inherited omzetrekening.
                KortingBtwType.RaisePropertyChanged("BtwCode");
                return;
            }
            else if (e.PropertyName != "BtwCode")
            {
                return;
            }

            this.LoadInheritedOmzetrekening(this.KortingBtwType);
        }

        protected override bool CanConfirm()
        {
            // Confirm stays unavailable until a record is loaded, something has changed and
            // validation passes.
            return this.KortingBtwType != null && this.HasChanges() && this.IsValid;
        }

        protected override void Confirm()
        {
            // The ID test keeps the record from matching itself. For example, editing ID 5 to type
            // 2 with code 7 is refused if ID 9 already holds type 2 with code 7.
            if (this.DbContext.KortingBtwTypen.Any(k => k.ID != this.KortingBtwType.ID && k.BtwTypeID == this.KortingBtwType.BtwType.ID && k.BtwCodeID == this.KortingBtwType.BtwCode.ID))
            {
                WindowService.Current.ShowMessageDialog(
                    "Uw wijzigingen kunnen niet opgeslagen worden. \r\n\r\nVoor deze combinatie van klant BTW-type en BTW-tarief is al een afwijkende omzetrekening vastgelegd.");
                return;
            }

            // When the save fails, base.Confirm is skipped.
            if (!this.SaveModel())
            {
                return;
            }

            base.Confirm();
        }

        public override void Cleanup()
        {
            if (this.KortingBtwType != null)
            {
                // Detaching stops the record's event from still referencing this view model once
                // the dialog is cleaned up.
                this.KortingBtwType.PropertyChanged -= OnKortingBtwTypePropertyChanged;
            }

            base.Cleanup();
        }
    }
}
