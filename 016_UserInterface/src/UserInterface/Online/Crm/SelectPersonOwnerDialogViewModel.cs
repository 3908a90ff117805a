/*
 * Lets the user choose the owner user for a given person. The candidate users are copied once in
 * the constructor. FilterPersonOwners rebuilds PersonOwners from that copy on load and each time a
 * SearchCriteria change is reported, matching last, first, middle or user name case-insensitively.
 * LoadData then preselects the candidate whose Id equals the person's OwnerId, and cancelling
 * clears the selection.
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
    internal class SelectPersonOwnerDialogViewModel : DialogViewModel
    {
        private readonly IPerson _person;
        private readonly IUser[] _personOwners;

        public SelectPersonOwnerDialogViewModel(IPerson person, IEnumerable<IUser> personOwners)
        {
            PropertyChanged += SelectPersonOwnerDialogViewModel_PropertyChanged;

            _person = person ?? throw new ArgumentNullException(nameof(person));
            if (personOwners == null)
            {
                throw new ArgumentNullException(nameof(personOwners));
            }
            // Copied into an array so every filter pass enumerates the same snapshot, even if the
            // caller's sequence is lazy or changes later.
            _personOwners = personOwners.ToArray();

            WindowTitle = $"Selecteer een persoon eigenaar voor {_person.GetFullName()}";
        }

        public ObservableCollection<IUser> PersonOwners { get; } = new ObservableCollection<IUser>();

        private IUser _selectedPersonOwner = null;
        public IUser SelectedPersonOwner
        {
            get { return _selectedPersonOwner; }
            set { SetProperty(ref _selectedPersonOwner, value); }
        }

        private string _searchCriteria = null;
        public string SearchCriteria
        {
            get { return _searchCriteria; }
            set { SetProperty(ref _searchCriteria, value); }
        }

        protected override void LoadData()
        {
            FilterPersonOwners();

            // Runs after filtering, so it finds the current owner only if that user is in the
            // filtered list; with no match SelectedPersonOwner becomes null and confirming is
            // blocked.
            SelectedPersonOwner = PersonOwners.FirstOrDefault(
                personOwner => personOwner.Id == _person.OwnerId);
        }

        private void FilterPersonOwners()
        {
            try
            {                
                // Cleared first so a failure while filtering leaves the list empty and the error
                // appears in a dialog.
                PersonOwners.RemoveAll();

                var filteredPersonOwners = _personOwners.AsEnumerable();

                if (!string.IsNullOrEmpty(SearchCriteria))
                {
                    filteredPersonOwners = filteredPersonOwners
                        .Where(user => user.LastNameContains(SearchCriteria, StringComparison.OrdinalIgnoreCase)
                                   || user.FirstNameContains(SearchCriteria, StringComparison.OrdinalIgnoreCase)
                                   || user.MiddleNameContains(SearchCriteria, StringComparison.OrdinalIgnoreCase)
                                   || user.UserNameContains(SearchCriteria, StringComparison.OrdinalIgnoreCase));
                }
                // Materialised inside the try so exceptions from the name checks are caught here.
                var filteredPersonOwnersArray = filteredPersonOwners.ToArray();

                PersonOwners.AddRange(filteredPersonOwnersArray);
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
        }

        protected override bool CanConfirm()
        {
            return SelectedPersonOwner != null;
        }

        protected override void Cancel()
        {
            // Clearing the selection before the base cancel means code reading SelectedPersonOwner
            // after a cancelled dialog gets null rather than the preselected owner.
            SelectedPersonOwner = null;
            base.Cancel();
        }

        private void SelectPersonOwnerDialogViewModel_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs.PropertyName == nameof(SearchCriteria))
            {
                FilterPersonOwners();
            }
        }
    }
}
