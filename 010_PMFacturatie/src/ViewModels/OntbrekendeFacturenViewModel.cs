/*
 * Lists invoices that are missing from the invoice dossier. The single-argument constructor gives
 * an information-only dialog without OK/Cancel. The constructor that takes a confirmation text
 * switches OK/Cancel on, so callers can react to DialogConfirmed. CanConfirm always returns true,
 * so confirming never waits on any input.
 */
namespace PM_Facturatie.ViewModels
{
    using System.Collections.Generic;

    using BRANODEX.Facturatie.Domain;

    using PM_Facturatie.MVVM;

    public class OntbrekendeFacturenViewModel : DialogViewModel
    {
        public List<Factuur> Facturen
        {
            get { return this.facturen; }
            set
            {
                facturen = value;
                this.RaisePropertyChanged(nameof(this.Facturen));
            }
        }

        public string UserConfirmation
        {
            get { return this.userConfirmation; }
            set
            {
                userConfirmation = value;
                this.RaisePropertyChanged(nameof(this.UserConfirmation));
            }
        }

        private List<Factuur> facturen;
        private string userConfirmation;
        
        public OntbrekendeFacturenViewModel(List<Factuur> facturen)
        {
            this.WindowTitle = "Het factuurdossier is niet volledig";
            this.IsReadOnly = true;

            this.InitialWidth = 900;
            this.InitialHeight = 600;

            this.IsOkCancel = false;
            this.Facturen = facturen;
        }

        public OntbrekendeFacturenViewModel(string confirmation, List<Factuur> facturen) : this(facturen)
        {
            // The text is shown as a question about the listed invoices, and the caller decides
            // what confirming means.
            this.UserConfirmation = confirmation;
            this.IsOkCancel = true;
        }

        protected override bool CanConfirm()
        {
            return true;
        }
    }
}
