/*
 * Lets a user link local person records to persons in an online CRM and keep the two in step.
 * LoadData reads the filtered local persons through DbContext and a snapshot of all CRM persons.
 * It then resolves each display name from that snapshot and derives the selection flags. Later
 * filter changes reload the list through the view model's own PropertyChanged handler. Each loaded
 * Persoon's PropertyChanged is hooked, so a selection change recomputes the flags and a CRM id
 * change refreshes the name, except while IsBusy is true; most commands that change data are
 * disabled while DbContext has unsaved changes.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Diagnostics;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Online;
using BRANODEX.Online.Crm;
using UserInterface.MVVM;
using UserInterface.Online.Resources;
using UserInterface.ViewModels;
using System.Data.Entity;

namespace UserInterface.Online.Crm
{
    public class ManagePersonsWindowViewModel 
        : WindowViewModel
    {
        private Entiteit _entiteit;
        private string _searchCriteria;
        private Relatie _relatie;
        private Persoon _activePersoon;
        /// <summary>
        /// Snapshot of the CRM persons fetched by LoadPersons. UpdateCrmPersonNames looks names up
        /// here instead of calling the CRM for each person, so this array only changes when
        /// LoadPersons runs again.
        /// </summary>
        private IPerson[] _persons;
        private bool _allSelected;
        /// <summary>
        /// These four flags are set only by UpdateSelection and feed the CanExecute checks of the
        /// bulk commands; they raise no change notification of their own.
        /// </summary>
        private bool _anyMapped;
        private bool _anyNotMapped;
        private bool _onlyMappedSelected;
        private bool _onlyNotMappedSelected;
        /// <summary>
        /// Starts as true, so the first load shows only persons with an active contact link and
        /// SelectRelatieCommand starts enabled.
        /// </summary>
        private bool? _isContactpersoon = true;

        public ManagePersonsWindowViewModel(Entiteit entiteit)
        {
            // The handlers are attached before any property is set or any row is added, so every
            // later filter change and every Persoon added to Personen is observed.
            PropertyChanged += ManagePersonsWindowViewModel_PropertyChanged;
            Personen.CollectionChanged += Personen_CollectionChanged;

            // A null entity is rejected because every CRM client in this class is built from
            // Entiteit.PmOnlineLicenseeNumber.
            Entiteit = entiteit ?? throw new ArgumentNullException(nameof(entiteit));
            WindowTitle = "Beheer - BRANODEX Online integratie";
            WindowSubTitle = "BRANODEX-Record personen en BRANODEX CRM personen";
            moduleLogo = "pack://application:,,,/BRANODEX.Images;component/Module/PmCrm48.png";
            IsRelatieSpecifiek = false;
        }

        public Entiteit Entiteit
        {
            get
            {
                return _entiteit;
            }
            private set
            {
                SetProperty(ref _entiteit, value, nameof(Entiteit));
            }
        }

        public string SearchCriteria
        {
            get
            {
                return _searchCriteria;
            }
            set
            {
                SetProperty(ref _searchCriteria, value, nameof(SearchCriteria));
            }
        }

        public bool? IsContactpersoon
        {
            get
            {
                return _isContactpersoon;
            }
            set
            {
                SetProperty(ref _isContactpersoon, value, nameof(IsContactpersoon));
            }
        }

        public Relatie Relatie
        {
            get
            {
                return _relatie;
            }
            set
            {
                SetProperty(ref _relatie, value, nameof(Relatie));
            }
        }

        /// <summary>
        /// Filter choices for IsContactpersoon: null means all persons, true means only persons
        /// with an active contact link, and false means only persons with no link at all.
        /// </summary>
        public ObservableCollection<KeyValuePair<bool?, string>> IsContactpersoonOptions { get; } = new ObservableCollection<KeyValuePair<bool?, string>>();
        public ObservableCollection<Persoon> Personen { get; } = new ObservableCollection<Persoon>();
        /// <summary>
        /// Rebuilt from Personen by UpdateSelection. Several commands copy it to an array first,
        /// because Match clears IsSelected on matched persons. When IsBusy is false, that change
        /// reaches UpdateSelection and would rebuild this collection in the middle of the loop.
        /// </summary>
        public ObservableCollection<Persoon> SelectedPersonen { get; } = new ObservableCollection<Persoon>();

        public Persoon ActivePersoon
        {
            get
            {
                return _activePersoon;
            }
            set
            {
                SetProperty(ref _activePersoon, value, nameof(ActivePersoon));
            }
        }

        /// <summary>
        /// The order matters: UpdateCrmPersonNames reads the _persons snapshot that LoadPersons
        /// fills, and UpdateSelection needs the loaded rows and their final CRM ids.
        /// </summary>
        protected override void LoadData()
        {
            LoadIsContactpersoonOptions();
            LoadPersonen();
            LoadPersons();
            UpdateCrmPersonNames();
            UpdateSelection();
            base.LoadData();
        }

        protected override void CreateCommands()
        {
            SelectRelatieCommand = new RelayCommand(
                execute => SelectRelatie(),
                canExecute => CanSelectRelatie());
            ClearRelatieCommand = new RelayCommand(
                execute => ClearRelatie(),
                canExecute => CanClearRelatie());
            ToggleCheckAllCommand = new RelayCommand(
                execute => ToggleSelectAll(),
                canExecute => CanToggleSelectAll());
            // The per-row commands receive the row's Persoon as the command parameter. A parameter
            // that is not a Persoon becomes null through the as cast, and the matching Can method
            // then returns false.
            AddMappingCommand = new RelayCommand(
                persoon => AddMapping(persoon as Persoon),
                persoon => CanAddMapping(persoon as Persoon));
            RemoveMappingCommand = new RelayCommand(
                persoon => RemoveMapping(persoon as Persoon),
                persoon => CanRemoveMapping(persoon as Persoon));
            DisplayCommand = new RelayCommand(
                persoon => Display(persoon as Persoon),
                persoon => CanDisplay(persoon as Persoon));
            AddSelectedCommand = new RelayCommand(
                execute => AddSelected(),
                canExecute => CanAddSelected());
            UpdateSelectedCommand = new RelayCommand(
                execute => UpdateSelected(),
                canExecute => CanUpdateSelected());
            MatchAllCommand = new RelayCommand(
                execute => MatchAll(),
                canExecute => CanMatchAll());
            MatchSelectedCommand = new RelayCommand(
                execute => MatchSelected(),
                canExecute => CanMatchSelected());
            RemoveAllMappingsCommand = new RelayCommand(
                execute => RemoveAllMappings(),
                canExecute => CanRemoveAllMappings());
            RemoveSelectedMappingsCommand = new RelayCommand(
                execute => RemoveSelectedMappings(),
                canExecute => CanRemoveSelectedMappings());
        }

        private void LoadIsContactpersoonOptions()
        {
            // default(bool?) is null, which LoadPersonen treats as the combined filter rather than
            // as a contact-person choice.
            IsContactpersoonOptions.Add(new KeyValuePair<bool?, string>(default(bool?), "Alle"));
            IsContactpersoonOptions.Add(new KeyValuePair<bool?, string>(true, "Contactpersonen"));
            IsContactpersoonOptions.Add(new KeyValuePair<bool?, string>(false, "Niet contactpersonen"));
        }

        /// <summary>
        /// Rebuilds Personen from the database using the current Relatie, IsContactpersoon and
        /// SearchCriteria. IsBusy stays true while the rows are replaced, so
        /// Persoon_PropertyChanged ignores changes raised during the load. Any error is shown in a
        /// dialog instead of being propagated.
        /// </summary>
        private void LoadPersonen()
        {
            try
            {
                IsBusy = true;
                WindowService.Current.DisableUserInput();
                // The active row is cleared because it may not be part of the reloaded list.
                ActivePersoon = null;
                Personen.RemoveAll();
                IQueryable<Persoon> personen = DbContext.Personen.AsQueryable();
                // Relatie takes precedence over IsContactpersoon. The two stay consistent because
                // SelectRelatie is only enabled when the filter is true, and switching the filter
                // to false clears Relatie.
                if (Relatie != null)
                {
                    // Filter op basis van mappings tussen de relatie en personen.
                    personen = personen.Where(
                        persoon => persoon.RelatieContactpersonen.Any(
                            relatieContactpersoon =>
                                relatieContactpersoon.RelatieID == Relatie.ID &&
                                relatieContactpersoon.IsVervallen == false));
                }
                else if (IsContactpersoon.HasValue)
                {
                    // Links marked IsVervallen are ignored by the true branch but still count as
                    // links in the false branch. A person whose only link has lapsed is therefore
                    // excluded by both branches, and also by the combined null branch below.
                    if (IsContactpersoon.Value)
                    {
                        // Filter op basis van mappings tussen actieve contactpersonen en personen.
                        personen = personen.Where(
                            persoon => persoon.RelatieContactpersonen.Any(
                                relatieContactpersoon =>
                                    relatieContactpersoon.IsVervallen == false));
                    }
                    else
                    {
                        // Filter op basis van afwezige relatie mappings voor personen.
                        personen = personen.Where(
                            persoon => persoon.RelatieContactpersonen.Any() == false);
                    }
                }
                else
                {
                    // Filter op basis van mappings tussen actieve contactpersonen en personen, en afwezige relatie mappings
                    // voor personen.
                    personen = personen.Where(
                        persoon => persoon.RelatieContactpersonen.Any(
                            relatieContactpersoon =>
                                relatieContactpersoon.IsVervallen == false) ||
                        persoon.RelatieContactpersonen.Any() == false);
                }
                // Empty or whitespace-only criteria apply no text filter at all.
                if (!string.IsNullOrWhiteSpace(SearchCriteria))
                {
                    // Wrapping the text in % lets LIKE match it anywhere in a column. For example,
                    // "jan" becomes "%jan%" and matches a Roepnaam of "Jan", because each column
                    // is lowercased before the comparison.
                    string likeExpression = "%" + SearchCriteria + "%";
                    personen = personen.Where(
                        persoon => DbFunctions.Like(persoon.VolledigeNaam.ToLower(), likeExpression)
                        || DbFunctions.Like(persoon.Achternaam.ToLower(), likeExpression)
                        || DbFunctions.Like(persoon.Roepnaam.ToLower(), likeExpression)
                        || DbFunctions.Like(persoon.BSN.ToLower(), likeExpression));
                }
                // Each contact link is loaded eagerly together with its Relatie because
                // MatchByContact reads Relatie on every link. Rows are sorted by CRM id
                // descending, then by full name.
                Persoon[] temp = personen
                    .Include(persoon => persoon.RelatieContactpersonen.Select(relatieContactpersoon => relatieContactpersoon.Relatie))
                    .Include(persoon => persoon.Adres.Land)
                    .OrderByDescending(persoon => persoon.CrmPersonId)
                    .ThenBy(persoon => persoon.VolledigeNaam)
                    .ToArray();
                Personen.AddRange(temp);
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
            finally
            {
                WindowService.Current.EnableUserInput();
                IsBusy = false;
            }
        }

        private void LoadPersons()
        {
            // Must run before UpdateCrmPersonNames, which resolves names only from the array
            // filled here.
            ICrmClient crmClient = ApiAccess.CreateCrmClient(Entiteit.PmOnlineLicenseeNumber);
            _persons = crmClient.Persons.GetPersons().ToArray();
        }

        public ICommand SelectRelatieCommand { get; private set; }

        private void SelectRelatie()
        {
            // The chosen Relatie is only applied when the dialog is confirmed; assigning it causes
            // a reload through ManagePersonsWindowViewModel_PropertyChanged.
            RelatieSelectViewModel viewModel = new RelatieSelectViewModel(RelatieFilterType.All);
            viewModel.DialogConfirmed +=
                (sender, eventArgs) =>
                {
                    RelatieSelectViewModel relatieViewModel = sender as RelatieSelectViewModel;
                    if (relatieViewModel != null)
                    {
                        Relatie = relatieViewModel.CurrentRelatie;
                    }
                };
            WindowService.Current.ShowDialog(viewModel);
        }

        private bool CanSelectRelatie()
        {
            // Enabled only when the filter is exactly true; both null and false give false through
            // GetValueOrDefault.
            return this.IsContactpersoon.GetValueOrDefault();
        }

        public ICommand ClearRelatieCommand { get; private set; }

        private void ClearRelatie()
        {
            Relatie = null;
        }

        private bool CanClearRelatie()
        {
            return this.Relatie != null;
        }

        public ICommand ToggleCheckAllCommand { get; private set; }

        public bool AreAllSelected
        {
            get
            {
                return _allSelected;
            }
            set
            {
                SetProperty(ref _allSelected, value, nameof(AreAllSelected));
            }
        }

        private void ToggleSelectAll()
        {
            try
            {
                IsBusy = true;
                // If every row is selected, all rows are deselected; otherwise only the unselected
                // rows are selected, so with 2 of 5 selected the other 3 become selected. IsBusy
                // stops each IsSelected change from recomputing the selection, so UpdateSelection
                // runs only once, afterwards.
                if (AreAllSelected)
                {
                    foreach (Persoon persoon in Personen.Where(persoon => persoon.IsSelected))
                    {
                        persoon.IsSelected = false;
                    }
                }
                else
                {
                    foreach (Persoon persoon in Personen.Where(persoon => persoon.IsSelected == false))
                    {
                        persoon.IsSelected = true;
                    }
                }
                UpdateSelection();
            }
            finally
            {
                IsBusy = false;
            }
        }

        private bool CanToggleSelectAll()
        {
            return Personen.Count > 0;
        }

        public ICommand AddMappingCommand { get; private set; }

        private void AddMapping(Persoon persoon)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }
            try
            {
                IsBusy = true;
                // Offers only CRM persons that are not already linked to another local person. The
                // person's own current CRM id stays eligible, as GetMappedPersonIds excludes it
                // from the list.
                IPerson[] persons = GetNotMappedPersons(persoon).ToArray();
                if (persons.Length == 0)
                {
                    WindowService.Current.ShowMessageDialog("Er zijn geen personen in CRM beschikbaar om te koppelen");
                    return;
                }
                SelectPersonDialogViewModel viewModel = new SelectPersonDialogViewModel(persoon, persons);
                // The confirmed handler writes both the id and the name and saves immediately, so
                // the new link does not wait for another save.
                viewModel.DialogConfirmed +=
                    (sender, eventArgs) =>
                    {
                        SelectPersonDialogViewModel dialogViewModel = sender as SelectPersonDialogViewModel;
                        if (dialogViewModel != null)
                        {
                            persoon.CrmPersonId = dialogViewModel.SelectedPerson.Id;
                            persoon.CrmPersonName = dialogViewModel.SelectedPerson.GetFullName();
                            DbContext.Save();
                        }
                    };
                // IsBusy is cleared before the dialog opens, so the CrmPersonId change made in the
                // confirmed handler is processed by Persoon_PropertyChanged.
                IsBusy = false;
                WindowService.Current.ShowDialog(viewModel);
                UpdateSelection();
            }
            catch (Exception exception)
            {
                // Errors here go through HandleCrmClientException with the licensee number,
                // instead of the plain error dialog used by the other commands.
                exception.HandleCrmClientException(Entiteit.PmOnlineLicenseeNumber);
            }
        }

        private bool CanAddMapping(Persoon persoon)
        {
            // Commands that save are disabled while DbContext has pending changes, so the Save
            // they perform does not also write unrelated edits.
            return DbContext.HasChanges == false && persoon != null;
        }

        public ICommand RemoveMappingCommand { get; private set; }

        private void RemoveMapping(Persoon persoon)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }
            // Only an explicit true from the confirmation dialog proceeds; false or null aborts
            // without changes.
            if (WindowService.Current.ShowConfirmationDialog(Messages.ConfirmRemoveMapping) != true)
            {
                return;
            }
            try
            {
                persoon.RemoveMapping();
                DbContext.Save();
                UpdateSelection();
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
        }

        private bool CanRemoveMapping(Persoon persoon)
        {
            return DbContext.HasChanges == false && persoon != null && persoon.IsMapped();
        }

        public ICommand DisplayCommand { get; private set; }

        private void Display(Persoon persoon)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }
            try
            {
                // The id comes from the local record and the CRM client builds the web address.
                // UseShellExecute lets the operating system open that address with its default
                // handler.
                Guid id = persoon.GetCrmPersonId();
                ICrmClient client = ApiAccess.CreateCrmClient(Entiteit.PmOnlineLicenseeNumber);
                Uri uri = client.Persons.GetPersonUri(id);
                Process.Start(new ProcessStartInfo(uri.AbsoluteUri) { UseShellExecute = true });
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
        }

        private bool CanDisplay(Persoon persoon)
        {
            if (persoon == null)
            {
                return false;
            }
            return persoon.IsMapped();
        }

        public ICommand AddSelectedCommand { get; private set; }

        private void AddSelected()
        {
            WindowService.Current.DisableUserInput();
            try
            {
                // The selection is copied before the dialog opens. The dialog receives the
                // DbContext and one cached CRM client for persons, owners, salutations and titles.
                Persoon[] temp = SelectedPersonen.ToArray();
                ICrmClient client = ApiAccess.CreateCrmClient(Entiteit.PmOnlineLicenseeNumber).AsCachedClient();
                AddPersonsDialogViewModel viewModel = new AddPersonsDialogViewModel(
                    temp,
                    DbContext,
                    client.Persons,
                    client.PersonOwners,
                    client.Salutations,
                    client.TitlesBefore,
                    client.TitlesAfter) { WindowTitle = DisplayNames.AddPersons };

                WindowService.Current.ShowDialog(viewModel);
                UpdateSelection();
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
            finally
            {
                WindowService.Current.EnableUserInput();
            }
        }

        private bool CanAddSelected()
        {
            // Enabled only when at least one person is selected and none of the selected persons
            // is mapped yet.
            return DbContext.HasChanges == false && _onlyNotMappedSelected;
        }

        public ICommand UpdateSelectedCommand { get; private set; }

        private void UpdateSelected()
        {
            try
            {
                Persoon[] temp = SelectedPersonen.ToArray();
                WindowService.Current.DisableUserInput();
                Update(temp);
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
            finally
            {
                WindowService.Current.EnableUserInput();
            }
        }

        /// <summary>
        /// Pushes local data to the already linked CRM person for each given Persoon. If the client
        /// cannot be created, the whole run stops. Each person has its own try block, though, so an
        /// unmapped, missing or failing person only shows an error and the loop continues with the
        /// next one.
        /// </summary>
        private void Update(IEnumerable<Persoon> personen)
        {
            if (personen == null)
            {
                throw new ArgumentNullException(nameof(personen));
            }
            ICrmClient client;
            try
            {
                client = ApiAccess.CreateCrmClient(Entiteit.PmOnlineLicenseeNumber).AsCachedClient();
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
                return;
            }
            foreach (Persoon persoon in personen)
            {
                // Declared outside the try so the validation handler can include the mapped person
                // in its message; it is still null if the failure occurs before
                // PersonMapper.Update returns.
                IPerson targetPerson = null;
                try
                {
                    if (persoon.IsMapped() == false)
                    {
                        WindowService.Current.ShowErrorDialog(string.Format(ErrorMessages.PersonNotMapped, persoon));
                        continue;
                    }
                    IPerson sourcePerson = client.Persons.GetPerson(persoon.CrmPersonId.Value);
                    if (sourcePerson == null)
                    {
                        WindowService.Current.ShowErrorDialog(string.Format(ErrorMessages.PersonNotFound, persoon)); 
                        continue;
                    }
                    // Builds the outgoing person from the CRM copy and the local record, using the
                    // cached title and salutation providers of the same client.
                    targetPerson = PersonMapper.Update(
                        sourcePerson,
                        persoon,
                        client.TitlesBefore,
                        client.Salutations,
                        client.TitlesAfter);
                    // A person without an owner gets an owner choice before anything is sent to
                    // the CRM.
                    if (targetPerson.OwnerId.HasValue == false)
                    {
                        SelectPersonOwner(targetPerson, client.PersonOwners);
                    }
                    // The update is only sent when the mapped result differs from what the CRM
                    // returned, so unchanged persons cause no write.
                    if (sourcePerson.Equals(targetPerson) == false)
                    {
                        client.Persons.UpdatePerson(targetPerson);
                    }
                }
                catch (ValidationFailedException exception)
                {
                    string message = exception.FormatValidationFailedException(targetPerson);
                    WindowService.Current.ShowErrorDialog(message);
                }
                catch (Exception exception)
                {
                    WindowService.Current.ShowErrorDialog(exception, string.Format(ErrorMessages.UpdatePersonFailed, persoon));
                }
            }
        }

        private void SelectPersonOwner(IPerson person, IPersonOwnerProvider personOwnerProvider)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }
            if (personOwnerProvider == null)
            {
                throw new ArgumentNullException(nameof(personOwnerProvider));
            }
            // When no owners are available, no dialog is shown and OwnerId keeps its value. A
            // dialog closed without a choice sets OwnerId to null through the null-conditional.
            IUser[] personOwners = personOwnerProvider.GetPersonOwners().ToArray();
            if (personOwners.Length != 0)
            {
                SelectPersonOwnerDialogViewModel viewModel = new SelectPersonOwnerDialogViewModel(person, personOwners);
                WindowService.Current.ShowDialog(viewModel);
                person.OwnerId = viewModel.SelectedPersonOwner?.Id;
            }
        }

        private bool CanUpdateSelected()
        {
            // Enabled only when at least one person is selected and every selected person is
            // mapped.
            return DbContext.HasChanges == false && _onlyMappedSelected;
        }

        public ICommand MatchSelectedCommand { get; private set; }

        private void MatchSelected()
        {
            WindowService.Current.DisableUserInput();
            try
            {
                Persoon[] temp = SelectedPersonen.ToArray();
                Match(temp);
                UpdateSelection();
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
            finally
            {
                WindowService.Current.EnableUserInput();
            }
        }

        private bool CanMatchSelected()
        {
            return _onlyNotMappedSelected;
        }

        public ICommand MatchAllCommand { get; private set; }

        private void MatchAll()
        {
            try
            {
                // Makes the selection equal the set of unmapped persons: an unselected row with a
                // null or empty id is selected, and a selected mapped row is deselected. For
                // example, row A (unmapped, unselected) and row B (mapped, selected) end with A
                // selected and B not.
                foreach (Persoon persoon in Personen)
                {
                    if ((!persoon.CrmPersonId.HasValue || persoon.CrmPersonId == Guid.Empty) && persoon.IsSelected == false)
                    {
                        persoon.IsSelected = true;
                        continue;
                    }
                    if (persoon.CrmPersonId.HasValue && persoon.CrmPersonId != Guid.Empty && persoon.IsSelected)
                    {
                        persoon.IsSelected = false;
                    }
                }
                // The selection is recomputed before it is copied, since Match works on that copy.
                UpdateSelection();
                WindowService.Current.DisableUserInput();
                Persoon[] temp = SelectedPersonen.ToArray();
                Match(temp);
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
            finally
            {
                WindowService.Current.EnableUserInput();
            }
        }

        private bool CanMatchAll()
        {
            // Requires at least one unmapped row among the loaded persons.
            return DbContext.HasChanges == false && _anyNotMapped;
        }

        /// <summary>
        /// Tries three strategies per person in a fixed order: CRM contact links, then a unique
        /// name, then a unique e-mail. The short-circuiting || stops at the first success. A
        /// matched person is deselected, so afterwards the selection holds the persons that could
        /// not be matched. All new ids are written in a single Save at the end.
        /// </summary>
        private void Match(IEnumerable<Persoon> personen)
        {
            if (personen == null)
            {
                throw new ArgumentNullException(nameof(personen));
            }
            ICrmClient client = ApiAccess.CreateCrmClient(Entiteit.PmOnlineLicenseeNumber);
            foreach (Persoon persoon in personen)
            {
                // The ids already used by other local persons are read from the database for each
                // person, so a CRM person linked elsewhere is skipped by the name and e-mail
                // strategies.
                Guid[] mappedPersonIds = GetMappedPersonIds(persoon).ToArray();
                if (MatchByContact(persoon, client.Contacts) || MatchByName(persoon, mappedPersonIds, client.Persons) || MatchByEmail(persoon, mappedPersonIds, client.Persons))
                {
                    persoon.IsSelected = false;
                }
            }
            if (DbContext.HasChanges)
            {
                DbContext.Save();
            }
        }

        private bool MatchByContact(Persoon persoon, IContactProvider contactProvider)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }
            if (contactProvider == null)
            {
                throw new ArgumentNullException(nameof(contactProvider));
            }
            if (persoon.RelatieContactpersonen.Any(c => c.PmOnlineCrmContactId.HasValue) == false)
            {
                // Een persoon zonder mapping kan niet gekoppeld worden aan een CRM persoon door de gekoppelde CRM contactpersonen.
                return false;
            }
            // Only links whose Relatie has a CRM account id and which carry a CRM contact id can
            // be looked up, because GetContact needs both values.
            RelatieContactpersoon[] relatieContactpersonen = persoon.RelatieContactpersonen
                .Where(c => c.Relatie.PmOnlineCrmAccountId.HasValue && c.PmOnlineCrmContactId.HasValue).ToArray();
            if (relatieContactpersonen.Length == 0)
            {
                // Een persoon zonder actieve mapping kan niet gekoppeld worden aan een CRM persoon door de gekoppelde CRM contactpersonen.
                return false;
            }
            // The first contact with a non-empty PersonId wins, and any remaining links are not
            // checked.
            foreach (RelatieContactpersoon relatieContactpersoon in relatieContactpersonen)
            {
                if (relatieContactpersoon.Relatie?.PmOnlineCrmAccountId != null && relatieContactpersoon.PmOnlineCrmContactId.HasValue)
                {
                    IContact contact = contactProvider.GetContact(relatieContactpersoon.Relatie.PmOnlineCrmAccountId.Value, relatieContactpersoon.PmOnlineCrmContactId.Value);
                    if (contact != null && contact.PersonId != null && contact.PersonId != Guid.Empty)
                    {
                        persoon.CrmPersonId = contact.PersonId;
                        return true;
                    }
                }
            }
            return false;
        }

        private bool MatchByName(Persoon persoon, IEnumerable<Guid> mappedPersonIds, IPersonProvider personProvider)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }
            if (personProvider == null)
            {
                throw new ArgumentNullException(nameof(personProvider));
            }
            var filter = new Dictionary<string, IEnumerable<string>>()
            {
                { nameof(IPerson.LastName), new string[] { persoon.Achternaam } },
            };
            // The CRM search narrows by last name; the full names are then compared ignoring case.
            // Exactly one candidate is required: zero means no match and two or more are
            // ambiguous. For example, two unmapped CRM persons with the same full name leave the
            // local record unmapped.
            IPerson[] candidatePersons = personProvider.SearchPersons(filter)
                .Where(person => !mappedPersonIds.Contains(person.Id))
                .Where(person => person.FullNameEquals(persoon, StringComparison.OrdinalIgnoreCase))
                .ToArray();
            if (candidatePersons.Length == 1)
            {
                persoon.CrmPersonId = candidatePersons.First().Id;
                return true;
            }
            return false;
        }

        private bool MatchByEmail(Persoon persoon, IEnumerable<Guid> mappedPersonIds, IPersonProvider personProvider)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }
            if (mappedPersonIds == null)
            {
                throw new ArgumentNullException(nameof(mappedPersonIds));
            }
            if (personProvider == null)
            {
                throw new ArgumentNullException(nameof(personProvider));
            }
            var filter = new Dictionary<string, IEnumerable<string>>()
            {
                { nameof(IPerson.LastName), new string[] { persoon.Achternaam } },
            };
            // A local record without an e-mail address yields no candidates. This strategy only
            // succeeds when Email has text and exactly one unmapped CRM person with the same last
            // name has that address.
            IPerson[] candidatePersons = personProvider.SearchPersons(filter)
                .Where(person => !mappedPersonIds.Contains(person.Id))
                .Where(person => !string.IsNullOrEmpty(persoon.Email) && person.EmailEquals(persoon, StringComparison.OrdinalIgnoreCase))
                .ToArray();
            if (candidatePersons.Length == 1)
            {
                persoon.CrmPersonId = candidatePersons.First().Id;
                return true;
            }
            return false;
        }

        public ICommand RemoveAllMappingsCommand { get; private set; }

        /// <summary>
        /// Acts only on the loaded Personen, that is, the rows the current filter and search show,
        /// not on every person in the database. One Save follows the loop.
        /// </summary>
        private void RemoveAllMappings()
        {
            if (WindowService.Current.ShowConfirmationDialog(Messages.ConfirmRemoveAllMappings) != true)
            {
                return;
            }
            try
            {
                WindowService.Current.DisableUserInput();
                foreach (Persoon persoon in Personen)
                {
                    if (persoon.IsMapped())
                    {
                        persoon.RemoveMapping();
                    }
                }
                DbContext.Save();
                UpdateSelection();
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
            finally
            {
                WindowService.Current.EnableUserInput();
            }
        }

        private bool CanRemoveAllMappings()
        {
            return DbContext.HasChanges == false && _anyMapped;
        }

        public ICommand RemoveSelectedMappingsCommand { get; private set; }

        private void RemoveSelectedMappings()
        {
            if (WindowService.Current.ShowConfirmationDialog(Messages.ConfirmRemoveSelectedMappings) != true)
            {
                return;
            }
            try
            {
                WindowService.Current.DisableUserInput();
                // Only the mapped persons within the selection are unlinked, and all removals are
                // written in one Save.
                foreach (Persoon persoon in SelectedPersonen)
                {
                    if (persoon.IsMapped())
                    {
                        persoon.RemoveMapping();
                    }
                }
                DbContext.Save();
                UpdateSelection();
            }
            catch (Exception exception)
            {
                WindowService.Current.ShowErrorDialog(exception);
            }
            finally
            {
                WindowService.Current.EnableUserInput();
            }
        }

        private bool CanRemoveSelectedMappings()
        {
            return DbContext.HasChanges == false && _onlyMappedSelected;
        }

        /// <summary>
        /// Resets the four flags and rebuilds SelectedPersonen from each row's IsSelected. With an
        /// empty list every flag stays false, and with rows but no selection only the two any flags
        /// can be set. For example, 3 rows with 2 selected and mapped and the third unmapped give
        /// _anyMapped, _anyNotMapped and _onlyMappedSelected true and _onlyNotMappedSelected false.
        /// </summary>
        private void UpdateSelection()
        {
            SelectedPersonen.Clear();
            SelectedPersonen.AddRange(Personen.Where(persoon => persoon.IsSelected));
            // An empty list gives false here even though zero equals zero, so the check-all state
            // is off when there are no rows.
            AreAllSelected = Personen.Count > 0 && SelectedPersonen.Count == Personen.Count;
            _anyMapped = false;
            _anyNotMapped = false;
            _onlyMappedSelected = false;
            _onlyNotMappedSelected = false;
            if (Personen.Count == 0)
            {
                return;
            }
            _anyMapped = Personen.Any(persoon => persoon.IsMapped());
            _anyNotMapped = Personen.Any(persoon => persoon.IsNotMapped());
            if (SelectedPersonen.Count == 0)
            {
                return;
            }
            _onlyMappedSelected = SelectedPersonen.All(persoon => persoon.IsMapped());
            _onlyNotMappedSelected = SelectedPersonen.All(persoon => persoon.IsNotMapped());
        }

        private IEnumerable<IPerson> GetNotMappedPersons(Persoon persoon)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }
            IEnumerable<Guid> mappedPersonIds = GetMappedPersonIds(persoon);
            ICrmClient client = ApiAccess.CreateCrmClient(Entiteit.PmOnlineLicenseeNumber);
            return client.Persons.GetPersons().Where(person => !mappedPersonIds.Contains(person.Id)).ToArray();
        }

        private IEnumerable<Guid> GetMappedPersonIds(Persoon persoon)
        {
            IQueryable<Persoon> query = DbContext.Personen.Where(p => p.CrmPersonId != null && p.CrmPersonId != Guid.Empty);
            // The person's own CRM id is dropped from the result. For local persons linked to X
            // and Y, a call for the one linked to X returns only Y, so X stays selectable for that
            // person.
            if (persoon?.CrmPersonId != null && persoon?.CrmPersonId != Guid.Empty)
            {
                query = query.Where(p => p.CrmPersonId != persoon.CrmPersonId.Value);
            }
            return query.Select(p => p.CrmPersonId.Value).ToArray();
        }

        /// <summary>
        /// Unlike UpdateCrmPersonNames, this asks the CRM live for the single person whose id just
        /// changed.
        /// </summary>
        private void UpdateCrmPersonName(Persoon persoon)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }
            ICrmClient client = ApiAccess.CreateCrmClient(Entiteit.PmOnlineLicenseeNumber);
            if (persoon.IsNotMapped())
            {
                persoon.CrmPersonName = null;
                return;
            }
            Guid crmPersonId = persoon.GetCrmPersonId();
            IPerson crmPerson = client.Persons.GetPerson(crmPersonId);
            persoon.CrmPersonName = crmPerson.GetFullName();
        }

        private void UpdateCrmPersonNames()
        {
            Persoon[] temp = Personen.ToArray();
            for (int i = 0; i < temp.Length; i++)
            {
                Persoon persoon = temp[i];
                // An empty id is turned into null, so that only null means unmapped in the rest of
                // the loop.
                if (persoon.CrmPersonId == Guid.Empty)
                {
                    persoon.CrmPersonId = null;
                }
                if (persoon.CrmPersonId == null)
                {
                    persoon.CrmPersonName = null;
                }
                else
                {
                    // Looks the id up in the _persons snapshot. An id with no CRM person in the
                    // snapshot is cleared together with its name, so such a link is dropped in
                    // memory.
                    IPerson crmPerson = _persons.FirstOrDefault(p => p.Id == persoon.CrmPersonId);
                    if (crmPerson == null)
                    {
                        persoon.CrmPersonId = null;
                        persoon.CrmPersonName = null;

                    }
                    else
                    {
                        persoon.CrmPersonName = crmPerson.GetFullName();
                    }
                }
            }
        }

        /// <summary>
        /// Keeps the PropertyChanged subscriptions in line with the collection: removed rows are
        /// unhooked and added rows are hooked, so edits to a row reach Persoon_PropertyChanged.
        /// </summary>
        private void Personen_CollectionChanged(object sender, NotifyCollectionChangedEventArgs eventArgs)
        {
            if (eventArgs.OldItems != null)
            {
                foreach (Persoon persoon in eventArgs.OldItems.OfType<Persoon>())
                {
                    persoon.PropertyChanged -= Persoon_PropertyChanged;
                }
            }
            if (eventArgs.NewItems != null)
            {
                foreach (Persoon persoon in eventArgs.NewItems.OfType<Persoon>())
                {
                    persoon.PropertyChanged += Persoon_PropertyChanged;
                }
            }
        }

        private void Persoon_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            Persoon persoon = sender as Persoon;
            // Changes raised while IsBusy is true are ignored. ToggleSelectAll and LoadPersonen
            // rely on this to avoid a recompute for every single row.
            if (persoon == null || IsBusy)
            {
                return;
            }
            switch (eventArgs.PropertyName)
            {
                case nameof(Persoon.CrmPersonId):
                    UpdateCrmPersonName(persoon);
                    break;

                case nameof(Persoon.IsSelected):
                    UpdateSelection();
                    break;
            }
        }

        private void ManagePersonsWindowViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            // Switching the filter to false clears Relatie and returns early. The resulting
            // Relatie change comes back through this handler and performs the reload, so the list
            // is loaded once rather than twice.
            if (eventArgs.PropertyName == nameof(IsContactpersoon) && IsContactpersoon == false
                && Relatie != null)
            {
                Relatie = null;
                return;
            }
            switch (eventArgs.PropertyName)
            {
                // A change of search text, contact filter or Relatie reloads the rows and resolves
                // their names again from the _persons snapshot.
                case nameof(SearchCriteria):
                case nameof(IsContactpersoon):
                case nameof(Relatie):
                    LoadPersonen();
                    UpdateCrmPersonNames();
                    break;
            }
        }
    }
}
