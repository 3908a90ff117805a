/*
 * Backs a dialog that lists accounts matching the account held by a RelatieMigrationModel. The
 * user can create a new account or link to one picked from the list. Both choices set IsConfirmed
 * and close through Confirm. They differ only in SelectedAccount: CreateNew clears it to null, so
 * callers can tell the two outcomes apart. Cancelling leaves IsConfirmed false.
 */
using BRANODEX;
using BRANODEX.Online.Crm;
using System;
using System.Collections.Generic;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.Online.Crm
{
    internal class FoundChamberOfCommerceNumberDialogModel : DialogViewModel
    {
        private readonly RelatieMigrationModel _model;
        private bool _confirmed;

        public FoundChamberOfCommerceNumberDialogModel(RelatieMigrationModel model, IEnumerable<IAccount> accounts)
        {
            WindowTitle = Resources.DisplayNames.FoundChamberOfCommerceNumber;

            _model = model ?? throw new ArgumentNullException(nameof(model));
            MatchingAccounts = accounts ?? throw new ArgumentNullException(nameof(accounts));
            // Create-new has no canExecute, so it is available whether or not a list entry is
            // selected.
            CreateNewCommand = new RelayCommand(execute =>
            {
                CreateNew();
            });
            AddReferenceCommand = new RelayCommand(execute =>
            {
                AddReference();
            }, canExecute =>
            {
                return CanAddReference();
            });
        }

        public IAccount Account => _model.Account;

        public IEnumerable<IAccount> MatchingAccounts { get; }

        /// <summary>
        /// A plain auto-property that raises no change notification. The AddReference command's
        /// availability depends on it through CanAddReference.
        /// </summary>
        public IAccount SelectedAccount { get; set; }

        public ICommand CreateNewCommand { get; }

        public bool IsConfirmed
        {
            get => _confirmed;
            private set => SetProperty(ref _confirmed, value, nameof(IsConfirmed));
        }

        /// <summary>
        /// Clearing the selection before confirming marks the result as "create a new account"
        /// rather than "link to SelectedAccount".
        /// </summary>
        private void CreateNew()
        {
            SelectedAccount = null;
            IsConfirmed = true;
            Confirm();
        }

        public ICommand AddReferenceCommand { get; }

        private void AddReference()
        {
            IsConfirmed = true;
            Confirm();
        }

        private bool CanAddReference()
        {
            return SelectedAccount != null;
        }

        protected override void Cancel()
        {
            IsConfirmed = false;
            base.Cancel();
        }
    }
}
