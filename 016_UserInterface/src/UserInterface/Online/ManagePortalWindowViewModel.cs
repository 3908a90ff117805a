/*
 * Drives the window that links each local Entiteit to an online portal licensee. LoadData loads
 * every entity with its Land, ordered by Naam. For entities that already have a licensee number it
 * looks up the licensee's full name. It also subscribes to each entity's PropertyChanged, so any
 * later change of PmOnlineLicenseeNumber, such as one made by SelectLicensee or
 * RemoveLicenseeReference, re-runs UpdateLicenseeReferenceAsync. That lookup sets
 * PmOnlineLicenseeFullName and IsPmOnlineLicenseeNumberReadOnly, which the select and remove
 * commands check. The accounts and persons commands also require the settings permission and no
 * unsaved changes in DbContext.
 */
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Input;

using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Online;
using BRANODEX.Online.Portal;
using BRANODEX.Services;
using UserInterface.MVVM;

namespace UserInterface.Online
{
	public partial class ManagePortalWindowViewModel : WindowViewModel
	{
		public ObservableCollection<Entiteit> Entiteiten { get; } = new ObservableCollection<Entiteit>();
		private readonly IPortalClient _client;
		private Entiteit? _selectedEntiteit;

		public ManagePortalWindowViewModel(IPortalClient client)
		{
			// All licensee lookups on this window use this client; the select dialog gets a
			// separate client from ApiAccess.
			_client = client ?? throw new ArgumentNullException(nameof(client));

			WindowTitle = "Beheer - BRANODEX Online integratie";
			WindowSubTitle = "BRANODEX-Record entiteiten en BRANODEX Online licentiehouders";
			moduleLogo = "pack://application:,,,/BRANODEX.Images;component/Module/PmOnline48.png";

			IsRelatieSpecifiek = false;
		}

		public Entiteit? SelectedEntiteit
		{
			get { return _selectedEntiteit; }
			set { SetProperty(ref _selectedEntiteit, value, nameof(SelectedEntiteit)); }
		}

		protected override void CreateCommands()
		{
			// Most commands receive the entity as their command parameter and cast it with "as",
			// so a parameter that is not an Entiteit becomes null and the Can check returns false.
			// ManagePersonsCommand takes no parameter and uses SelectedEntiteit instead.
			ManageAccountsCommand = new RelayCommand(entiteit => ManageAccounts(entiteit as Entiteit), entiteit => CanManageAccounts(entiteit as Entiteit));
			ManagePersonsCommand = new RelayCommand(execute => ManagePersons(), canExecute => CanManagePersons());
			SelectLicenseeCommand = new RelayCommand(entiteit => SelectLicensee(entiteit as Entiteit), entiteit => CanSelectLicensee(entiteit as Entiteit));
			RemoveLicenseeReferenceCommand = new RelayCommand(entiteit => RemoveLicenseeReference(entiteit as Entiteit), entiteit => CanRemoveLicenseeReference(entiteit as Entiteit));
		}

		protected override void LoadData()
		{
			// LoadEntiteiten is async void and returns to this method at its first await, so
			// base.LoadData can run while entities are still being added.
			LoadEntiteiten();
			base.LoadData();
		}

		/// <summary>
		/// Clearing the selection and the list first keeps a reload from adding duplicates.
		/// Entities are handled one at a time, and each lookup is awaited before that entity is
		/// added to the list.
		/// </summary>
		private async void LoadEntiteiten()
		{
			SelectedEntiteit = null;
			Entiteiten.Clear();

			// ToArray runs the query to completion before the loop, so the DbContext.Relaties
			// query inside UpdateLicenseeReferenceAsync runs after this query has finished.
			foreach (Entiteit entiteit in DbContext.Entiteiten.Include(entiteit => entiteit.Land).OrderBy(entiteit => entiteit.Naam).ToArray())
			{
				if (!string.IsNullOrEmpty(entiteit.PmOnlineLicenseeNumber))
				{
					await UpdateLicenseeReferenceAsync(entiteit);
				}

				// The lambda captures this entity. The handler also fires when
				// RemoveLicenseeReference sets the number to null, and the lookup then clears the
				// full name and the read-only flag.
				entiteit.PropertyChanged += new PropertyChangedEventHandler(async (sender, eventArgs) =>
				{
					if (eventArgs.PropertyName == nameof(Entiteit.PmOnlineLicenseeNumber))
					{
						await UpdateLicenseeReferenceAsync(entiteit);
					}
				});

				Entiteiten.Add(entiteit);
			}
		}
		
		public ICommand ManageAccountsCommand { get; private set; }

