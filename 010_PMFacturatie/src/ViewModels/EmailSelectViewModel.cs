/*
 * Shows an e-mail address, prefilled from the constructor argument, and lets the user confirm it.
 * OK is enabled only while the field is non-empty. On confirm, the text is checked against the
 * shared pattern in RegularExpressions.Email, and the dialog closes only when that pattern finds a
 * match.
 */
using System.Text.RegularExpressions;
using BRANODEX.Domain.DataAnnotations;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class EmailSelectViewModel : DialogViewModel
    {
        public string Email
        {
            get { return this.email; }
            set
            {
                this.email = value;
                this.RaisePropertyChanged(nameof(this.Email));
            }
        }

        private string email;
        public EmailSelectViewModel(string email)
        {
            this.WindowTitle = "E-mail";
            this.IsReadOnly = true;

            this.InitialWidth = 375;
            this.InitialHeight = 250;

            this.Email = email;
        }

        protected override bool CanConfirm()
        {
            return !string.IsNullOrEmpty(this.Email);
        }

        protected override void Confirm()
        {
            var regEx = new Regex(RegularExpressions.Email);
            var match = regEx.Match(this.Email);

            // When no match is found, a message is shown and the method returns without calling
            // base.Confirm, so the dialog stays open for correction.
            if (!match.Success)
            {
                WindowService.Current.ShowMessageDialog("Het veld bevat een ongeldig e-mailadres.");
                return;
            }
            
            base.Confirm();
        }
    }
}
