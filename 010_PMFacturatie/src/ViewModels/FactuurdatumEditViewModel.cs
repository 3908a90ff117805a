/*
 * Backs a small dialog that edits one nullable date, offers a command that sets it to today, and
 * carries two flags for skipping the dialog; the dialog can only be confirmed while a date is set.
 */
using System;
using System.Windows.Input;
using BRANODEX;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class FactuurdatumEditViewModel : DialogViewModel
    {
        private DateTime? factuurdatum;
        private bool skipDialog;
        private bool isSkipDialogEnabled;

        public DateTime? Factuurdatum
        {
            get { return factuurdatum; }
            set { factuurdatum = value; RaisePropertyChanged("Factuurdatum"); }
        }

        public bool SkipDialog
        {
            get { return skipDialog; }
            set { skipDialog = value; RaisePropertyChanged("SkipDialog"); }
        }

        public bool IsSkipDialogEnabled
        {
            get { return isSkipDialogEnabled; }
            set { isSkipDialogEnabled = value; RaisePropertyChanged("IsSkipDialogEnabled"); }
        }

        public ICommand VandaagCommand { get; private set; }

        public FactuurdatumEditViewModel(DateTime? factuurdatum, bool isSkipDialogEnabled)
        {
            WindowTitle = "Factuurdatum";
            IsReadOnly = true;
            InitialWidth = 380;
            InitialHeight = 250;

            // Assigned through the properties, not the fields, so bindings are notified of the
            // starting values.
            Factuurdatum = factuurdatum;
            IsSkipDialogEnabled = isSkipDialogEnabled;
        }

        protected override void CreateCommands()
        {
            // Disabled when the date already equals today; a null date compares unequal to
            // DateTime.Today, so the command stays enabled then.
            VandaagCommand = new RelayCommand(param => Factuurdatum = DateTime.Today, param => Factuurdatum != DateTime.Today);
        }

        protected override bool CanConfirm()
        {
            // A null date blocks confirmation, so a confirmed dialog always leaves Factuurdatum
            // with a value.
            return Factuurdatum.HasValue;
        }
    }
}