		/// <summary>
		/// All four conditions must hold. DbContext.HasChanges keeps the command disabled while
		/// there are unsaved edits.
		/// </summary>
		private bool CanManageAccounts(Entiteit? entiteit)
		{
			if (entiteit == null)
			{
				return false;
			}

			if (string.IsNullOrEmpty(entiteit.PmOnlineLicenseeNumber))
			{
				return false;
			}

			if (!AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.PmOnlineInstellingenWijzigen))
			{
				return false;
			}

			if (DbContext.HasChanges)
			{
				return false;
			}

			return true;
		}

		public ICommand ManagePersonsCommand { get; private set; }

		/// <summary>
		/// Same checks as CanManageAccounts, but applied to SelectedEntiteit instead of a command
		/// parameter.
		/// </summary>
		private bool CanManagePersons()
		{
			if (SelectedEntiteit == null)
			{
				return false;
			}

			if (string.IsNullOrEmpty(SelectedEntiteit.PmOnlineLicenseeNumber))
			{
				return false;
			}

			if (!AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.PmOnlineInstellingenWijzigen))
			{
				return false;
			}

			if (DbContext.HasChanges)
			{
				return false;
			}

			return true;
		}

		public ICommand SelectLicenseeCommand { get; private set; }

		private bool CanSelectLicensee(Entiteit? entiteit)
		{
			if (entiteit == null)
			{
				return false;
			}

			// The flag is true when relations of this entity already carry a CRM account id, as
			// computed in UpdateLicenseeReferenceAsync.
			if (entiteit.IsPmOnlineLicenseeNumberReadOnly)
			{
				return false;
			}

			return true;
		}

		private void SelectLicensee(Entiteit? entiteit)
		{
			if (entiteit == null)
			{
				throw new ArgumentNullException(nameof(entiteit));
			}

			// The dialog gets a freshly created client, not _client.
			IPortalClient client = ApiAccess.CreatePortalClient();
			SelectLicenseeDialogViewModel dialogViewModel = new SelectLicenseeDialogViewModel(entiteit, client);
			dialogViewModel.DialogConfirmed += new EventHandler((sender, eventArgs) =>
			{
				if (sender is SelectLicenseeDialogViewModel viewModel)
				{
					// Assigning the number raises the PropertyChanged handler added in
					// LoadEntiteiten, which starts a new lookup. The ! relies on the dialog's
					// CanConfirm, which requires a selection.
					entiteit.PmOnlineLicenseeNumber = viewModel.SelectedLicensee!.LicenseeNumber;
				}
			});

			WindowService.Current.ShowDialog(dialogViewModel);
		}
		
		public ICommand RemoveLicenseeReferenceCommand { get; private set; }

		private bool CanRemoveLicenseeReference(Entiteit? entiteit)
		{
			if (entiteit == null)
			{
				return false;
			}

			// There must be a number to remove, and it must not be locked by linked relations.
			if (string.IsNullOrEmpty(entiteit.PmOnlineLicenseeNumber))
			{
				return false;
			}

			if (entiteit.IsPmOnlineLicenseeNumberReadOnly)
			{
				return false;
			}

			return true;
		}
		private void RemoveLicenseeReference(Entiteit? entiteit)
		{
			if (entiteit == null)
			{
				throw new ArgumentNullException(nameof(entiteit));
			}

			entiteit.PmOnlineLicenseeNumber = null;
		}

		/// <summary>
		/// The name and flag are reset first, so an empty number or an unknown licensee leaves both
		/// cleared. Example: a number is set, the licensee is found, and one Relatie with this
		/// EntiteitID has a non-null PmOnlineCrmAccountId; the full name is filled in and the flag
		/// becomes true. If the client returns null, the name stays null but the flag is still
		/// computed. Only LicenseeNotFoundException is caught here.
		/// </summary>
		private async Task UpdateLicenseeReferenceAsync(Entiteit entiteit, CancellationToken cancellationToken = default)
		{
			if (entiteit == null)
			{
				throw new ArgumentNullException(nameof(entiteit));
			}

			if (cancellationToken.IsCancellationRequested)
			{
				return;
			}

			entiteit.PmOnlineLicenseeFullName = null;
			entiteit.IsPmOnlineLicenseeNumberReadOnly = false;

			if (!string.IsNullOrEmpty(entiteit.PmOnlineLicenseeNumber))
			{
				try
				{
					ILicensee? licensee = await _client.GetLicenseeByLicenseeNumberAsync(entiteit.PmOnlineLicenseeNumber, cancellationToken);
					if (licensee != null)
					{
						entiteit.PmOnlineLicenseeFullName = licensee.FullName;
					}

					entiteit.IsPmOnlineLicenseeNumberReadOnly = DbContext.Relaties.Any(relatie => relatie.EntiteitID == entiteit.ID && relatie.PmOnlineCrmAccountId != null);
				}
				catch (LicenseeNotFoundException exception)
				{
					WindowService.Current.ShowErrorDialog(exception.Message);
				}
			}
		}
	}
}
