using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.Payments
{
    /// <summary>
    /// Picks one of the payment provider accounts, to link it to an entity. The accounts come from
    /// the context of the calling screen.
    /// </summary>
    internal class SelectPaymentProviderAccountDialogViewModel : DialogViewModel
    {
        private readonly Entities parentDbContext;
        private List<PaymentProviderAccount> accounts;
        private PaymentProviderAccount selectedAccount;

        public SelectPaymentProviderAccountDialogViewModel(Entities parentDbContext)
        {
            this.parentDbContext = parentDbContext;
            WindowTitle = "Betaalprovider account kiezen";
            IsReadOnly = true;
            InitialWidth = 450;
            InitialHeight = 350;
        }

        public List<PaymentProviderAccount> Accounts
        {
            get { return accounts; }
            set { accounts = value; RaisePropertyChanged(nameof(Accounts)); }
        }

        public PaymentProviderAccount SelectedAccount
        {
            get { return selectedAccount; }
            set { selectedAccount = value; RaisePropertyChanged(nameof(SelectedAccount)); }
        }

        protected override void LoadData()
        {
            Accounts = parentDbContext.PaymentProviderAccounts.Include(account => account.PaymentProvider).OrderBy(account => account.Name).ToList();
            base.LoadData();
        }

        protected override bool CanConfirm()
        {
            return SelectedAccount != null;
        }
    }
}
