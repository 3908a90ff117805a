/*
 * Lists every payment provider account, ordered by name, and every entiteit, ordered by Naam, each
 * entiteit wrapped in an EntiteitPaymentProviderAccountViewModel. Commands on these lists create,
 * edit and delete accounts, and link or unlink an account for an entiteit. LoadData fills both
 * lists and then creates the provider factory. The create and edit commands read that factory, so
 * they expect LoadData to have run. Editing windows are opened only for the provider named
 * "Mollie". Deletions and link changes are written at once through DbContext.Save.
 */
using System;
using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX.Facturatie.Domain;
using BRANODEX.PaymentProviders;
using BRANODEX;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;

namespace PM_Facturatie.Payments
{
    /// <summary>
    /// Represents the viewmodel of a <see cref="ManagePaymentProviderAccountsWindow"/>.
    /// </summary>
    internal class ManagePaymentProviderAccountsWindowViewModel : WindowViewModel
    {
        #region Fields

        /// <summary>
        /// Assigned only in CreatePaymentProviderFactory during LoadData. It stays null until then,
        /// and Create, CanCreate and Select all dereference it.
        /// </summary>
        private IPaymentProviderFactory _paymentProviderFactory;
        private PaymentProviderAccount _activePaymentProviderAccount;
        /// <summary>
        /// The view watches changes to this field's property to move its handlers and update the
        /// context buttons.
        /// </summary>
        private EntiteitPaymentProviderAccountViewModel _activeEntiteitPaymentProviderAccount;

        #endregion

        /// <summary>
        /// Gets a collection of payment provider accounts.
        /// </summary>
        public ObservableCollection<PaymentProviderAccount> PaymentProviderAccounts { get; } =
            new ObservableCollection<PaymentProviderAccount>();

        /// <summary>
        /// Gets a collection of payment provider accounts linked to an <see cref="Entiteit"/>.
        /// </summary>
        public ObservableCollection<EntiteitPaymentProviderAccountViewModel> EntiteitPaymentProviderAccounts { get; } =
            new ObservableCollection<EntiteitPaymentProviderAccountViewModel>();

        public ManagePaymentProviderAccountsWindowViewModel()
        {
            WindowTitle = DisplayNames.ManagePaymentProviders;
        }

        /// <summary>
        /// Gets or sets the active payment provider account.
        /// </summary>
        public PaymentProviderAccount ActivePaymentProviderAccount
        {
            get
            {
                return _activePaymentProviderAccount;
            }

            set
            {
                SetProperty(ref _activePaymentProviderAccount, value);
            }
        }

        /// <summary>
        /// Gets a reference to the active entiteit payment provider account view model.
        /// </summary>
        public EntiteitPaymentProviderAccountViewModel ActiveEntiteitPaymentProviderAccount
        {
            get
            {
                return _activeEntiteitPaymentProviderAccount;
            }

            set
            {
                SetProperty(ref _activeEntiteitPaymentProviderAccount, value);
            }
        }

        /// <summary>
        /// Each command casts its parameter with `as`. A missing or wrongly typed parameter becomes
        /// null, so the matching CanX returns false and the command is disabled. Calling the
        /// execute part with null throws ArgumentNullException. CreateCommand ignores its
        /// parameter.
        /// </summary>
        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand(execute => Create(), canExecute => CanCreate());
            SelectCommand = new RelayCommand(
                account => Select(account as PaymentProviderAccount),
                account => CanSelect(account as PaymentProviderAccount));
            DeleteCommand = new RelayCommand(
                account => Delete(account as PaymentProviderAccount),
                account => CanDelete(account as PaymentProviderAccount));
            SelectPaymentProviderAccountCommand = new RelayCommand(
                entiteitPaymentProviderAccount => SelectPaymentProviderAccount(entiteitPaymentProviderAccount as EntiteitPaymentProviderAccountViewModel),
                entiteitPaymentProviderAccount => CanSelectPaymentProviderAccount(entiteitPaymentProviderAccount as EntiteitPaymentProviderAccountViewModel));
            RemovePaymentProviderAccountCommand = new RelayCommand(
                entiteitPaymentProviderAccount => RemovePaymentProviderAccount(entiteitPaymentProviderAccount as EntiteitPaymentProviderAccountViewModel),
                entiteitPaymentProviderAccount => CanRemovePaymentProviderAccount(entiteitPaymentProviderAccount as EntiteitPaymentProviderAccountViewModel));
        }

