/*
 * Edits the shareholders of the relation held in ApplicationState.Current.Relatie, working on the
 * context's local RelatieAandeelhouders collection, which the window binds to. LoadData loads the
 * relation and its shareholder rows with their representatives. OnLoaded then fills the
 * Rechtspersoon or NatuurlijkPersoon of each linked row from AandeelhID and calls
 * DbContext.AcceptContextChanges. A row that becomes current gets a PropertyChanged handler that
 * keeps its two link flags consistent and refreshes Volgnummers on the other rows. OnSaving
 * rejects a participation total above 100 and clears whichever linked or free-text fields the
 * flags leave unused.
 */
#nullable enable

using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;

using UserInterface.MVVM;
using Entities = BRANODEX.Domain;
using BRANODEX;
using BRANODEX.Domain;
using UserInterface.Resources;
using BRANODEX.Services;

namespace UserInterface.ViewModels
{
	public class AandeelhoudersViewModel : WindowViewModel
	{
		private ObservableCollection<Entities.RelatieAandeelhouder>? relatieAandeelhouders;
		private Entities.RelatieAandeelhouder? currentRelatieAandeelhouder;


		public ObservableCollection<Entities.RelatieAandeelhouder> RelatieAandeelhouders
		{
			get { return relatieAandeelhouders!; }
			set
			{
				relatieAandeelhouders = value;
				RaisePropertyChanged(nameof(RelatieAandeelhouders));
			}
		}

		public Entities.RelatieAandeelhouder? CurrentRelatieAandeelhouder
		{
			get { return currentRelatieAandeelhouder; }
			set
			{
				// Re-selecting the same row returns early, so the handler in ListenForEvents is
				// not attached to it a second time.
				if (currentRelatieAandeelhouder == value) return;
				currentRelatieAandeelhouder = value;
				ListenForEvents(currentRelatieAandeelhouder);
				RaisePropertyChanged(nameof(CurrentRelatieAandeelhouder));
			}
		}

		public ICommand CreateRechtspersoonCommand { get; private set; } = null!;

		public ICommand CreateNatuurlijkPersoonCommand { get; private set; } = null!;
		public ICommand DeleteRelatieAandeelhouderCommand { get; private set; } = null!;
		public ICommand SelectRechtspersoonCommand { get; private set; } = null!;
		public ICommand SelectVertegenwoordigerCommand { get; private set; } = null!;
		public ICommand SelectNatuurlijkPersoonCommand { get; private set; } = null!;


		public AandeelhoudersViewModel()
		{
			WindowTitle = "Aandeelhouders";
			WindowSubTitle = ApplicationState.Current.Relatie!.ToString();
			WindowSubSubTitle = ApplicationState.Current.Relatie?.RelatieTypeInformatie;

			// The window is read-only for users without mutation rights on FirmaAandeelhouders.
			IsReadOnly = !AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.FirmaAandeelhouders);
		}
		protected override void CreateCommands()
		{
			base.CreateCommands();

			// Both create commands are enabled only while IsValid is true, so no new row can be
			// added while the current edits fail validation.
			CreateRechtspersoonCommand = new RelayCommand(_ => CreateRelatieAandeelhouder(true), _ => IsValid);
			CreateNatuurlijkPersoonCommand = new RelayCommand(_ => CreateRelatieAandeelhouder(false), _ => IsValid);
			DeleteRelatieAandeelhouderCommand = new RelayCommand(param => DeleteRelatieAandeelhouder(param as Entities.RelatieAandeelhouder));
			SelectRechtspersoonCommand = new RelayCommand(_ => SelectRechtspersoon());
			SelectVertegenwoordigerCommand = new RelayCommand(_ => SelectVertegenwoordiger());
			SelectNatuurlijkPersoonCommand = new RelayCommand(_ => SelectNatuurlijkPersoon());
		}


