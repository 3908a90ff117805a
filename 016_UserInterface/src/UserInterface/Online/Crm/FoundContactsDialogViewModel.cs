/*
 * Backs a dialog that shows one contact above a list of matching contacts and lets the user pick
 * one of them. The constructor converts the contact and every match to ContactDisplayViewModel
 * objects with the same six lookup providers, keeping the matches in their given order. Confirming
 * is possible only with a selection and sets IsConfirmed. Cancelling clears both the selection and
 * the flag, so a caller reading SelectedContact after a cancel gets null.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using BRANODEX;
using BRANODEX.Online.Crm;
using UserInterface.MVVM;
using UserInterface.Online.Resources;

namespace UserInterface.Online.Crm
{
    internal class FoundContactsDialogViewModel : DialogViewModel
    {
        private ContactDisplayViewModel _selectedContact;

        private bool _confirmed;

        public FoundContactsDialogViewModel(IContact contact, IEnumerable<IContact> matchingContacts,
            IAccountProvider accountProvider,
            IContactDepartmentProvider contactDepartmentProvider,
            IContactPositionProvider contactPositionProvider,
            ITitlesBeforeProvider titlesBeforeProvider,
            ISalutationProvider salutationProvider,
            ITitlesAfterProvider titlesAfterProvider)
        {
            if (contact is null)
            {
                throw new ArgumentNullException(nameof(contact));
            }

            if (matchingContacts is null)
            {
                throw new ArgumentNullException(nameof(matchingContacts));
            }

            if (accountProvider is null)
            {
                throw new ArgumentNullException(nameof(accountProvider));
            }

            if (contactDepartmentProvider is null)
            {
                throw new ArgumentNullException(nameof(contactDepartmentProvider));
            }

            if (contactPositionProvider is null)
            {
                throw new ArgumentNullException(nameof(contactPositionProvider));
            }

            if (titlesBeforeProvider is null)
            {
                throw new ArgumentNullException(nameof(titlesBeforeProvider));
            }

            if (salutationProvider is null)
            {
                throw new ArgumentNullException(nameof(salutationProvider));
            }

            if (titlesAfterProvider is null)
            {
                throw new ArgumentNullException(nameof(titlesAfterProvider));
            }

            Contact = contact.ToDisplayModel(accountProvider, contactDepartmentProvider, contactPositionProvider, titlesBeforeProvider, salutationProvider, titlesAfterProvider);
            // Each match becomes one display model; an empty sequence is accepted and leaves the
            // list empty.
            MatchingContacts.AddRange(matchingContacts.Select(matchingContact => matchingContact.ToDisplayModel(accountProvider, contactDepartmentProvider, contactPositionProvider, titlesBeforeProvider, salutationProvider, titlesAfterProvider)));

            WindowTitle = DisplayNames.FoundContactsByName;
        }

        public ContactDisplayViewModel Contact { get; }

        /// <summary>
        /// CanConfirm requires this to be non-null, and Cancel resets it to null.
        /// </summary>
        public ContactDisplayViewModel SelectedContact
        {
            get { return _selectedContact; }
            set { SetProperty(ref _selectedContact, value, nameof(SelectedContact)); }
        }

        public ObservableCollection<ContactDisplayViewModel> MatchingContacts { get; } = new ObservableCollection<ContactDisplayViewModel>();

        public bool IsConfirmed
        {
            get { return _confirmed; }
            // Only Confirm and Cancel change the flag.
            private set { SetProperty(ref _confirmed, value, nameof(IsConfirmed)); }
        }

        protected override void Confirm()
        {
            // Set before base.Confirm, so the flag already holds when the base dialog logic runs.
            IsConfirmed = true;

            base.Confirm();
        }

        protected override bool CanConfirm()
        {
            if (SelectedContact == null)
            {
                return false;
            }

            return true;
        }

        protected override void Cancel()
        {
            // Clearing the selection first means a cancelled dialog never reports a chosen match.
            SelectedContact = null;
            IsConfirmed = false;

            base.Cancel();
        }
    }
}
