/*
 * Read-only dialog showing one invoice template, titled with the template's Naam and with
 * IsOkCancel switched off. The template argument must not be null, because its Naam is read in the
 * constructor.
 */
namespace PM_Facturatie.ViewModels
{
    using PM_Facturatie.MVVM;

    public class FactuursjabloonXmlViewModel : DialogViewModel
    {
        public BRANODEX.Facturatie.Domain.Factuursjabloon Factuursjabloon
        {
            get { return _factuursjabloon; }
            set
            {
                _factuursjabloon = value;
                RaisePropertyChanged(nameof(Factuursjabloon));
            }
        }

        private BRANODEX.Facturatie.Domain.Factuursjabloon _factuursjabloon;

        public FactuursjabloonXmlViewModel(BRANODEX.Facturatie.Domain.Factuursjabloon factuursjabloon)
        {
            this.IsReadOnly = true;
            this.IsOkCancel = false;

            this.InitialWidth = 900;
            this.InitialHeight = 700;

            this.Factuursjabloon = factuursjabloon;
            this.WindowTitle = this.Factuursjabloon.Naam;
        }
    }
}
