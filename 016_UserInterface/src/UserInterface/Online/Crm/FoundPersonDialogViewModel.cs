/*
 * Shows a person beside one matching person and records whether the user accepts the match. Both
 * are turned into display models with the same title and salutation providers. Confirm and Cancel
 * set IsConfirmed before handing over to the base dialog, so the caller can read the choice once
 * the dialog has closed.
 */
using System;
using BRANODEX.Online.Crm;
using UserInterface.MVVM;
using Resources = UserInterface.Online.Resources;

namespace UserInterface.Online.Crm
{
    internal class FoundPersonDialogViewModel : DialogViewModel
    {
        public FoundPersonDialogViewModel(IPerson person, IPerson matchingPerson,
            ITitlesBeforeProvider titlesBeforeProvider,
            ISalutationProvider salutationProvider, ITitlesAfterProvider titlesAfterProvider)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (matchingPerson == null)
            {
                throw new ArgumentNullException(nameof(matchingPerson));
            }

            if (titlesBeforeProvider == null)
            {
                throw new ArgumentNullException(nameof(titlesBeforeProvider));
            }

            if (salutationProvider == null)
            {
                throw new ArgumentNullException(nameof(salutationProvider));
            }

            if (titlesAfterProvider == null)
            {
                throw new ArgumentNullException(nameof(titlesAfterProvider));
            }

            // Both sides use the same providers, so titles and salutations appear the same way and
            // can be compared directly.
            Person = PersonMapper.ToDisplayModel(person, titlesBeforeProvider, salutationProvider, titlesAfterProvider);
            MatchingPerson = PersonMapper.ToDisplayModel(matchingPerson, titlesBeforeProvider, salutationProvider, titlesAfterProvider);

            WindowTitle = Resources.DisplayNames.FoundPersonByName;
        }

        public PersonDisplayViewModel Person { get; }

        public PersonDisplayViewModel MatchingPerson { get; }

        protected override void Confirm()
        {
            IsConfirmed = true;
            base.Confirm();
        }

        /// <summary>
        /// Confirming is always allowed, because there is only one candidate to accept.
        /// </summary>
        protected override bool CanConfirm() => true;

        protected override void Cancel()
        {
            IsConfirmed = false;
            base.Cancel();
        }

        /// <summary>
        /// False unless Confirm ran.
        /// </summary>
        public bool IsConfirmed { get; private set; }
    }
}
