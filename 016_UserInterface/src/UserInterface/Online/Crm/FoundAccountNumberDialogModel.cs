/*
 * Holds the state for a confirmation dialog that shows an account next to a matching account.
 * Callers read IsConfirmed after the dialog closes: true means the user accepted the match, false
 * means they cancelled.
 */
using BRANODEX.Online.Crm;
using BRANODEX.Online.Crm.Resources;
using System;
using System.Windows;
using System.Windows.Threading;
using UserInterface.MVVM;
using UserInterface.Online.Resources;
using DisplayNames = UserInterface.Online.Resources.DisplayNames;

namespace UserInterface.Online.Crm
{
    internal class FoundAccountNumberDialogModel : DialogViewModel
    {
        private bool _isConfirmed;

        /// <summary>
        /// Both accounts are required, and a null argument throws ArgumentNullException before the
        /// dialog can be shown.
        /// </summary>
        public FoundAccountNumberDialogModel(IAccount account, IAccount matchingAccount)
        {
            Account = account ?? throw new ArgumentNullException(nameof(account));
            MatchingAccount = matchingAccount ?? throw new ArgumentNullException(nameof(matchingAccount));
            WindowTitle = DisplayNames.FoundAccountNumber;
        }

        public IAccount Account { get; }

        public IAccount MatchingAccount { get; }

        protected override void Confirm()
        {
            IsConfirmed = true;
            base.Confirm();
        }

        /// <summary>
        /// Confirming needs no selection or input, so the confirm action is always enabled.
        /// </summary>
        protected override bool CanConfirm()
        {
            return true;
        }

        protected override void Cancel()
        {
            IsConfirmed = false;
            base.Cancel();
        }

        /// <summary>
        /// Only Confirm and Cancel set this value, through SetProperty so bindings see the change.
        /// It stays false if neither runs.
        /// </summary>
        public bool IsConfirmed
        {
            get => _isConfirmed;
            private set => SetProperty(ref _isConfirmed, value, nameof(IsConfirmed));
        }
    }
}
