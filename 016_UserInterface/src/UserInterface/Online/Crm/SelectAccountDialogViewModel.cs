/*
 * Lets the user pick one CRM account from a list fixed at construction. FilterAccounts rebuilds
 * the visible Accounts collection on load and whenever a Search or IsActief change is reported. It
 * keeps accounts whose state matches IsActief, then, if Search has text, those with a
 * case-insensitive match on any of several account fields. Confirming requires a selected account.
 */
using BRANODEX;
using BRANODEX.Online.Crm;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using UserInterface.MVVM;

namespace UserInterface.Online.Crm
{
    public class SelectAccountDialogViewModel : DialogViewModel
    {
        /// <summary>
        /// Kept for the dialog's lifetime; every filter pass re-queries this full source rather
        /// than narrowing the current results.
        /// </summary>
        private readonly IEnumerable<IAccount> _accounts;

        public SelectAccountDialogViewModel(IEnumerable<IAccount> accounts)
        {
            _accounts = accounts ?? throw new ArgumentNullException(nameof(accounts));
            PropertyChanged += SelectAccountDialogViewModel_PropertyChanged;

            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
            WindowTitle = "Selecteer een beschikbare BRANODEX CRM account";
            WindowSubTitle = "BRANODEX Online";
            IsReadOnly = true;
        }

        public ObservableCollection<IAccount> Accounts { get; } = new ObservableCollection<IAccount>();

        private IAccount _selectedAccount = null;
        public IAccount SelectedAccount
        {
            get { return _selectedAccount; }
            set { SetProperty(ref _selectedAccount, value); }
        }

        private string _search = null;
        public string Search
        {
            get { return _search; }
            set { SetProperty(ref _search, value); }
        }

        private bool _isActief = true;
        public bool IsActief
        {
            get { return _isActief; }
            set { SetProperty(ref _isActief, value); }
        }

        protected override void LoadData()
        {
            FilterAccounts();
        }

        private void FilterAccounts()
        {
            try
            {
                // Cleared first so each pass replaces the list; if the query below throws, the
                // list stays empty and the error is shown.
                Accounts.RemoveAll();

                var accounts = _accounts
                    .Where(account => account.AccountStateEquals(IsActief));

                // A null or empty Search skips the text filter, so only the state filter applies.
                // An account matches when any one field contains the text: Search "bv" keeps an
                // account whose name or website contains "BV".
                if (!string.IsNullOrEmpty(Search))
                {
                    accounts = accounts
                        .Where(account => account.NameContains(Search, StringComparison.OrdinalIgnoreCase)
                                       || account.FullNameContains(Search, StringComparison.OrdinalIgnoreCase)
                                       || account.AccountNumberContains(Search, StringComparison.OrdinalIgnoreCase)
                                       || account.ChamberOfCommerceNumberContains(Search, StringComparison.OrdinalIgnoreCase)
                                       || account.WebsiteContains(Search, StringComparison.OrdinalIgnoreCase));
                }
                // Materialising here runs the deferred Where clauses once, inside the try, so an
                // exception from a field check reaches the catch.
                var accountsArray = accounts.ToArray();

                Accounts.AddRange(accountsArray);
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
        }

        protected override bool CanConfirm()
        {
            return SelectedAccount != null;
        }

        private void SelectAccountDialogViewModel_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
        {
            // Other property changes, including SelectedAccount, do not refilter, so choosing an
            // item does not rebuild the list it came from.
            switch (eventArgs.PropertyName)
            {
                case nameof(Search):
                case nameof(IsActief):
                    FilterAccounts();
                    break;
            }
        }
    }
}