        protected override void LoadData()
        {
            // The lists are rebuilt on every load, and the factory is recreated after them.
            LoadPaymentProviders();
            LoadEntiteitPaymentProviderAccounts();
            CreatePaymentProviderFactory();
            base.LoadData();
        }

        private void LoadPaymentProviders()
        {
            // The selection is cleared before the list is emptied, so it never refers to an
            // account that is no longer listed.
            ActivePaymentProviderAccount = null;
            PaymentProviderAccounts.RemoveAll();

            // Provider and settings are loaded eagerly. Select and the name check in Create
            // compare against account.PaymentProvider.Name.
            var provders = DbContext.PaymentProviderAccounts
                .Include(paymentProviderAccount => paymentProviderAccount.PaymentProvider)
                .Include(paymentProviderAccount => paymentProviderAccount.Settings)
                .OrderBy(paymentProviderAccount => paymentProviderAccount.Name)
                .ToArray();
            PaymentProviderAccounts.AddRange(provders);
        }

        private void LoadEntiteitPaymentProviderAccounts()
        {
            EntiteitPaymentProviderAccounts.RemoveAll();

            // The include path loads each entiteit's linked accounts together with their provider,
            // which the link commands read.
            var entiteiten = DbContext.Entiteiten
                .Include(entiteit => entiteit.PaymentProviderAccounts.Select(account => account.PaymentProvider))
                .OrderBy(entiteit => entiteit.Naam)
                .ToArray();
            foreach (var entiteit in entiteiten)
            {
                var viewModel = new EntiteitPaymentProviderAccountViewModel
                {
                    Entiteit = entiteit
                };

                EntiteitPaymentProviderAccounts.Add(viewModel);
            }
        }

        private void CreatePaymentProviderFactory()
        {
            _paymentProviderFactory = _paymentProviderFactory = PaymentProviderFactoryProvider.Create();
        }

        public ICommand CreateCommand { get; private set; }

        /// <summary>
        /// With exactly one client factory it is used directly. With any other count a selection
        /// dialog is shown, and factory is set only from its DialogConfirmed handler. If that event
        /// is not raised, factory stays null and nothing opens. CanCreate keeps the command
        /// disabled when there are no factories.
        /// </summary>
        private void Create()
        {
            var providerFactories = _paymentProviderFactory.GetPaymentProviderClientFactories().ToArray();
            IPaymentProviderClientFactory factory = null;
            if (providerFactories.Length == 1)
            {
                factory = providerFactories.First();
            }
            else
            {
                SelectPaymentProviderDialogViewModel viewModel = new SelectPaymentProviderDialogViewModel(providerFactories);
                viewModel.DialogConfirmed += (sender, eventArgs) =>
                {
                    var dialog = sender as SelectPaymentProviderDialogViewModel;
                    if (dialog != null)
                    {
                        factory = dialog.SelectedProvider;
                    }
                };

                // factory is read after ShowDialog returns. It reflects the user's choice only if
                // DialogConfirmed was raised before that point.
                WindowService.Current.ShowDialog(viewModel);
            }

            // The edit window is created without an account id. A factory with any other name, or
            // none, opens nothing.
            if (factory != null && factory.Name == "Mollie")
            {
                EditMollieAccountWindowViewModel viewModel = new EditMollieAccountWindowViewModel(factory);
                WindowService.Current.GoTo(viewModel);
            }
        }

        private bool CanCreate()
        {
            return _paymentProviderFactory.GetPaymentProviderClientFactories().Any();
        }

        public ICommand SelectCommand { get; private set; }

        private void Select(PaymentProviderAccount account)
        {
            if (account == null)
            {
                throw new ArgumentNullException(nameof(account));
            }

            // The client factory is matched to the account by provider name and is null when no
            // factory carries that name.
            var factory = _paymentProviderFactory.GetPaymentProviderClientFactories()
                .FirstOrDefault(provider => provider.Name == account.PaymentProvider.Name);

            // Accounts of any provider other than "Mollie" are not opened.
            if (account.PaymentProvider.Name == "Mollie")
            {
                EditMollieAccountWindowViewModel viewModel = new EditMollieAccountWindowViewModel(factory, account.Id);
                WindowService.Current.GoTo(viewModel);
            }
        }

