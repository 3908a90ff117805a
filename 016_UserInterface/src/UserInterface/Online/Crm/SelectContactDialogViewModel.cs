/*
 * Lets the user pick one CRM contact from a list given at construction. FilterContacts rebuilds
 * the visible Contacts collection on load and whenever a Search or IsActief change is reported. It
 * keeps contacts whose disabled flag is the opposite of IsActief. When Search has text, it then
 * keeps contacts whose own e-mail, or whose person's last name, first name, initials, middle name
 * or e-mail, contains it, ignoring case. Confirming needs a selected contact.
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
    public class SelectContactDialogViewModel : DialogViewModel
    {
        private readonly IEnumerable<IContact> _contacts;

        public SelectContactDialogViewModel(IEnumerable<IContact> contacts)
        {
            PropertyChanged += SelectContactDialogViewModel_PropertyChanged;
            _contacts = contacts ?? throw new ArgumentNullException(nameof(contacts));

            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
            WindowTitle = "Selecteer een beschikbare BRANODEX CRM contactpersoon";
            WindowSubTitle = "BRANODEX Online";
            IsReadOnly = true;
        }

        public ObservableCollection<IContact> Contacts { get; } = new ObservableCollection<IContact>();

        private IContact _selectedContact = null;
        public IContact SelectedContact
        {
            get { return _selectedContact; }
            set { SetProperty(ref _selectedContact, value); }
        }

        private string _search = null;
        public string Search
        {
            get { return _search; }
            set { SetProperty(ref _search, value); }
        }

        /// <summary>
        /// Starts true, so the dialog first shows contacts whose disabled flag is false, i.e.
        /// active entries.
        /// </summary>
        private bool _isActief = true;
        public bool IsActief
        {
            get { return _isActief; }
            set { SetProperty(ref _isActief, value); }
        }

        protected override void LoadData()
        {
            FilterContacts();
        }

        private void FilterContacts()
        {
            try
            {
                // Cleared before the query so a failure leaves an empty list rather than stale
                // results from the previous filter.
                Contacts.RemoveAll();

                var contacts = _contacts
                    .Where(contact => contact.DisabledEquals(!IsActief));

                if (!string.IsNullOrEmpty(Search))
                {
                    contacts = contacts
                        .Where(contact => contact.Person.LastNameContains(Search, StringComparison.OrdinalIgnoreCase)
                                       || contact.Person.FirstNameContains(Search, StringComparison.OrdinalIgnoreCase)
                                       || contact.Person.InitialsContains(Search, StringComparison.OrdinalIgnoreCase)
                                       || contact.Person.MiddleNameContains(Search, StringComparison.OrdinalIgnoreCase)
                                       || contact.EmailContains(Search, StringComparison.OrdinalIgnoreCase)
                                       || contact.Person.EmailContains(Search, StringComparison.OrdinalIgnoreCase));
                }
                // ToArray forces the filter to run inside the try, so errors from the field checks
                // are caught and shown in an error dialog.
                var contactsArray = contacts.ToArray();

                Contacts.AddRange(contactsArray);
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
        }

        protected override bool CanConfirm()
        {
            return SelectedContact != null;
        }

        private void SelectContactDialogViewModel_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
        {
            // Only Search and IsActief trigger refiltering; a change to SelectedContact is
            // ignored, so the list isn't rebuilt under the selection.
            switch (eventArgs.PropertyName)
            {
                case nameof(Search):
                case nameof(IsActief):
                    FilterContacts();
                    break;
            }
        }
    }
}