		protected override void LoadReadOnlyData()
		{
			SubcodeService _ = new SubcodeService(DbContext);
		}
		protected override void LoadData()
		{
			DbContext.Relaties.Where(r => r.ID == ApplicationState.Current.Relatie!.ID).Load();
			// Vertegenwoordiger is included eagerly because the representative is shown directly.
			// Rechtspersoon and NatuurlijkPersoon are resolved afterwards in OnLoaded.
			DbContext.RelatieAandeelhouders.Where(r => r.RelatieID == ApplicationState.Current.Relatie!.ID).Include(r => r.Vertegenwoordiger).Load();

			// DbSet.Local is an observable view of tracked, non-deleted rows. Rows added in
			// CreateRelatieAandeelhouder or removed in DeleteRelatieAandeelhouder therefore show
			// up in or vanish from this list without further code.
			RelatieAandeelhouders = DbContext.RelatieAandeelhouders.Local;

			base.LoadData();
		}
		protected override void OnLoaded()
		{
			// For linked company shareholders, AandeelhID refers to a relation; for linked natural
			// persons it refers to a person. A missing match leaves the navigation null.
			foreach (var relatieAandeelhouder in DbContext.RelatieAandeelhouders.Local.Where(r => r.HasAandeelhouderForeignKey == true && r.IsVennootschap == true))
			{
				relatieAandeelhouder.Rechtspersoon = DbContext.Relaties.Where(r => r.ID == relatieAandeelhouder.AandeelhID).FirstOrDefault();
			}
			foreach (var relatieAandeelhouder in DbContext.RelatieAandeelhouders.Local.Where(r => r.HasAandeelhouderForeignKey == true && r.IsVennootschap == false))
			{
				relatieAandeelhouder.NatuurlijkPersoon = DbContext.Personen.SingleOrDefault(p => p.ID == relatieAandeelhouder.AandeelhID);
			}
			DbContext.AcceptContextChanges();
		}