        private bool CanSelect(PaymentProviderAccount account)
        {
            return account != null;
        }

        public ICommand DeleteCommand { get; private set; }

        private void Delete(PaymentProviderAccount account)
        {
            if (account == null)
            {
                throw new ArgumentNullException(nameof(account));
            }

            // PaymentLinks is loaded explicitly because the include in LoadPaymentProviders does
            // not cover it. An account with at least one payment link is never deleted; an error
            // naming the account is shown instead.
            DbContext.EnsureCollectionLoaded(account, navigation => navigation.PaymentLinks);
            if (account.PaymentLinks.Any())
            {
                string message = string.Format(ErrorMessages.AlreadyHasPaymentLinks, account.Name);
                WindowService.Current.ShowErrorDialog(message);
                return;
            }

            string confirmMessage = string.Format(ConfirmMessages.ConfirmDeletePaymentProviderAccount, account.Name);
            // `!= true` treats both a false and a null dialog result as cancel.
            if (WindowService.Current.ShowConfirmationDialog(confirmMessage) != true)
            {
                return;
            }

            // The account is removed from the displayed list and from the context before saving,
            // so the window matches the stored data without a reload.
            PaymentProviderAccounts.Remove(account);
            DbContext.PaymentProviderAccounts.Remove(account);
            DbContext.Save();
        }

        private bool CanDelete(PaymentProviderAccount account)
        {
            return account != null;
        }

        public ICommand SelectPaymentProviderAccountCommand { get; private set; }

        private void SelectPaymentProviderAccount(EntiteitPaymentProviderAccountViewModel entiteitPaymentProviderAccount)
        {
            if (entiteitPaymentProviderAccount == null)
            {
                throw new ArgumentNullException(nameof(entiteitPaymentProviderAccount));
            }

            var entiteit = entiteitPaymentProviderAccount.Entiteit;
            // The entiteit is captured by the confirm handler below, and the dialog shares this
            // window's DbContext.
            var viewModel = new SelectPaymentProviderAccountDialogViewModel(DbContext)
            {
                WindowTitle = string.Format(DisplayNames.SelectEntiteitPaymentProviderAccount, entiteit.Naam)
            };
            viewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                var selectPaymentProviderViewModel = sender as SelectPaymentProviderAccountDialogViewModel;
                if (selectPaymentProviderViewModel != null)
                {
                    // An entiteit is treated as having at most one account, and only the first is
                    // compared. Example: linked id 3 and chosen 3 returns without saving; chosen 5
                    // clears the list, adds account 5 and saves. With nothing linked,
                    // currentAccountId is null and never equals the chosen id, so the link is
                    // always saved.
                    int? currentAccountId = entiteit.PaymentProviderAccounts.FirstOrDefault()?.Id;
                    int newAccountId = selectPaymentProviderViewModel.SelectedAccount.Id;
                    if (currentAccountId == newAccountId)
                    {
                        return;
                    }

                    entiteit.PaymentProviderAccounts.RemoveAll();
                    entiteit.PaymentProviderAccounts.Add(selectPaymentProviderViewModel.SelectedAccount);
                    DbContext.Save();
                }
            };

            WindowService.Current.ShowDialog(viewModel);
        }

        private bool CanSelectPaymentProviderAccount(EntiteitPaymentProviderAccountViewModel entiteitPaymentProviderAccount)
        {
            return entiteitPaymentProviderAccount != null;
        }

        public ICommand RemovePaymentProviderAccountCommand { get; private set; }

        private void RemovePaymentProviderAccount(EntiteitPaymentProviderAccountViewModel entiteitPaymentProviderAccount)
        {
            if (entiteitPaymentProviderAccount == null)
            {
                throw new ArgumentNullException(nameof(entiteitPaymentProviderAccount));
            }

            // Unlinking clears every account from the entiteit and saves at once. The accounts
            // themselves are not deleted.
            entiteitPaymentProviderAccount.Entiteit.PaymentProviderAccounts.RemoveAll();
            DbContext.Save();
        }

        private bool CanRemovePaymentProviderAccount(EntiteitPaymentProviderAccountViewModel entiteitPaymentProviderAccount)
        {
            return entiteitPaymentProviderAccount != null;
        }
    }
}
