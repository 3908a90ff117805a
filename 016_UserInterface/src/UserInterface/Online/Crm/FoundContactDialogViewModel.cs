/*
 * Backs a dialog that shows one contact beside a single matching contact and records whether the
 * user accepted the match. The constructor turns both contacts into ContactDisplayViewModel
 * objects using the same six lookup providers, so the dialog holds display data only. Confirm and
 * Cancel set IsConfirmed before handing over to the base dialog. Confirming needs no selection,
 * since there is only one match.
 */
using System;
using BRANODEX.Online.Crm;
using UserInterface.MVVM;
using UserInterface.Online.Resources;

namespace UserInterface.Online.Crm
{
    internal class FoundContactDialogViewModel : DialogViewModel
    {
        private bool _isConfirmed;

        public FoundContactDialogViewModel(IContact contact, IContact matchingContact,
            IAccountProvider accountProvider,
            IContactDepartmentProvider contactDepartmentProvider,
            IContactPositionProvider contactPositionProvider,
            ITitlesBeforeProvider titlesBeforeProvider,
            ISalutationProvider salutationProvider,
            ITitlesAfterProvider titlesAfterProvider)
        {
            // Every argument is checked before any conversion, so a null provider fails here
            // rather than inside ToDisplayModel.
            if (contact is null)
            {
                throw new ArgumentNullException(nameof(contact));
            }

            if (matchingContact is null)
            {
                throw new ArgumentNullException(nameof(matchingContact));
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
            MatchingContact = matchingContact.ToDisplayModel(accountProvider, contactDepartmentProvider, contactPositionProvider, titlesBeforeProvider, salutationProvider, titlesAfterProvider);

            WindowTitle = DisplayNames.FoundContactByName;
        }

        public ContactDisplayViewModel Contact { get; }

        public ContactDisplayViewModel MatchingContact { get; }

        protected override void Confirm()
        {
            // The flag is set before base.Confirm, so it already holds when the base dialog logic
            // runs.
            IsConfirmed = true;

            base.Confirm();
        }

        protected override bool CanConfirm()
        {
            // Always true: with a single match there is nothing to choose first.
            return true;
        }

        protected override void Cancel()
        {
            IsConfirmed = false;

            base.Cancel();
        }

        public bool IsConfirmed
        {
            get { return _isConfirmed; }
            // IsConfirmed changes only through Confirm and Cancel, and it raises change
            // notification under the name IsConfirmed.
            private set { SetProperty(ref _isConfirmed, value, "IsConfirmed"); }
        }
    }
}
