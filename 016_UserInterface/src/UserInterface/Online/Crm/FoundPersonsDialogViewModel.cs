/*
 * Shows a person together with a list of matching persons and lets the user pick one of them. Each
 * match is turned into a display model with the same providers as the person. Confirm needs a
 * selection, and Cancel clears the selection before setting IsConfirmed to false. As a result,
 * once the dialog closes, a non-null SelectedPerson together with IsConfirmed means the user made
 * a choice.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using BRANODEX;
using BRANODEX.Online.Crm;
using UserInterface.MVVM;
using Resources = UserInterface.Online.Resources;

namespace UserInterface.Online.Crm
{
    internal class FoundPersonsDialogViewModel : DialogViewModel
    {
        private PersonDisplayViewModel _selectedPerson;
        private bool _confirmed;

        public ObservableCollection<PersonDisplayViewModel> MatchedPersons { get; } = new ObservableCollection<PersonDisplayViewModel>();

        public FoundPersonsDialogViewModel(IPerson person, IEnumerable<IPerson> matchingPersons,
            ITitlesBeforeProvider titlesBeforeProvider,
            ISalutationProvider salutationProvider, ITitlesAfterProvider titlesAfterProvider)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (matchingPersons == null)
            {
                throw new ArgumentNullException(nameof(matchingPersons));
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

            Person = PersonMapper.ToDisplayModel(person, titlesBeforeProvider, salutationProvider, titlesAfterProvider);
            // The matches are enumerated once, here; an empty sequence gives an empty list, and
            // then Confirm can never be enabled.
            MatchedPersons.AddRange(matchingPersons.Select(matchingPerson => PersonMapper.ToDisplayModel(matchingPerson, titlesBeforeProvider, salutationProvider, titlesAfterProvider)));

            WindowTitle = Resources.DisplayNames.FoundPersonsByName;
        }

        public PersonDisplayViewModel Person { get; }

        public PersonDisplayViewModel SelectedPerson
        {
            get => _selectedPerson;
            set
            {
                SetProperty(ref _selectedPerson, value);
            }
        }

        /// <summary>
        /// Set through SetProperty, so bindings are told when the dialog ends.
        /// </summary>
        public bool IsConfirmed
        {
            get => _confirmed;
            private set
            {
                SetProperty(ref _confirmed, value);
            }
        }

        protected override void Confirm()
        {
            IsConfirmed = true;

            base.Confirm();
        }

        /// <summary>
        /// Confirming is enabled only once a match is selected.
        /// </summary>
        protected override bool CanConfirm() => SelectedPerson != null;

        protected override void Cancel()
        {
            // Cleared before the base cancel, so a caller never finds a selection left over from a
            // cancelled dialog.
            SelectedPerson = null;
            IsConfirmed = false;

            base.Cancel();
        }
    }
}