		private void CreateRelatieAandeelhouder(bool isVennootschap)
		{
			// A new row starts in linked mode for both the shareholder and the representative. The
			// two flags can later be switched to free-text entry.
			var relatieAandeelhouder = new Entities.RelatieAandeelhouder
			{
				RelatieID = ApplicationState.Current.Relatie!.ID,
				IsVennootschap = isVennootschap,
				HasAandeelhouderForeignKey = true,
				HasVertegenwoordigerForeignKey = true,
			};
			// The flag is true only for the duration of the Add call.
			SelectAddedEntitiesInList = true;
			DbContext.RelatieAandeelhouders.Add(relatieAandeelhouder);
			// Raising Volgnummers makes the new row's bindings read that property again once the
			// row is in the collection.
			relatieAandeelhouder.RaisePropertyChanged(nameof(Entities.RelatieAandeelhouder.Volgnummers));
			SelectAddedEntitiesInList = false;
		}
		private void DeleteRelatieAandeelhouder(Entities.RelatieAandeelhouder? relatieAandeelhouder)
		{
			// Any dialog result other than true leaves the row in place.
			if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, relatieAandeelhouder!.AandeelhouderDisplayName)) != true)
				return;

			DbContext.RelatieAandeelhouders.Remove(relatieAandeelhouder!);
		}

		private void SelectRechtspersoon()
		{
			// On confirmation, the chosen relation is queried again through this window's
			// DbContext, with its addresses and countries. The navigation set on the current row
			// then belongs to the context that will save it.
			RelatieSelectViewModel dialogViewModel = new RelatieSelectViewModel(RelatieFilterType.Relaties);
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				dialogViewModel = (sender as RelatieSelectViewModel)!;
				CurrentRelatieAandeelhouder!.Rechtspersoon = DbContext.Relaties.Where(r => r.ID == dialogViewModel.CurrentRelatie!.ID).Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land)).SingleOrDefault();
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}
		private void SelectVertegenwoordiger()
		{
			// A representative is picked from the persons of the chosen Rechtspersoon, so nothing
			// happens until a company has been selected.
			if (CurrentRelatieAandeelhouder == null || CurrentRelatieAandeelhouder.Rechtspersoon == null) return;
			PersoonSelectViewModel dialogViewModel = new PersoonSelectViewModel(CurrentRelatieAandeelhouder.Rechtspersoon);
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				dialogViewModel = (sender as PersoonSelectViewModel)!;
				CurrentRelatieAandeelhouder!.Vertegenwoordiger = DbContext.Personen.Where(p => p.ID == dialogViewModel.CurrentPersoon!.ID).SingleOrDefault();
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}
		private void SelectNatuurlijkPersoon()
		{
			// The persons offered belong to the current row's own Relatie.
			PersoonSelectViewModel dialogViewModel = new PersoonSelectViewModel(CurrentRelatieAandeelhouder!.Relatie);
			dialogViewModel.DialogConfirmed += (sender, e) =>
			{
				dialogViewModel = (sender as PersoonSelectViewModel)!;
				CurrentRelatieAandeelhouder!.NatuurlijkPersoon = DbContext.Personen.Where(p => p.ID == dialogViewModel.CurrentPersoon!.ID).SingleOrDefault();
			};
			WindowService.Current.ShowDialog(dialogViewModel);
		}

		/// <summary>
		/// The handler enforces this rule: the representative link can only be on while the
		/// shareholder link is on.
		/// </summary>
		private void ListenForEvents(Entities.RelatieAandeelhouder? relatieAandeelhouder)
		{
			if (relatieAandeelhouder == null) return;
			relatieAandeelhouder.PropertyChanged += (sender, e) =>
			{
				relatieAandeelhouder = (sender as Entities.RelatieAandeelhouder)!;
				if (e.PropertyName == nameof(Entities.RelatieAandeelhouder.HasAandeelhouderForeignKey))
				{
					// Switching the shareholder link on or off switches the representative link
					// with it.
					relatieAandeelhouder.HasVertegenwoordigerForeignKey = relatieAandeelhouder.HasAandeelhouderForeignKey;
				}
				else if (e.PropertyName == nameof(Entities.RelatieAandeelhouder.HasVertegenwoordigerForeignKey))
				{
					if (relatieAandeelhouder.HasAandeelhouderForeignKey == false && relatieAandeelhouder.HasVertegenwoordigerForeignKey == true)
					{
						// Forcing the flag back to false raises PropertyChanged again. That second
						// pass fails the check above and stops.
						relatieAandeelhouder.HasVertegenwoordigerForeignKey = false;
						WindowService.Current.ShowMessageDialog(string.Format($"\r\nHet is niet mogelijk om een bestaand contactpersoon als vertegenwoordiger te kiezen. Dit is alleen mogelijk als de rechtspersoon een bestaande relatie is.", "klant"));
					}
				}
				else if (e.PropertyName == nameof(Entities.RelatieAandeelhouder.Volgnummer))
				{
					// A change of Volgnummer on one row makes every other loaded row re-raise
					// Volgnummers, so their bindings read it again.
					var otherRelatieAandeelhouders = DbContext.RelatieAandeelhouders.Local.Where(r => r != relatieAandeelhouder);
					foreach (var otherRelatieAandeelhouder in otherRelatieAandeelhouders)
					{
						otherRelatieAandeelhouder.RaisePropertyChanged(nameof(Entities.RelatieAandeelhouder.Volgnummers));
					}
				}
			};
		}

		protected override bool OnSaving()
		{
			// Rows whose Deelname is null count as zero, and deleted rows are not in Local. For
			// example, 60 and 50 give 110 and the save is refused, while exactly 100 passes.
			decimal deelname = (decimal)DbContext.RelatieAandeelhouders.Local.Sum(r => r.Deelname)!.Value;
			if (deelname > 100)
				throw new ServiceException(string.Format($"\r\nDe som van de deelnames van de {"aandeelhouders"} bedraagt {deelname}. Deze mag niet groter zijn dan 100%."));

			foreach (var relatieAandeelhouder in DbContext.RelatieAandeelhouders.Local)
			{
				// For companies, each flag decides which form is kept: the linked key or entity,
				// or the free-text name.
				if (relatieAandeelhouder.IsVennootschap == true)
				{
					if (relatieAandeelhouder.HasAandeelhouderForeignKey == true)
						relatieAandeelhouder.Naam = null;
					else
						relatieAandeelhouder.AandeelhID = null;

					if (relatieAandeelhouder.HasVertegenwoordigerForeignKey == true)
						relatieAandeelhouder.NaamVertegenwoordiger = null;
					else
						relatieAandeelhouder.Vertegenwoordiger = null;
				}
				else
				{
					// Natural-person shareholders never keep a representative, so every
					// representative field is cleared and the flag is forced off.
					relatieAandeelhouder.HasVertegenwoordigerForeignKey = false;
					relatieAandeelhouder.Vertegenwoordiger = null;
					relatieAandeelhouder.NaamVertegenwoordiger = null;
					if (relatieAandeelhouder.HasAandeelhouderForeignKey == true)
						relatieAandeelhouder.Naam = null;
					else
						relatieAandeelhouder.AandeelhID = null;
				}
			}
			return true;
		}
	}
}
