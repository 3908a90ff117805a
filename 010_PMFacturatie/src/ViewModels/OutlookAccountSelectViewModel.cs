/*
 * Lists the Outlook accounts found through OutlookService so the user can pick one. LoadData adds
 * one OutlookAccountViewModel for each mail address from the Outlook session's accounts and
 * disposes the service right afterwards. Confirm needs a selected account.
 */
namespace PM_Facturatie.ViewModels
{
    using System.Collections.Generic;

    using PM_Facturatie.MVVM;


    public class OutlookAccountSelectViewModel : DialogViewModel
    {
        #region Fields

        /// <summary>
        /// Starts as an empty list so LoadData can add to it directly. Items are added in place on
        /// a plain List, so no change notification is raised for them.
        /// </summary>
        private List<OutlookAccountViewModel> accounts = new List<OutlookAccountViewModel>();
        private OutlookAccountViewModel currentAccount;

        #endregion

        #region Constructors / Destructors

        public OutlookAccountSelectViewModel()
        {
            this.WindowTitle = "Selecteer een Outlook account";

            this.IsReadOnly = true;

            this.InitialWidth = 600;
            this.InitialHeight = 400;
            
            this.Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
        }
        #endregion

        #region Public Properties

        public List<OutlookAccountViewModel> Accounts
        {
            get
            {
                return this.accounts;
            }

            set
            {
                // Assigning the same list reference is ignored and raises no notification; the
                // same holds for CurrentAccount.
                if (value == this.accounts)
                {
                    return;
                }

                this.accounts = value;
                this.RaisePropertyChanged(nameof(this.Accounts));
            }
        }

        public OutlookAccountViewModel CurrentAccount
        {
            get
            {
                return this.currentAccount;
            }

            set
            {
                if (value == this.currentAccount)
                {
                    return;
                }

                this.currentAccount = value;
                this.RaisePropertyChanged(nameof(this.CurrentAccount));
            }
        }

        public string UserMessage
        {
            get
            {
                return
                    "Let op: Bovenstaande lijst toont de Outlook accounts die automatisch door het systeem zijn gevonden. \r\nWanneer de gewenste account niet in deze lijst voor komt, kunt u het bijbehordende e-mailadres handmatig invoeren in het voorgaande scherm.";
            }
        }

        #endregion

        #region Methods

        protected override void LoadData()
        {
            using (var service = new OutlookService(this.DbContext))
            {
                // Each address found becomes one entry carrying its display name and address.
                foreach (var mailAccount in service.Application.Session.Accounts.ToMailAddresses())
                {
                    this.Accounts.Add(new OutlookAccountViewModel { DisplayName = mailAccount.DisplayName, EmailAddress = mailAccount.Address });
                }
            }

            base.LoadData();
        }

        protected override bool CanConfirm()
        {
            return this.CurrentAccount != null;
        }

        #endregion
    }
}
