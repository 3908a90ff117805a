/*
 * Shows the relaties of one entity beside the accounts fetched from a CRM service, and lets the
 * user link, auto-link, unlink, create and synchronize them. LoadData first fetches the accounts
 * into _accounts, then loads the entity's customer, prospect, supplier and adviser relaties into
 * the DbContext. It copies them to _relaties and derives each one's account name and contact-link
 * flag before filtering. Most commands act on FilteredRelaties, the subset that passes the type,
 * organisation/private, active and search filters; whole-entity actions use the context's Local
 * view. Link edits are made in memory on Relatie.PmOnlineCrmAccountId, observed through
 * Relatie_PropertyChanged, while filter changes reach ViewModel_PropertyChanged once Activate has
 * subscribed it.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.Entity;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Windows.Input;
using BusinessLogic;
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Online;
using BRANODEX.Online.Crm;
using BRANODEX.Services;
using BRANODEX.Synchronization;
using BRANODEX.Synchronization.PmOnline;
using UserInterface.MVVM;

namespace UserInterface.Online.Crm
{
	public class ManageAccountsWindowViewModel : WindowViewModel
	{
		#region Fields

		/// <summary>
		/// Starts at Iedere, the only type for which FilterRelaties applies the organisation and
		/// private toggles.
		/// </summary>
		private RelatieType _relatieType = RelatieType.Iedere;
		/// <summary>
		/// Backs AreAllChecked; UpdateAllChecked recomputes it, and unchecking a single relatie
		/// forces it to false.
		/// </summary>
		private bool _allChecked;
		/// <summary>
		/// Filled once by LoadAccounts and stays empty when that fetch fails, which disables
		/// automatic linking and leaves every account name null.
		/// </summary>
		private IAccount[] _accounts = Array.Empty<IAccount>();
		/// <summary>
		/// Every relatie loaded for the entity; FilterRelaties always starts from this array, so
		/// successive filter changes never narrow each other.
		/// </summary>
		private Relatie[] _relaties = Array.Empty<Relatie>();
		private Relatie[] _filteredRelaties = Array.Empty<Relatie>();

		private bool _isOrganisatie = true;
		private bool _isParticulier = true;
		/// <summary>
		/// Nullable so a third state can be passed unchanged to
		/// RelatieService.CreateRelatieTypeFilter together with the relatie type.
		/// </summary>
		private bool? _isActief = true;
		private string _zoektekst = "";

		#endregion

		#region Enums

		/// <summary>
		/// Chooses the wording of the confirmation in DeleteLinks; None reaches the default branch,
		/// which returns without asking and without unlinking.
		/// </summary>
		private enum DeletionType
		{
			None,
			Single,
			Selected,
			All
		}

		#endregion

		#region Constructors

		public ManageAccountsWindowViewModel(Entiteit entiteit)
		{
			Entiteit = entiteit ?? throw new ArgumentNullException(nameof(entiteit));

			WindowTitle = "Beheer - BRANODEX Online integratie";
			WindowSubTitle = "BRANODEX-Record relaties en BRANODEX CRM accounts";
			moduleLogo = "pack://application:,,,/BRANODEX.Images;component/Module/PmCrm48.png";

			IsRelatieSpecifiek = false;
		}

		#endregion

		#region Properties

		public Entiteit Entiteit { get; }

		/// <summary>
		/// FilterRelaties assigns a whole new array, and this setter raises the change itself
		/// rather than going through SetProperty.
		/// </summary>
		public Relatie[] FilteredRelaties
		{
			get => _filteredRelaties;
			set
			{
				_filteredRelaties = value;
				RaisePropertyChanged(nameof(FilteredRelaties));
			}
		}

		public RelatieType RelatieType { get => _relatieType; set => SetProperty(ref _relatieType, value); }
		public bool IsOrganisatie { get => _isOrganisatie; set => SetProperty(ref _isOrganisatie, value); }
		public bool IsParticulier { get => _isParticulier; set => SetProperty(ref _isParticulier, value); }
		public bool? IsActief { get => _isActief; set => SetProperty(ref _isActief, value); }
		public string Zoektekst { get => _zoektekst; set => SetProperty(ref _zoektekst, value); }

		public bool AreAllChecked { get => _allChecked; set => SetProperty(ref _allChecked, value); }

		#endregion

		#region Methods

		#region Public

		/// <summary>
		/// Subscribes to this view model's own PropertyChanged so that the filter setters refilter
		/// the list; before Activate, setting a filter only stores the value.
		/// </summary>
		public override void Activate()
		{
			base.Activate();

			PropertyChanged += ViewModel_PropertyChanged;
		}

		#endregion

		#region Protected

		protected override void CreateCommands()
		{
			// Parameters arrive as object, and "as Relatie" yields null for anything else, which
			// each Can method turns into false. LinkCrmAccountIds goes through Convert.ToBoolean,
			// so a null parameter means false (all relaties of the entity) and "True" means true
			// (filtered list only).
			DisplayAccountCommand = new RelayCommand(relatie => DisplayAccount(relatie as Relatie), relatie => CanDisplayAccount(relatie as Relatie));
			AddAccountsCommand = new RelayCommand(parameter => AddAccounts(), parameter => CanAddAccounts());
			AddActiveMappingCommand = new RelayCommand(relatie => AddActiveMapping(relatie as Relatie), relatie => CanAddActiveMapping(relatie as Relatie));
			LinkCrmAccountIdsCommand = new RelayCommand(param => LinkCrmAccountIds(Convert.ToBoolean(param)), param => CanLinkCrmAccountIds(Convert.ToBoolean(param)));
			UpdateSelectedAccountsCommand = new RelayCommand(parameter => UpdateSelectedAccounts(), parameter => CanUpdateSelectedAccounts());
			RemoveAccountReferenceCommand = new RelayCommand(relatie => RemoveAccountReference(relatie as Relatie), relatie => CanRemoveAccountReference(relatie as Relatie));
			RemoveSelectedMappingsCommand = new RelayCommand(parameter => RemoveSelectedMappings(), parameter => CanRemoveSelectedMappings());
			RemoveAllMappingsCommand = new RelayCommand(parameter => RemoveAllMappings(), parameter => CanRemoveAllMappings());
			ToggleCheckAllCommand = new RelayCommand(parameter => ToggleCheckAll(), parameter => CanToggleCheckAll());
			ManageContactsCommand = new RelayCommand(relatie => ManageContacts(relatie as Relatie), relatie => CanManageContacts(relatie as Relatie));
		}

		protected override void LoadData()
		{
			// Accounts must be loaded before the loop below, because UpdateAccountName looks up
			// each relatie's account in _accounts.
			LoadAccounts();
			// Eagerly includes the roles, addresses and contact persons that the list and the
			// matching code read, limited to relaties with a role or the prospect flag. Ordering
			// on a bool puts false first, so linked relaties sort before unlinked ones, then by
			// zoekcode.
			DbContext.Relaties
				.Include(relatie => relatie.Klant)
				.Include(relatie => relatie.Klant.Rechtsvorm)
				.Include(relatie => relatie.Leverancier)
				.Include(relatie => relatie.Adviseur)
				.Include(relatie => relatie.RelatieAdressen.Select(relatieAdres => relatieAdres.Adres.Land))
				.Include(relatie => relatie.RelatieContactpersonen.Select(relatieContactpersoon => relatieContactpersoon.Persoon.Aanhef))
				.Where(relatie => relatie.EntiteitID == Entiteit.ID)
				.Where(relatie => relatie.Klant != null || relatie.IsProspect || relatie.Leverancier != null || relatie.Adviseur != null)
				.OrderBy(relatie => relatie.PmOnlineCrmAccountId == null)
				.ThenBy(relatie => relatie.Zoekcode)
				.Load();

			_relaties = DbContext.Relaties.Local.ToArray();
			DbContext.Rechtsvormen.Load();

			foreach (Relatie relatie in _relaties)
			{
				UpdateAccountName(relatie);
				SetHasReferencedContacts(relatie);

				// Kept for the window's lifetime: link changes made by any command then refresh
				// the name and contact flag, and checkbox changes keep AreAllChecked current.
				relatie.PropertyChanged += Relatie_PropertyChanged;
			}

			FilterRelaties();
			base.LoadData();
		}

		private void LoadAccounts()
		{
			try
			{
				// On any failure the exception goes to HandleCrmClientException and _accounts
				// keeps its previous value, which is the empty array on the first load.
				ICrmClient crmClient = ApiAccess.CreateCrmClient(Entiteit.PmOnlineLicenseeNumber);
				_accounts = crmClient.Accounts.GetAccounts().ToArray();
			}
			catch (Exception exception)
			{
				exception.HandleCrmClientException(Entiteit.PmOnlineLicenseeNumber);
			}
		}

		/// <summary>
		/// Returns true whenever ValidateSave returns normally; an exception from it propagates out
		/// of the save.
		/// </summary>
		protected override bool OnSaving()
		{
			RelatieService relatieService = new RelatieService(DbContext);
			relatieService.ValidateSave();

			return true;
		}

		#endregion

		#region Display account

		public ICommand DisplayAccountCommand { get; private set; }

		/// <summary>
		/// Only relaties that already carry an account ID can be displayed.
		/// </summary>
		private bool CanDisplayAccount(Relatie relatie)
		{
			if (relatie is null)
			{
				return false;
			}

			if (!relatie.PmOnlineCrmAccountId.HasValue)
			{
				return false;
			}

			return true;
		}

		#endregion

		#region Add accounts

		public ICommand AddAccountsCommand { get; private set; }

		private void AddAccounts()
		{
			try
			{
				// Only checked relaties without an account ID are offered for creation; checked
				// relaties that are already linked are left out without notice.
				Relatie[] selectedRelaties = FilteredRelaties.Where(relatie => relatie.IsSelected && !relatie.PmOnlineCrmAccountId.HasValue).ToArray();

				ICrmClient crmClient = ApiAccess.CreateCrmClient(Entiteit.PmOnlineLicenseeNumber);

				// The cached wrapper supplies, from one client, the many account, contact and
				// lookup sources the dialog takes.
				ICrmClient crmClientModel = crmClient.AsCachedClient();

				AddAccountsDialogModel model = new AddAccountsDialogModel(Entiteit, selectedRelaties, DbContext, crmClientModel.AccountOwners, crmClientModel.PersonOwners, crmClientModel.Accounts, crmClientModel.LegalForms,
																		  crmClientModel.AccountAddresses, crmClientModel.Contacts, crmClientModel.ContactDepartments, crmClientModel.ContactPositions, crmClientModel.Persons, crmClientModel.TitlesBefore, crmClientModel.Salutations,
																		  crmClientModel.TitlesAfter)
				{
					WindowTitle = "Relaties toevoegen aan BRANODEX CRM"
				};

				WindowService.Current.ShowDialog(model);
			}
			catch (Exception exception)
			{
				// Unlike the other CRM calls in this class, failures here go to the generic error
				// dialog rather than to HandleCrmClientException.
				WindowService.Current.ShowErrorDialog(exception);
			}
		}

		private bool CanAddAccounts()
		{
			return FilteredRelaties.Any(relatie => relatie.IsSelected && !relatie.PmOnlineCrmAccountId.HasValue);
		}

		#endregion

		#region Add active mapping

		public ICommand AddActiveMappingCommand { get; private set; }

		/// <summary>
		/// Fetches accounts fresh through GetMappableAccounts rather than reusing _accounts, so the
		/// choice reflects the CRM state at the moment of the click.
		/// </summary>
		private void AddActiveMapping(Relatie relatie)
		{
			if (relatie is null)
			{
				throw new ArgumentNullException(nameof(relatie));
			}

			try
			{
				IAccount[] mappableAccounts = GetMappableAccounts(relatie).ToArray();

				if (mappableAccounts.Length == 0)
				{
					WindowService.Current.ShowMessageDialog("Er zijn geen accounts beschikbaar om te koppelen");
					return;
				}

				SelectAccountDialogViewModel model = new SelectAccountDialogViewModel(mappableAccounts);

				// Only a confirmed dialog writes the ID; when Relatie raises that change,
				// Relatie_PropertyChanged refreshes the account name and the contact flag.
				model.DialogConfirmed += (sender, eventArgs) =>
				{
					if (sender is SelectAccountDialogViewModel dialogModel)
					{
						relatie.PmOnlineCrmAccountId = dialogModel.SelectedAccount.Id;
					}
				};

				WindowService.Current.ShowDialog(model);
			}
			catch (Exception exception)
			{
				exception.HandleCrmClientException(Entiteit.PmOnlineLicenseeNumber);
			}
		}

		private bool CanAddActiveMapping(Relatie relatie)
		{
			if (relatie is null)
			{
				return false;
			}

			// True when some account exists for which some other filtered relatie holds a
			// different ID or none. An empty _accounts, or a list holding only this relatie,
			// disables the command.
			if (!_accounts.Any(account => FilteredRelaties.Any(r => r.ID != relatie.ID && r.PmOnlineCrmAccountId != account.Id)))
			{
				return false;
			}

			return true;
		}

		#endregion

		#region Link Crm account id's

		public ICommand LinkCrmAccountIdsCommand { get; private set; }

		/// <summary>
		/// Links unlinked relaties to accounts whose registration number, account number, full
		/// name, name or zoekcode matches. For each relatie it takes the first match that no
		/// relatie in the context already holds, then reports each link with its reasons.
		/// </summary>
		private void LinkCrmAccountIds(bool filteredRelatiesOnly)
		{
			if (!_accounts.Any())
			{
				return;
			}

			IEnumerable<Relatie> relaties;

			// True limits the pass to the visible list; otherwise every tracked relatie of the
			// entity without a link is tried, including hidden ones.
			if (filteredRelatiesOnly)
			{
				relaties = FilteredRelaties.Where(r => !r.PmOnlineCrmAccountId.HasValue);
			}
			else
			{
				relaties = DbContext.Relaties.Local.Where(r => r.EntiteitID == Entiteit.ID && !r.PmOnlineCrmAccountId.HasValue);
			}

			StringBuilder stringBuilder = new StringBuilder();

			foreach (Relatie relatie in relaties)
			{
				// Registration numbers come from the Klant, or from the Leverancier when there is
				// no Klant. Account numbers come from Klantnummer (case-insensitive), else the
				// supplier's numeric Relatienummer as text (exact), else the adviser's
				// Relatienummer (case-insensitive). Names and zoekcode compare lower-cased, so an
				// account named "ABC" matches zoekcode "abc".
				IEnumerable<IAccount> matchingAccounts = _accounts.Where(a => (!string.IsNullOrEmpty(a.ChamberOfCommerceNumber)
				                                                              && (relatie.Klant != null && a.ChamberOfCommerceNumber == relatie.Klant.KvkNummer
				                                                                                        || relatie.Klant == null && relatie.Leverancier != null && a.ChamberOfCommerceNumber == relatie.Leverancier.KvkNummer))
				                                               || (!string.IsNullOrEmpty(a.AccountNumber)
				                                                   && ((relatie.Klant != null && a.AccountNumber.Equals(relatie.Klant.Klantnummer, StringComparison.OrdinalIgnoreCase))
				                                                       || (relatie.Klant == null && relatie.Leverancier != null && relatie.Leverancier.Relatienummer.HasValue && a.AccountNumber == relatie.Leverancier.Relatienummer.ToString())
				                                                       || (relatie.Klant == null && relatie.Leverancier == null && relatie.Adviseur != null && a.AccountNumber.Equals(relatie.Adviseur.Relatienummer, StringComparison.OrdinalIgnoreCase))))
				                                               || (!string.IsNullOrEmpty(a.FullName) && !string.IsNullOrEmpty(relatie.Naam) && a.FullName.ToLower() == relatie.Naam.ToLower())
				                                               || (!string.IsNullOrEmpty(a.Name) && !string.IsNullOrEmpty(relatie.Naam) && a.Name.ToLower() == relatie.Naam.ToLower())
				                                               || (!string.IsNullOrEmpty(a.Name) && !string.IsNullOrEmpty(relatie.Zoekcode) && a.Name.ToLower() == relatie.Zoekcode.ToLower()));

				// Count() enumerates the deferred query once here, and the foreach below
				// enumerates it again.
				if (matchingAccounts.Count() == 0)
				{
					continue;
				}

				foreach (IAccount account in matchingAccounts)
				{
					// Checking the whole Local view, including links made earlier in this pass,
					// keeps one account from going to two relaties. If two relaties both match
					// account A, the first gets A and the second takes its next free match or
					// stays unlinked.
					if (!DbContext.Relaties.Local.Any(r => r.PmOnlineCrmAccountId == account.Id))
					{
						relatie.PmOnlineCrmAccountId = account.Id;

						stringBuilder.Append("\r\n\r\nPM-Record relatie: " + relatie.Naam + " en BRANODEX CRM account: " + account.FullName + " gekoppeld o.b.v.");

						// This flag records whether any reason has been written
						// yet, so the next reason gets " en". For a registration number and a name
						// match the text becomes " kvk-nummer (X) en naam".
						bool anyReasonWritten = false;
						// These checks repeat the matching conditions one at a time so the message
						// names every criterion that held.
						if (!string.IsNullOrEmpty(account.ChamberOfCommerceNumber)
						    && ((relatie.Klant != null && account.ChamberOfCommerceNumber == relatie.Klant.KvkNummer)
						        || (relatie.Klant == null && relatie.Leverancier != null && account.ChamberOfCommerceNumber == relatie.Leverancier.KvkNummer)))
						{
							stringBuilder.Append(" kvk-nummer (" + account.ChamberOfCommerceNumber + ")");
							anyReasonWritten = true;
						}

						if (!string.IsNullOrEmpty(account.AccountNumber)
						    && ((relatie.Klant != null && account.AccountNumber.Equals(relatie.Klant.Klantnummer, StringComparison.OrdinalIgnoreCase))
						        || (relatie.Klant == null && relatie.Leverancier != null && relatie.Leverancier.Relatienummer.HasValue && account.AccountNumber == relatie.Leverancier.Relatienummer.ToString())
						        || (relatie.Klant == null && relatie.Leverancier == null && relatie.Adviseur != null && account.AccountNumber.Equals(relatie.Adviseur.Relatienummer, StringComparison.OrdinalIgnoreCase))))
						{
							stringBuilder.Append((anyReasonWritten ? " en" : string.Empty) + " accountnummer (" + account.AccountNumber + ")");
							anyReasonWritten = true;
						}

						if (!string.IsNullOrEmpty(account.FullName) && !string.IsNullOrEmpty(relatie.Naam) && account.FullName.ToLower() == relatie.Naam.ToLower())
						{
							stringBuilder.Append((anyReasonWritten ? " en" : string.Empty) + " volledige naam");
							anyReasonWritten = true;
						}

						if (!string.IsNullOrEmpty(account.Name) && !string.IsNullOrEmpty(relatie.Naam) && account.Name.ToLower() == relatie.Naam.ToLower())
						{
							stringBuilder.Append((anyReasonWritten ? " en" : string.Empty) + " naam");
							anyReasonWritten = true;
						}

						if (!string.IsNullOrEmpty(account.Name) && !string.IsNullOrEmpty(relatie.Zoekcode) && account.Name.ToLower() == relatie.Zoekcode.ToLower())
						{
							stringBuilder.Append((anyReasonWritten ? " en" : string.Empty) + " zoekcode (" + account.Name + ")");
							anyReasonWritten = true;
						}

						// Stops after the first free account, so each relatie gets at most one
						// link per pass.
						break;
					}
				}
			}

			// An empty builder means no link was made in this pass, whether or not any candidates
			// matched.
			if (string.IsNullOrEmpty(stringBuilder.ToString()))
			{
				WindowService.Current.ShowMessageDialog("Geen automatische koppelingen kunnen maken! \r\n\r\nKoppel eventueel handmatig de juiste relaties.");
			}
			else
			{
				// The {2} slot gets no separator because every appended entry already begins with
				// a blank line.
				WindowService.Current.ShowMessageDialog(String.Format("Resultaat automatisch koppelen voor entiteit {0} en BRANODEX CRM omgeving {1}:{2}", Entiteit, Entiteit.PmOnlineLicenseeNumber, stringBuilder.ToString()));
			}
		}

		/// <summary>
		/// Mirrors the scope of LinkCrmAccountIds: disabled without accounts, or without an
		/// unlinked relatie in the chosen scope.
		/// </summary>
		private bool CanLinkCrmAccountIds(bool isOnlyFilteredRelaties)
		{
			if (Entiteit is null)
			{
				return false;
			}

			if (!_accounts.Any())
			{
				return false;
			}

			if (isOnlyFilteredRelaties)
			{
				return FilteredRelaties.Any(r => !r.PmOnlineCrmAccountId.HasValue);
			}

			return DbContext.Relaties.Local.Any(r => r.EntiteitID == Entiteit.ID && !r.PmOnlineCrmAccountId.HasValue);
		}

		#endregion

		#region Update selected accounts

		public ICommand UpdateSelectedAccountsCommand { get; private set; }

		/// <summary>
		/// Synchronizes at most ten checked, linked relaties; with eleven checked it shows a
		/// message and aborts before any confirmation appears.
		/// </summary>
		private void UpdateSelectedAccounts()
		{
			Relatie[] selectedRelaties = FilteredRelaties.Where(relatie => relatie.IsSelected && relatie.PmOnlineCrmAccountId.HasValue).ToArray();

			if (selectedRelaties.Length > 10)
			{
				WindowService.Current.ShowMessageDialog($"Er kunnen maximaal 10 relaties tegelijk worden gesynchroniseerd, terwijl er {selectedRelaties.Length} relaties met een koppeling zijn aangevinkt.\r\n\r\nDe procedure wordt afgebroken.");
				return;
			}

			StringBuilder stringBuilder = new StringBuilder();
			// The text holds {0} and {1} placeholders, which string.Format fills with the entity
			// and the licensee number below.
			stringBuilder.Append("U staat op het punt om de aangevinkte relaties te synchroniseren met BRANODEX Online.\r\n\r\nEntiteit: {0}\r\nPM Online omgeving: {1}\r\n\r\nAlle uit te wisselen relatiegegevens, adresgegevens en contactpersoongegevens uit BRANODEX-Record worden gesynchroniseerd met de gekoppelde BRANODEX CRM account en contactpersonen. De aanwezige gegevens in BRANODEX CRM worden overschreven.\r\n\r\nDe procedure kan enige tijd in beslag nemen.\r\n\r\nWeet u zeker dat u door wilt gaan?");

			bool? confirmed = WindowService.Current.ShowConfirmationDialog(string.Format(stringBuilder.ToString(), Entiteit, Entiteit.PmOnlineLicenseeNumber));

			if (confirmed != true)
			{
				return;
			}

			List<IChangeCommand> commands = new List<IChangeCommand>();

			foreach (Relatie selectedRelatie in selectedRelaties)
			{
				// The change commands of every relatie are gathered into one list so that a single
				// synchronization call handles them all.
				IEnumerable<IChangeCommand> relationCommands = PmOnlineCrmSynchronizationPlanner.PrepareFullRelatieSynchronization(selectedRelatie.ID);
				commands.AddRange(relationCommands);
			}

			// Input stays disabled while RunSync blocks on the asynchronous call. The finally
			// block re-enables it after success and failure alike, and on an exception the method
			// returns before reading result.
			WindowService.Current.DisableUserInput();
			SynchronizationResult result;
			try
			{
				ISynchronizationService synchronizationService = PmOnlineCrmSynchronizationServiceFactory.Create();
				result = AsyncUtility.RunSync(() => synchronizationService.SynchronizeAsync(commands));
			}
			catch (Exception ex)
			{
				WindowService.Current.ShowErrorDialog(ex);
				return;
			}
			finally
			{
				WindowService.Current.EnableUserInput();
			}
			if (!result.Succeeded)
			{
				// A failed result whose aggregated message is empty shows nothing at all.
				string message = result.Failure.GetPmCrmOnlineAggregatedErrorMessage(false);
				if (!string.IsNullOrEmpty(message))
				{
					WindowService.Current.ShowMessageDialog(message);
				}
			}
			else
			{
				WindowService.Current.ShowMessageDialog("De synchronisatie met BRANODEX CRM is geslaagd!");
			}
		}

		/// <summary>
		/// Also disabled while HasChanges() reports pending changes, so unsaved link edits block
		/// synchronization.
		/// </summary>
		private bool CanUpdateSelectedAccounts()
		{
			return FilteredRelaties.Any(relatie => relatie.IsSelected && relatie.PmOnlineCrmAccountId.HasValue && !HasChanges());
		}

		#endregion

		#region RemoveAccountReference

		public ICommand RemoveAccountReferenceCommand { get; private set; }

		private void RemoveAccountReference(Relatie relatie)
		{
			// Wraps the single relatie in a list so it shares DeleteLinks with the bulk removals.
			List<Relatie> relaties = new List<Relatie>()
			{
				relatie
			};
			DeleteLinks(relaties, DeletionType.Single);
		}

		private bool CanRemoveAccountReference(Relatie relatie)
		{
			if (relatie is null)
			{
				return false;
			}

			if (!relatie.PmOnlineCrmAccountId.HasValue)
			{
				return false;
			}

			return true;
		}

		#endregion

		#region RemoveSelectedMappings

		public ICommand RemoveSelectedMappingsCommand { get; private set; }

		private void RemoveSelectedMappings()
		{
			// Deferred query, evaluated only inside DeleteLinks after the user confirms.
			IEnumerable<Relatie> relaties = FilteredRelaties.Where(relatie => relatie.IsSelected && relatie.PmOnlineCrmAccountId.HasValue);
			DeleteLinks(relaties, DeletionType.Selected);
		}

		private bool CanRemoveSelectedMappings()
		{
			return FilteredRelaties.Any(relatie => relatie.IsSelected && relatie.PmOnlineCrmAccountId.HasValue);
		}

		#endregion

		#region RemoveAllMappings

		public ICommand RemoveAllMappingsCommand { get; private set; }

		private void RemoveAllMappings()
		{
			// Scope is every tracked relatie of the entity, including those hidden by the current
			// filters, which is why the confirmation adds an extra warning.
			IEnumerable<Relatie> relaties = DbContext.Relaties.Local.Where(relatie => relatie.EntiteitID == Entiteit.ID && relatie.PmOnlineCrmAccountId.HasValue);
			DeleteLinks(relaties, DeletionType.All);
		}

		private bool CanRemoveAllMappings()
		{
			return DbContext.Relaties.Local.Any(relatie => relatie.EntiteitID == Entiteit.ID && relatie.PmOnlineCrmAccountId.HasValue);
		}

		#endregion

		#region Toggle check all

		public ICommand ToggleCheckAllCommand { get; private set; }

		private void ToggleCheckAll()
		{
			try
			{
				// IsBusy makes Relatie_PropertyChanged ignore each IsSelected change, so
				// AreAllChecked is computed once after the loop. With three visible relaties, one
				// checked and AreAllChecked false, all three become checked and AreAllChecked
				// becomes true.
				IsBusy = true;

				if (AreAllChecked)
				{
					IEnumerable<Relatie> selectedRelaties = FilteredRelaties.Where(relatie => relatie.IsSelected);

					foreach (Relatie relatie in selectedRelaties)
					{
						relatie.IsSelected = false;
					}
				}
				else
				{
					IEnumerable<Relatie> uncheckedRelaties = FilteredRelaties.Where(relatie => !relatie.IsSelected);
					foreach (Relatie relatie in uncheckedRelaties)
					{
						relatie.IsSelected = true;
					}
				}

				UpdateAllChecked();
			}
			finally
			{
				IsBusy = false;
			}
		}

		private bool CanToggleCheckAll()
		{
			// !IsBusy keeps a second toggle from starting while one is running.
			return !IsBusy && FilteredRelaties.Any();
		}

		private void UpdateAllChecked()
		{
			// An empty list counts as not all checked, because All on no elements would return
			// true.
			AreAllChecked = FilteredRelaties.Any() && FilteredRelaties.All(relatie => relatie.IsSelected);
		}

		/// <summary>
		/// Clears checks only on the list currently shown and leaves AreAllChecked to the caller,
		/// which runs UpdateAllChecked next.
		/// </summary>
		private void UncheckAll()
		{
			try
			{
				IsBusy = true;

				IEnumerable<Relatie> filteredRelaties = FilteredRelaties.Where(relatie => relatie.IsSelected);
				foreach (Relatie relatie in filteredRelaties)
				{
					relatie.IsSelected = false;
				}
			}
			finally
			{
				IsBusy = false;
			}
		}

		#endregion

		#region Manage contacts

		public ICommand ManageContactsCommand { get; private set; }

		private void ManageContacts(Relatie relatie)
		{
			if (relatie is null)
			{
				throw new ArgumentNullException(nameof(relatie));
			}

			ManageContactsWindowViewModel model = new ManageContactsWindowViewModel(relatie, Entiteit);
			Navigate(model);
		}

		/// <summary>
		/// Requires an existing account link and the ManageContactsCrmPmOnline permission.
		/// </summary>
		private bool CanManageContacts(Relatie relatie)
		{
			if (relatie is null || !relatie.PmOnlineCrmAccountId.HasValue)
			{
				return false;
			}

			if (!AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.ManageContactsCrmPmOnline))
			{
				return false;
			}

			return true;
		}

		#endregion

		/// <summary>
		/// Asks for confirmation, then clears each relatie's account ID and the contact ID of each
		/// of its contact links. Nothing is saved here, so the removals persist only through a
		/// later save.
		/// </summary>
		private void DeleteLinks(IEnumerable<Relatie> relaties, DeletionType deletionType)
		{
			StringBuilder stringBuilder = new StringBuilder();
			// Placeholders: {0} is the wording chosen below, {1} the entity and {2} the licensee
			// number.
			stringBuilder.Append("U staat op het punt om van {0} van entiteit {1} de koppelingen te verwijderen met BRANODEX CRM omgeving {2}.\r\n\r\nIndien er contactpersoon koppelingen zijn bij de betreffende relatie(s), dan worden deze ook verwijderd.");

			string addition;
			switch (deletionType)
			{
				case DeletionType.Single:
					addition = "deze relatie";
					break;

				case DeletionType.Selected:
					addition = "de geselecteerde relaties";
					break;

				case DeletionType.All:
					addition = "ALLE relaties";
					stringBuilder.Append("\r\n\r\nDus niet alleen van de relaties in de lijst.");
					break;

				default: return;
			}

			stringBuilder.Append("\r\n\r\nWeet u zeker dat u door wilt gaan?");

			bool? confirm = WindowService.Current.ShowConfirmationDialog(string.Format(stringBuilder.ToString(), addition, Entiteit, Entiteit.PmOnlineLicenseeNumber));

			if (confirm != true)
			{
				return;
			}

			foreach (Relatie relatie in relaties)
			{
				// Loads the contact links explicitly so that every link of the relatie is cleared,
				// not only those already in memory.
				DbContext.Entry(relatie).Collection(r => r.RelatieContactpersonen).Load();

				foreach (RelatieContactpersoon contactLink in relatie.RelatieContactpersonen.Where(c => c.PmOnlineCrmContactId.HasValue))
				{
					contactLink.PmOnlineCrmContactId = null;
				}

				relatie.PmOnlineCrmAccountId = null;
			}
		}

		private void FilterRelaties()
		{
			// Rebuilds the visible list from _relaties in three steps: type and active state
			// through CreateRelatieTypeFilter, then the organisation/private toggles when the type
			// is Iedere, then a case-insensitive substring search on naam or zoekcode. An empty
			// Zoektekst passes every relatie; Zoektekst "jan" passes a relatie named "Jansen".
			FilteredRelaties = _relaties.AsQueryable()
			                            .Where(RelatieService.CreateRelatieTypeFilter(RelatieType, IsActief))
			                            .Where(relatie => RelatieType != RelatieType.Iedere || (IsOrganisatie && relatie.Klant.IsParticulier == false) || (IsParticulier && relatie.Klant.IsParticulier))
			                            .Where(relatie => string.IsNullOrEmpty(Zoektekst) || (string.IsNullOrEmpty(relatie.Naam) == false && relatie.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)) || (string.IsNullOrEmpty(relatie.Zoekcode) == false && relatie.Zoekcode.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)))
			                            .ToArray();
		}

		/// <summary>
		/// Guid.Empty is normalized to null so it counts as unlinked. A linked ID with no account
		/// in _accounts, for example after a failed fetch, also yields a null name.
		/// </summary>
		private void UpdateAccountName(Relatie relatie)
		{
			if (relatie is null)
			{
				throw new ArgumentNullException(nameof(relatie));
			}

			if (relatie.PmOnlineCrmAccountId == Guid.Empty)
			{
				relatie.PmOnlineCrmAccountId = null;
			}

			if (!relatie.PmOnlineCrmAccountId.HasValue)
			{
				relatie.PmOnlineCrmAccountFullName = null;
				return;
			}

			IAccount account = _accounts.FirstOrDefault(a => a.Id == relatie.PmOnlineCrmAccountId.Value);

			if (account is null)
			{
				relatie.PmOnlineCrmAccountFullName = null;
				return;
			}

			relatie.PmOnlineCrmAccountFullName = account.FullName;
		}

		private void SetHasReferencedContacts(Relatie relatie)
		{
			if (relatie is null)
			{
				throw new ArgumentNullException(nameof(relatie));
			}

			// The flag is set only by contact links whose RelatieID equals this relatie and that
			// carry a CRM contact ID.
			relatie.HasLinkedPmOnlineCrmContacts = relatie.RelatieContactpersonen.Any(contact => contact.RelatieID == relatie.ID && contact.PmOnlineCrmContactId.HasValue);
		}

		/// <summary>
		/// Returns the CRM's current accounts minus those already linked to another relatie of the
		/// entity; the relatie's own account stays selectable.
		/// </summary>
		private IEnumerable<IAccount> GetMappableAccounts(Relatie relatie)
		{
			if (relatie is null)
			{
				throw new ArgumentNullException(nameof(relatie));
			}

			IEnumerable<Guid> mappedAccountIds = GetMappedAccountIds(relatie);

			ICrmClient crmClient = ApiAccess.CreateCrmClient(Entiteit.PmOnlineLicenseeNumber);
			IEnumerable<IAccount> accounts = crmClient.Accounts.GetAccounts();

			return accounts.Where(account => !mappedAccountIds.Contains(account.Id)).ToArray();
		}

		/// <summary>
		/// Combines saved links from the database with links in the context's Local view, excludes
		/// the given relatie's own account and removes duplicates. The database part reads stored
		/// values, so an account unlinked in memory but not yet saved still counts as mapped. If
		/// this relatie holds A, a saved relatie holds B and an unsaved one holds C, the result is
		/// B and C.
		/// </summary>
		private IEnumerable<Guid> GetMappedAccountIds(Relatie relatie)
		{
			IQueryable<Relatie> relaties = DbContext.Relaties.Where(r => r.EntiteitID == Entiteit.ID && r.PmOnlineCrmAccountId != null);

			if (relatie?.PmOnlineCrmAccountId != null)
			{
				relaties = relaties.Where(r => r.PmOnlineCrmAccountId != relatie.PmOnlineCrmAccountId.Value);
			}

			Guid[] mappedAccountIds = relaties.Select(r => r.PmOnlineCrmAccountId.Value).ToArray()
			                                  .Concat(DbContext.Relaties.Local.Where(r => r.EntiteitID == Entiteit.ID && r.PmOnlineCrmAccountId != null && r.PmOnlineCrmAccountId != relatie?.PmOnlineCrmAccountId).Select(r => r.PmOnlineCrmAccountId.Value))
			                                  .Distinct()
			                                  .ToArray();
			return mappedAccountIds;
		}

		/// <summary>
		/// Ignores checkbox changes while IsBusy, so bulk operations update AreAllChecked once. A
		/// single uncheck sets it to false directly, since one unchecked relatie is enough to make
		/// that true.
		/// </summary>
		private void Relatie_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			if (sender is Relatie relatie)
			{
				switch (eventArgs.PropertyName)
				{
					case nameof(Relatie.IsSelected):
						if (IsBusy)
						{
							return;
						}

						if (relatie.IsSelected)
						{
							UpdateAllChecked();
						}
						else
						{
							AreAllChecked = false;
						}

						break;

					case nameof(Relatie.PmOnlineCrmAccountId):
						UpdateAccountName(relatie);
						SetHasReferencedContacts(relatie);
						break;
				}
			}
		}

		/// <summary>
		/// Any filter change unchecks the relaties visible before the change, recomputes
		/// AreAllChecked (now false) and then rebuilds the list, so checks never carry over into a
		/// new filter result.
		/// </summary>
		private void ViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			switch (eventArgs.PropertyName)
			{
				case nameof(RelatieType):
				case nameof(IsOrganisatie):
				case nameof(IsParticulier):
				case nameof(IsActief):
				case nameof(Zoektekst):
					UncheckAll();
					UpdateAllChecked();
					FilterRelaties();
					break;
			}
		}
		#endregion
	}
}
