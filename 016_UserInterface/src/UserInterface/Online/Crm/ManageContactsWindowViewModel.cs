/*
 * Backs a window that lists the contact persons of one relatie from the local database next to the
 * contacts of its CRM account, and lets the user link, unlink, auto-match, create and synchronize
 * them. LoadData queries the database, fetches the account's CRM contacts once into _contacts,
 * resolves each linked person's CRM name from that array, then recomputes the selection flags;
 * name resolution needs _contacts and the flags need the loaded list, so the order matters.
 * UpdateSelection caches flags that the commands' CanExecute delegates read. Property-change
 * handlers keep the window current: toggling IsSelected recomputes the flags, changing a link ID
 * refreshes the shown CRM name, and changing the search text or active filter reloads the list.
 * IsBusy suppresses these handlers during bulk changes.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.ComponentModel;
using System.Linq;
using System.Text;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Online;
using BRANODEX.Online.Crm;
using BRANODEX.Synchronization;
using BRANODEX.Synchronization.PmOnline;
using UserInterface.MVVM;
using System.Data.Entity;
using BusinessLogic;

namespace UserInterface.Online.Crm
{
	public class ManageContactsWindowViewModel : WindowViewModel
	{
		private RelatieContactpersoon _activeContactpersoon;
		private bool? _isActief;
		private string _zoektekst;
		/// <summary>
		/// The rows shown in the window. CollectionChanged subscribes each added row's
		/// PropertyChanged, which is how per-row checkbox and link changes reach this view model.
		/// </summary>
		private readonly ObservableCollection<RelatieContactpersoon> _contactpersonen = new ObservableCollection<RelatieContactpersoon>();
		/// <summary>
		/// Rebuilt from scratch by UpdateSelection from rows whose IsSelected is true. It is never
		/// edited directly, so it can lag behind the rows if UpdateSelection is skipped.
		/// </summary>
		private readonly ObservableCollection<RelatieContactpersoon> _selectedContactpersonen = new ObservableCollection<RelatieContactpersoon>();
		/// <summary>
		/// CRM contacts of the relatie's account, fetched by LoadContacts during LoadData. Filter
		/// reloads reuse this array and do not fetch it again, so UpdateCrmContactNames always
		/// resolves against that first fetch.
		/// </summary>
		private IContact[] _contacts;
		private bool _allSelected;
		/// <summary>
		/// The four flags below are derived state, written only by UpdateSelection. The Can*
		/// methods read them, so they are only as current as the last UpdateSelection call.
		/// </summary>
		private bool _anyMapped;
		private bool _anyNotMapped;
		private bool _onlyMappedSelected;
		private bool _onlyNotMappedSelected;

		public ObservableCollection<RelatieContactpersoon> Contactpersonen => _contactpersonen;
		public ObservableCollection<RelatieContactpersoon> SelectedContactpersonen => _selectedContactpersonen;

		public ManageContactsWindowViewModel(Relatie relatie, Entiteit entiteit)
		{
			// Both handlers are attached before LoadData runs, so the rows added while loading get
			// their per-row subscription.
			this.PropertyChanged += ManageContactsWindowViewModel_PropertyChanged;
			this._contactpersonen.CollectionChanged += Contactpersonen_CollectionChanged;
			// A null relatie or entiteit fails here, so every later member can use Relatie.ID and
			// Entiteit.PmOnlineLicenseeNumber without checks.
			this.Relatie = relatie ?? throw new ArgumentNullException("relatie");
			this.Entiteit = entiteit ?? throw new ArgumentNullException("entiteit");
			this.WindowTitle = "Beheer - BRANODEX Online integratie";
			this.WindowSubTitle = "BRANODEX-Record contactpersonen en BRANODEX CRM contactpersonen";
			this.moduleLogo = "pack://application:,,,/BRANODEX.Images;component/Module/PmCrm48.png";
			this.IsRelatieSpecifiek = false;
		}

		public Relatie Relatie { get; }
		public Entiteit Entiteit { get; }

		public RelatieContactpersoon ActiveContactpersoon
		{
			get => this._activeContactpersoon;
			set => SetProperty(ref _activeContactpersoon, value, nameof(ActiveContactpersoon));
		}

		public Boolean? IsActief
		{
			get => this._isActief;
			set => SetProperty(ref _isActief, value, nameof(IsActief));
		}

		public String Zoektekst
		{
			get => this._zoektekst;
			set => SetProperty(ref _zoektekst, value, nameof(Zoektekst));
		}

		protected override void CreateCommands()
		{
			// Commands that take a parameter cast it with 'as', so a parameter of any other type
			// reaches the method as null. RemoveMapping and AddMapping throw on null; the Can*
			// checks return false for it first.
			this.ToggleCheckAllCommand = new RelayCommand(delegate (Object execute) { ToggleSelectAll(); }, delegate (Object canExecute) { return this.CanToggleSelectAll(); });
			this.RemoveMappingCommand = new RelayCommand(delegate (Object contactpersoon) { RemoveMapping(contactpersoon as RelatieContactpersoon); }, delegate (Object contactpersoon) { return this.CanRemoveMapping(contactpersoon as RelatieContactpersoon); });
			this.RemoveSelectedMappingsCommand = new RelayCommand(delegate (Object execute) { RemoveSelectedMappings(); }, delegate (Object canExecute) { return this.CanRemoveSelectedMappings(); });
			this.RemoveAllMappingsCommand = new RelayCommand(delegate (Object execute) { RemoveAllMappings(); }, delegate (Object canExecute) { return this.CanRemoveAllMappings(); });
			this.MatchSelectedCommand = new RelayCommand(delegate (Object execute) { MatchSelected(); }, delegate (Object canExecute) { return this.CanMatchSelected(); });
			this.MatchAllContactsCommand = new RelayCommand(delegate (Object execute) { MatchAllContacts(); }, delegate (Object canExecute) { return this.CanMatchAllContacts(); });
			this.UpdateSelectedCommand = new RelayCommand(delegate (Object execute) { UpdateSelected(); }, delegate (Object canExecute) { return this.CanUpdateSelected(); });
			this.AddMappingCommand = new RelayCommand(delegate (Object contactpersoon) { AddMapping(contactpersoon as RelatieContactpersoon); }, delegate (Object contactpersoon) { return this.CanAddMapping(contactpersoon as RelatieContactpersoon); });
			this.OpenContactCommand = new RelayCommand(delegate (Object contactpersoon) { StartPmCrm(contactpersoon as RelatieContactpersoon); }, delegate (Object contactpersoon) { return this.CanOpenContact(contactpersoon as RelatieContactpersoon); });
			this.AddSelectedCommand = new RelayCommand(delegate (Object execute) { AddSelected(); }, delegate (Object canExecute) { return this.CanAddSelected(); });
		}

		protected override void LoadData()
		{
			// Order matters: UpdateCrmContactNames reads both the loaded rows and _contacts, and
			// UpdateSelection reads the mapping state that the name pass may clear.
			LoadContactpersonen();
			LoadContacts();
			UpdateCrmContactNames();
			UpdateSelection();
		}

		protected override Boolean OnSaving()
		{
			return true;
		}

		private void LoadContactpersonen()
		{
			// Rows that leave the list through a notification carrying OldItems are unsubscribed
			// and deselected by Contactpersonen_CollectionChanged.
			this._contactpersonen.RemoveAll();

			// The Include calls load Relatie, its Entiteit and Persoon with each row.
			// SearchContactsByLastName and LoadContacts(contactpersoon, ...) throw
			// InvalidOperationException when those navigations are null.
			IQueryable<RelatieContactpersoon> query = DbContext
				.RelatieContactpersonen
				.Include(contactpersoon => contactpersoon.Relatie)
				.Include(contactpersoon => contactpersoon.Relatie.Entiteit)
				.Include(contactpersoon => contactpersoon.Persoon)
				.Where(contactpersoon => contactpersoon.RelatieID == this.Relatie.ID);

			if (this.IsActief.HasValue)
			{
				// Inverts the flag: with IsActief true only rows where IsVervallen is false
				// remain, and with false only rows where it is true. A null IsActief applies no
				// filter.
				query = query.Where(contactpersoon => contactpersoon.IsVervallen != IsActief.Value);
			}

			if (!String.IsNullOrEmpty(this.Zoektekst))
			{
				// The query lowercases the stored fields as well, so the match ignores case. For
				// example, 'JAN' becomes 'jan' and matches 'Jansen' or an address containing
				// 'jan'.
				String search = this.Zoektekst.ToLowerInvariant();
				query = query.Where(contactpersoon => (contactpersoon.Persoon.VolledigeNaam.ToLower().Contains(search) || contactpersoon.Persoon.Roepnaam.ToLower().Contains(search) || contactpersoon.Persoon.Email.ToLower().Contains(search)));
			}

			// Sorting on 'ID == null' puts linked rows first, because false orders before true.
			// Within each group default contact persons come first, then rows sorted by last name.
			RelatieContactpersoon[] contactpersonen = query
				.OrderBy(contactpersoon => contactpersoon.PmOnlineCrmContactId == null)
				.ThenByDescending(contactpersoon => contactpersoon.IsDefault)
				.ThenBy(contactpersoon => contactpersoon.Persoon.Achternaam)
				.ToArray();

			this._contactpersonen.AddRange(contactpersonen);
		}

		private void LoadContacts()
		{
			ICrmClient client = ApiAccess.CreateCrmClient(this.Entiteit.PmOnlineLicenseeNumber);
			Guid accountId = Relatie.GetCrmAccountId();

			// Uses a plain client, not AsCachedClient as the command methods do. The result is
			// materialised so the name lookups never go back to the CRM.
			this._contacts = client.Contacts.GetContacts(accountId, true).ToArray();
		}

		#region 'ManageCrmContacts' commands

		public ICommand ToggleCheckAllCommand { get; private set; }

		public Boolean AreAllSelected
		{
			get => this._allSelected;
			set => this.SetProperty(ref this._allSelected, value, nameof(this.AreAllSelected));
		}

		private void ToggleSelectAll()
		{
			try
			{
				// IsBusy makes Contactpersoon_PropertyChanged ignore each row's IsSelected change,
				// so the flags are recomputed once after the loop instead of once per row.
				IsBusy = true;

				// Acts as a toggle: when every row is checked, all are unchecked; otherwise every
				// unchecked row is checked. For example, with 2 of 5 checked, the other 3 get
				// checked.
				if (AreAllSelected)
				{
					foreach (RelatieContactpersoon persoon in this._contactpersonen.Where(persoon => persoon.IsSelected))
					{
						persoon.IsSelected = false;
					}
				}
				else
				{
					foreach (RelatieContactpersoon persoon in this._contactpersonen.Where(persoon => !persoon.IsSelected))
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

		private Boolean CanToggleSelectAll()
		{
			return (this._contactpersonen.Count > 0);
		}

		public ICommand AddMappingCommand { get; private set; }

		private void AddMapping(RelatieContactpersoon contactpersoon)
		{
			try
			{
				if (contactpersoon == null)
				{
					throw new ArgumentNullException("contactpersoon");
				}

				// The account's contacts, minus those already linked to other contact persons, are
				// offered in a selection dialog. Confirming it sets the ID, and
				// Contactpersoon_PropertyChanged then refreshes the shown CRM name.
				ICrmClient client = ApiAccess.CreateCrmClient(this.Entiteit.PmOnlineLicenseeNumber).AsCachedClient();
				IContact[] contactsWithEmail = LoadContacts(contactpersoon, client.Contacts).ToArray();

				// No candidates means every account contact is already linked elsewhere, or the
				// account has none; a message is shown and no dialog opens.
				if (contactsWithEmail.Length <= 0)
				{
					WindowService.Current.ShowMessageDialog("Er zijn geen contacten beschikbaar om te koppelen");
					return;
				}

				SelectContactDialogViewModel viewModel = new SelectContactDialogViewModel(contactsWithEmail);
				viewModel.DialogConfirmed += delegate (Object sender, EventArgs eventArgs)
				{
					SelectContactDialogViewModel dialogViewModel = sender as SelectContactDialogViewModel;

					if (dialogViewModel != null)
					{
						contactpersoon.PmOnlineCrmContactId = dialogViewModel.SelectedContact.Id;
					}
				};

				WindowService.Current.ShowDialog(viewModel);
			}
			catch (Exception ex)
			{
				WindowService.Current.ShowErrorDialog(ex);
			}
		}

		private Boolean CanAddMapping(RelatieContactpersoon contactpersoon)
		{
			// True either when nothing is unsaved and the row's relatie is mapped, or whenever the
			// row itself is not mapped. A null row gives false.
			return ((!DbContext.HasChanges && (contactpersoon?.Relatie?.IsMapped() == true))
				|| ((contactpersoon != null) && contactpersoon.IsNotMapped()));
		}

		public ICommand MatchSelectedCommand { get; private set; }

		private void MatchSelected()
		{
			try
			{
				ICrmClient client = ApiAccess.CreateCrmClient(this.Entiteit.PmOnlineLicenseeNumber)
					.AsCachedClient();

				// Only unlinked rows among the selection are matched. CanMatchSelected already
				// requires every selected row to be unlinked.
				RelatieContactpersoon[] contactpersonen = this._selectedContactpersonen.Where(contactpersoon => contactpersoon.IsNotMapped()).ToArray();

				MatchContacts(contactpersonen, client.Contacts);
				UpdateSelection();
			}
			catch(Exception ex)
			{
				// Any failure, including an exception thrown by DbContext.Save inside
				// MatchContacts, goes to the shared CRM exception handler. Links saved before the
				// failure stay saved.
				ex.HandleCrmClientException(this.Entiteit.PmOnlineLicenseeNumber);
			}
		}

		private Boolean CanMatchSelected()
		{
			return (!DbContext.HasChanges && this._onlyNotMappedSelected);
		}

		public ICommand MatchAllContactsCommand { get; private set; }

		private void MatchAllContacts()
		{
			try
			{
				ICrmClient client = ApiAccess.CreateCrmClient(this.Entiteit.PmOnlineLicenseeNumber)
					.AsCachedClient();

				RelatieContactpersoon[] contactpersonen = this._contactpersonen.Where(contactpersoon => contactpersoon.IsNotMapped()).ToArray();

				MatchContacts(contactpersonen, client.Contacts);
				UpdateSelection();
			}
			catch (Exception ex)
			{
				ex.HandleCrmClientException(this.Entiteit.PmOnlineLicenseeNumber);
			}
		}

		private Boolean CanMatchAllContacts()
		{
			return (!DbContext.HasChanges && this._anyNotMapped);
		}

		/// <summary>
		/// Links a row only on an unambiguous hit. It first searches by last name, then keeps
		/// candidates whose full name equals the person's, ignoring case. If that does not give
		/// exactly one, it searches by email. Two or more hits at either step count as no match.
		/// </summary>
		private void MatchContacts(IEnumerable<RelatieContactpersoon> contactpersonen, IContactProvider contactProvider)
		{
			if (contactpersonen == null)
			{
				throw new ArgumentNullException("contactpersonen");
			}

			if (contactProvider == null)
			{
				throw new ArgumentNullException("contactProvider");
			}

			foreach(RelatieContactpersoon contactpersoon in contactpersonen)
			{
				IContact matchingContact = null;

				// Find already mapped contacts
				Guid[] mappedContactIds = GetMappedContactIds(contactpersoon).ToArray();

				// Candidates already linked to any contact person are excluded. Because each match
				// is saved straight away, later rows in the same loop also exclude it. For
				// example, if two rows share one email and one CRM contact, the first is linked
				// and the second finds zero candidates and stays unlinked.
				IContact[] contacts = SearchContactsByLastName(contactpersoon, contactProvider)
					.Where(c => !mappedContactIds.Contains(c.Id))
					.Where(c => c.Person.FullNameEquals(contactpersoon, StringComparison.OrdinalIgnoreCase))
					.ToArray();

				if (contacts.Length == 1)
				{
					matchingContact = contacts.First();
				}

				if (matchingContact == null)
				{
					contacts = SearchContactsByEmail(contactpersoon, contactProvider)
						.Where(c => !mappedContactIds.Contains(c.Id))
						.ToArray();

					if (contacts.Length == 1)
					{
						matchingContact = contacts.First();
					}
				}

				if (matchingContact != null)
				{
					contactpersoon.PmOnlineCrmContactId = matchingContact.Id;

					// Saves per row rather than once at the end. GetMappedContactIds queries the
					// database, so the exclusion above only sees matches that have been saved.
					DbContext.Save();
				}
			}
		}

		private IEnumerable<IContact> SearchContactsByLastName(RelatieContactpersoon contactpersoon, IContactProvider contactProvider)
		{
			if (contactpersoon == null)
			{
				throw new ArgumentNullException("contactpersoon");
			}

			if (contactProvider == null)
			{
				throw new ArgumentNullException("contactProvider");
			}

			// The account ID comes from the loaded Relatie navigation, and the filter needs
			// Persoon.Achternaam, so both must have been loaded by LoadContactpersonen.
			if (contactpersoon.Relatie == null)
			{
				throw new InvalidOperationException("Relatie is niet geladen");
			}

			if (contactpersoon.Persoon == null)
			{
				throw new InvalidOperationException("Persoon is niet geladen");
			}

			Guid accountId = contactpersoon.Relatie.GetCrmAccountId();
			IDictionary<String, IEnumerable<String>> filter = new Dictionary<String, IEnumerable<String>>()
			{
				{ "LastName", new String[] { contactpersoon.Persoon.Achternaam } }
			};

			return contactProvider.SearchContacts(accountId, filter, true).ToArray();
		}

		private IEnumerable<IContact> SearchContactsByEmail(RelatieContactpersoon contactpersoon, IContactProvider contactProvider)
		{
			if (contactpersoon == null)
			{
				throw new ArgumentNullException("contactpersoon");
			}

			if (contactProvider == null)
			{
				throw new ArgumentNullException("contactProvider");
			}

			if (contactpersoon.Relatie == null)
			{
				throw new InvalidOperationException("Relatie is niet geladen");
			}

			Guid accountId = contactpersoon.Relatie.GetCrmAccountId();
			IDictionary<String, IEnumerable<String>> filter = new Dictionary<String, IEnumerable<String>>()
			{
				{ "Email", new String[] { contactpersoon.Email } }
			};

			// Unlike the last-name search, this one passes false as the third argument, and the
			// result is not narrowed by name here.
			return contactProvider.SearchContacts(accountId, filter, false).ToArray();
		}

		public ICommand RemoveMappingCommand { get; private set; }

		private void RemoveMapping(RelatieContactpersoon contactpersoon)
		{
			if (contactpersoon == null)
			{
				throw new ArgumentNullException("contactpersoon");
			}

			List<RelatieContactpersoon> contactpersonen = new List<RelatieContactpersoon>()
			{
				contactpersoon
			};

			// Single uses the confirmation text that refers to one person. The list wrapper only
			// exists to share DeleteLinks.
			DeleteLinks(contactpersonen, DeletionType.Single);
			UpdateSelection();
		}

		private Boolean CanRemoveMapping(RelatieContactpersoon contactpersoon)
		{
			// Unlike the bulk removal commands, this one does not require DbContext.HasChanges to
			// be false.
			return (contactpersoon?.IsMapped() == true);
		}

		public ICommand RemoveSelectedMappingsCommand { get; private set; }

		private void RemoveSelectedMappings()
		{
			// Only checked rows that actually have a link are cleared; unlinked checked rows are
			// left as they are.
			List<RelatieContactpersoon> contactpersonen = this._contactpersonen.Where(contactpersoon => contactpersoon.IsSelected && contactpersoon.PmOnlineCrmContactId.HasValue).ToList();

			DeleteLinks(contactpersonen, DeletionType.Selected);
			UpdateSelection();
		}

		private Boolean CanRemoveSelectedMappings()
		{
			return (!DbContext.HasChanges && this._onlyMappedSelected);
		}

		public ICommand RemoveAllMappingsCommand { get; private set; }

		private void RemoveAllMappings()
		{
			// Reads the entities the context tracks rather than the filtered list. Rows for this
			// relatie hidden by the current search or active filter are therefore included too, as
			// the All confirmation text warns.
			List<RelatieContactpersoon> contactpersonen = this.DbContext.RelatieContactpersonen.Local.Where(contactpersoon => (contactpersoon.RelatieID == Relatie.ID) && contactpersoon.PmOnlineCrmContactId.HasValue).ToList();


			DeleteLinks(contactpersonen, DeletionType.All);
			UpdateSelection();
		}

		private Boolean CanRemoveAllMappings()
		{
			return (!DbContext.HasChanges && this._anyMapped);
		}

		private enum DeletionType
		{
			/// <summary>
			/// None and any other value make DeleteLinks return without asking or changing
			/// anything.
			/// </summary>
			None,
			Single,
			Selected,
			All
		}

		/// <summary>
		/// Asks for confirmation and then only sets each row's link ID to null in memory; nothing
		/// is saved here. The format text takes the target phrase as {0}, the relatie as {1} and
		/// the licensee number as {2}.
		/// </summary>
		private void DeleteLinks(List<RelatieContactpersoon> contactpersonen, DeletionType deletionType)
		{
			StringBuilder sb = new StringBuilder();

			sb.Append("U staat op het punt om van {0} van relatie {1} de koppelingen te verwijderen met BRANODEX CRM omgeving {2}.");

			String target;

			switch (deletionType)
			{
				case DeletionType.Single:
					target = "deze contactpersoon";
					break;
				case DeletionType.Selected:
					target = "de geselecteerde contactpersonen";
					break;
				case DeletionType.All:
					target = "ALLE contactpersonen";
					sb.Append("\r\n\r\nDus niet alleen van de contactpersonen in de lijst.");
					break;
				default:
					return;
			}

			sb.Append("\r\n\r\nWeet u zeker dat u door wilt gaan?");

			// A closed or cancelled dialog returns null, and GetValueOrDefault turns that into
			// false, so only an explicit yes clears links.
			if (!WindowService.Current.ShowConfirmationDialog(String.Format(sb.ToString(), target, this.Relatie, this.Entiteit.PmOnlineLicenseeNumber)).GetValueOrDefault())
			{
				return;
			}

			foreach(RelatieContactpersoon contactpersoon in contactpersonen)
			{
				// Each assignment raises the row's change handler, if the entity notifies, which
				// clears the shown CRM name because the row is no longer linked.
				contactpersoon.PmOnlineCrmContactId = null;
			}
		}

		public ICommand AddSelectedCommand { get; private set; }

		private void AddSelected()
		{
			// Input stays disabled while the CRM client and dialog model are built, and the
			// finally block re-enables it even if construction throws.
			WindowService.Current.DisableUserInput();

			try
			{
				// The dialog receives the current selection, the shared DbContext and the cached
				// client's providers. CanAddSelected has already checked that every selected row
				// is unlinked.
				RelatieContactpersoon[] contactpersonen = this._selectedContactpersonen.ToArray();
				ICrmClient client = ApiAccess.CreateCrmClient(this.Entiteit.PmOnlineLicenseeNumber)
					.AsCachedClient();
				AddContactsDialogViewModel viewModel = new AddContactsDialogViewModel(contactpersonen, this.DbContext, client.Contacts, client.ContactDepartments,
					client.ContactPositions, client.Accounts, client.Persons, client.PersonOwners, client.TitlesBefore, client.Salutations, client.TitlesAfter);

				WindowService.Current.ShowDialog(viewModel);
			}
			catch (Exception ex)
			{
				WindowService.Current.ShowErrorDialog(ex);
			}
			finally
			{
					WindowService.Current.EnableUserInput();
			}
		}

		private Boolean CanAddSelected()
		{
			return (!DbContext.HasChanges && this._onlyNotMappedSelected);
		}

		public ICommand UpdateSelectedCommand { get; private set; }

		private void UpdateSelected()
		{
			// Only checked rows with a link are synchronized. CanUpdateSelected already requires
			// the whole selection to be linked.
			RelatieContactpersoon[] contactpersonen = this._contactpersonen.Where(contactpersoon => contactpersoon.IsSelected && contactpersoon.PmOnlineCrmContactId.HasValue).ToArray();

			StringBuilder sb = new StringBuilder();

			sb.Append("U staat op het punt om de aangevinkte contactpersonen te synchroniseren met BRANODEX Online.\r\n\r\nRelatie: {0}\r\nPM Online omgeving: {1}\r\n\r\nAlle uit te wisselen contactpersoongegevens uit BRANODEX-Record worden gesynchroniseerd met de gekoppelde BRANODEX CRM contactpersoon. De aanwezige gegevens in BRANODEX CRM worden overschreven.\r\n\r\nDe procedure kan enige tijd in beslag nemen.\r\n\r\nWeet u zeker dat u door wilt gaan?");

			Boolean? reallyContinue = WindowService.Current.ShowConfirmationDialog(String.Format(sb.ToString(), this.Relatie, this.Entiteit.PmOnlineLicenseeNumber));

			if (!reallyContinue.GetValueOrDefault())
			{
				// Gebruiker wil niet doorgaan.
				return;
			}

			List<IChangeCommand> commands = new List<IChangeCommand>();

			foreach (RelatieContactpersoon contactpersoon in contactpersonen)
			{
				// Commands are planned per row by its database ID before any CRM call, so a
				// planning failure aborts the whole run before input is disabled.
				IEnumerable<IChangeCommand> contactpersoonCommands = PmOnlineCrmSynchronizationPlanner.PrepareFullContactpersoonSynchronization(contactpersoon.ID);

				commands.AddRange(contactpersoonCommands);
			}

			WindowService.Current.DisableUserInput();

			SynchronizationResult result;

			try
			{
				ISynchronizationService service = PmOnlineCrmSynchronizationServiceFactory.Create();
				// Runs the asynchronous service to completion on this thread, so the window waits
				// until every command has run.
				result = AsyncUtility.RunSync(() => service.SynchronizeAsync(commands));
			}
			catch (Exception ex)
			{
				WindowService.Current.ShowErrorDialog(ex);
				// The return in catch leaves result unassigned, so the result checks below only
				// run after SynchronizeAsync returned normally. The finally still re-enables input
				// first.
				return;
			}
			finally
			{
				WindowService.Current.EnableUserInput();
			}

			if (!result.Succeeded)
			{
				String crmFailureMessage = result.Failure.GetPmCrmOnlineAggregatedErrorMessage(false);

				// A null aggregated message means there is nothing to show, and the failure passes
				// without a dialog.
				if (crmFailureMessage != null)
				{
					WindowService.Current.ShowMessageDialog(crmFailureMessage);
				}
			}
			else
			{
				WindowService.Current.ShowMessageDialog("De synchronisatie met BRANODEX CRM is geslaagd!");
			}
		}

		private Boolean CanUpdateSelected()
		{
			return (!DbContext.HasChanges && this._onlyMappedSelected);
		}

		public ICommand OpenContactCommand { get; private set; }

		private Boolean CanOpenContact(RelatieContactpersoon contactpersoon)
		{
			// Accepts any non-null row, linked or not.
			return (contactpersoon != null);
		}

		#endregion // 'ManageContacts' commands

		/// <summary>
		/// Recomputes the selection list and all command flags from the rows' current state. With
		/// no rows every flag stays false; with rows but no selection only the two 'any' flags can
		/// be true. For example, 4 rows with 2 selected, both linked, gives _onlyMappedSelected
		/// true and _onlyNotMappedSelected false.
		/// </summary>
		private void UpdateSelection()
		{
			this._selectedContactpersonen.Clear();
			this._selectedContactpersonen.AddRange(this._contactpersonen.Where(contactpersoon => contactpersoon.IsSelected));

			// An empty list never counts as all selected, so the header checkbox starts unchecked.
			this.AreAllSelected = ((this._contactpersonen.Count > 0) && (this._selectedContactpersonen.Count == this._contactpersonen.Count));

			this._anyMapped = false;
			this._anyNotMapped = false;
			this._onlyMappedSelected = false;
			this._onlyNotMappedSelected = false;

			if (this._contactpersonen.Count == 0)
			{
				return;
			}

			this._anyMapped = this._contactpersonen.Any(persoon => persoon.IsMapped());
			this._anyNotMapped = this._contactpersonen.Any(persoon => persoon.IsNotMapped());

			// All() on an empty sequence would return true, so this early return keeps both 'only'
			// flags false when nothing is checked.
			if (this._selectedContactpersonen.Count == 0)
			{
				return;
			}

			this._onlyMappedSelected = this.SelectedContactpersonen.All(persoon => persoon.IsMapped());
			this._onlyNotMappedSelected = this.SelectedContactpersonen.All(persoon => persoon.IsNotMapped());
		}

		private void UpdateContactFullName(RelatieContactpersoon contactpersoon)
		{
			if (contactpersoon == null)
			{
				throw new ArgumentNullException("contactpersoon");
			}

			// A row counts as linked here only when both its relatie's account ID and its own
			// contact ID are set. Otherwise the shown name is cleared and no CRM call is made.
			if ((contactpersoon.Relatie == null) || !contactpersoon.Relatie.PmOnlineCrmAccountId.HasValue || !contactpersoon.PmOnlineCrmContactId.HasValue)
			{
				// Contactpersoon is niet gekoppeld.
				contactpersoon.PmOnlineCrmContactFullName = null;
				return;
			}

			// Zoek contactpersoon op
			Guid accountId = contactpersoon.Relatie.PmOnlineCrmAccountId.Value;
			// Fetches the single contact live with a new, uncached client, because _contacts may
			// not contain a contact picked after loading.
			Guid contactId = contactpersoon.PmOnlineCrmContactId.Value;

			try
			{
				IContactProvider contactProvider = this.GetContactProvider();
				IContact crmContact = contactProvider.GetContact(accountId, contactId, true);

				if (crmContact == null)
				{
					// A link pointing at a contact the CRM does not return keeps its ID but shows
					// an error text in place of the name.
					contactpersoon.PmOnlineCrmContactFullName = "FOUT: Contact niet gevonden";
					return;
				}

				contactpersoon.PmOnlineCrmContactFullName = crmContact.Person.GetFullName();
			}
			catch
			{
				// Any lookup failure only blanks the name, so one bad row does not break the
				// refresh triggered by a property change.
				contactpersoon.PmOnlineCrmContactFullName = null;
			}
		}

		private void UpdateCrmContactNames()
		{
			// Works on a copy because clearing an ID below can trigger handlers while the loop
			// runs.
			RelatieContactpersoon[] contactpersonen = this._contactpersonen.ToArray();

			foreach (RelatieContactpersoon contactpersoon in contactpersonen)
			{
				// Pas 'Nothing' gewijzigd naar 'null' (voor maximale compatibiliteit)
				if (contactpersoon.PmOnlineCrmContactId == Guid.Empty)
				{
					// An empty GUID is treated as 'not linked' and stored as null, so IsMapped
					// checks and the HasValue tests below agree.
					contactpersoon.PmOnlineCrmContactId = null;
				}

				if (!contactpersoon.PmOnlineCrmContactId.HasValue)
				{
					contactpersoon.PmOnlineCrmContactFullName = null;
				}
				else
				{
					IContact crmContact = this._contacts.FirstOrDefault(c => (c.Id == contactpersoon.PmOnlineCrmContactId));

					if (crmContact == null)
					{
						// A link to a contact missing from the fetched account list is dropped in
						// memory. This can leave unsaved changes, which disables the commands
						// guarded by HasChanges.
						contactpersoon.PmOnlineCrmContactId = null;
						contactpersoon.PmOnlineCrmContactFullName = null;
					}
					else
					{
						contactpersoon.PmOnlineCrmContactFullName = crmContact.Person.GetFullName();
					}
				}
			}
		}

		private IEnumerable<IContact> LoadContacts(RelatieContactpersoon contactpersoon, IContactProvider contactProvider)
		{
			if (contactpersoon == null)
			{
				throw new ArgumentNullException("contactpersoon");
			}

			if (contactProvider == null)
			{
				throw new ArgumentNullException("contactProvider");
			}

			if (contactpersoon.Relatie == null)
			{
				throw new InvalidOperationException("Relatie is niet geladen");
			}

			// Contacts linked to other contact persons are excluded, while this row's own current
			// contact stays selectable through GetMappedContactIds.
			Guid accountId = contactpersoon.Relatie.GetCrmAccountId();

			// Verzamel alle koppelingen, behalve voor deze contactpersoon.
			Guid[] mappedContactIds = this.GetMappedContactIds(contactpersoon).ToArray();

			return contactProvider.GetContacts(accountId, false).Where(c => !mappedContactIds.Contains(c.Id)).ToArray();
		}

		/// <summary>
		/// Returns every linked contact ID in the database, across all relaties. If the given row
		/// is linked, its own ID is left out, so re-linking the same row still offers its current
		/// contact. For example, with rows linked to A, B and C, passing the row linked to B
		/// returns A and C.
		/// </summary>
		private IEnumerable<Guid> GetMappedContactIds(RelatieContactpersoon contactpersoon)
		{
			var query = this.DbContext.RelatieContactpersonen
				.Where(c => c.PmOnlineCrmContactId != null);

			if ((contactpersoon != null) && contactpersoon.PmOnlineCrmContactId.HasValue)
			{
				Guid contactId = contactpersoon.PmOnlineCrmContactId.Value;

				// The comparison goes through a local copy of the value so the query compares
				// against a plain Guid.
				query = query.Where(c => c.PmOnlineCrmContactId != contactId);
			}

			return query.Select(c => c.PmOnlineCrmContactId.Value).ToArray();
		}

		private IContactProvider GetContactProvider()
		{
			ICrmClient client = ApiAccess.CreateCrmClient(this.Entiteit.PmOnlineLicenseeNumber);

			return client.Contacts;
		}

		private void Contactpersonen_CollectionChanged(Object sender, NotifyCollectionChangedEventArgs eventArgs)
		{
			// Rows leaving the list are unsubscribed and unchecked, so a row that returns after a
			// later reload does not come back selected.
			if (eventArgs.OldItems != null)
			{
				foreach (Object item in eventArgs.OldItems)
				{
					RelatieContactpersoon persoon = item as RelatieContactpersoon;

					if (persoon != null)
					{
						persoon.PropertyChanged -= Contactpersoon_PropertyChanged;

						persoon.IsSelected = false;
					}
				}
			}

			if (eventArgs.NewItems != null)
			{
				foreach (Object item in eventArgs.NewItems)
				{
					RelatieContactpersoon persoon = item as RelatieContactpersoon;

					if (persoon != null)
					{
						persoon.PropertyChanged += Contactpersoon_PropertyChanged;
					}
				}
			}
		}

		private void Contactpersoon_PropertyChanged(Object sender, PropertyChangedEventArgs eventArgs)
		{
			RelatieContactpersoon contactpersoon = sender as RelatieContactpersoon;

			// While IsBusy is set, row changes are ignored; the caller is expected to call
			// UpdateSelection itself afterwards, as ToggleSelectAll does.
			if ((contactpersoon != null) && !IsBusy)
			{
				String propertyName = eventArgs.PropertyName;

				switch (propertyName)
				{
					case "IsSelected":
						this.UpdateSelection();
						break;
					case "PmOnlineCrmContactId":
						// Covers links set by the selection dialog, auto-matching and DeleteLinks,
						// so the shown CRM name follows the link.
						this.UpdateContactFullName(contactpersoon);
						break;
				}
			}
		}

		private void ManageContactsWindowViewModel_PropertyChanged(Object sender, PropertyChangedEventArgs eventArgs)
		{
			if (!this.IsBusy)
			{
				String propertyName = eventArgs.PropertyName;

				switch(propertyName)
				{
					// A filter change reloads the rows from the database, re-resolves names
					// against the earlier _contacts fetch, and rebuilds the selection. Checkboxes
					// on the old rows are cleared when they leave through a notification carrying
					// OldItems.
					case "Zoektekst":
					case "IsActief":
						LoadContactpersonen();
						UpdateCrmContactNames();
						UpdateSelection();

						break;
				}
			}
		}
	}
}
