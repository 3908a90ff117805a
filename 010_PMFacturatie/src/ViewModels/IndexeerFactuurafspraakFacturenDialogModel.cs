/*
 * Lets the user index the concept periodic invoices of a chosen set of invoice agreements, using a
 * werkcode label, an artikel label or both. Loading picks the open agreements from the given IDs
 * that have at least one qualifying invoice, and the select and clear commands set the two labels.
 * Confirm then loads each agreement's invoices, applies the chosen rounding method and runs
 * FactuurIndexatieService on them. For each label it records a FactuurafspraakIndexatielabel, and
 * it saves everything in one DbContext.Save call.
 */
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
	internal class IndexeerFactuurafspraakFacturenDialogModel : DialogViewModel
	{
		/// <summary>
		/// A snapshot of the caller's IDs, taken once in the constructor, so later changes to the
		/// source sequence do not affect the load query.
		/// </summary>
		private readonly int[] _factuurafsprakenIds;
		private AfrondingsMethodes _AfrondingsMethode;
		public AfrondingsMethodes AfrondingsMethode
		{
			get
			{
				return _AfrondingsMethode;
			}
			set
			{
				_AfrondingsMethode = value;
				RaisePropertyChanged("AfrondingsMethode");
				// The description property is derived from AfrondingsMethode, so the view must be
				// told that it changed as well.
				RaisePropertyChanged("AfrondingsMethodeOmschrijving");
			}
		}
		public string AfrondingsMethodeOmschrijving => AfrondingsMethode.GetDescriptionAttribute().Description;
		public ObservableCollection<Factuurafspraak> Factuurafspraken { get; } = new ObservableCollection<Factuurafspraak>();

		public IndexeerFactuurafspraakFacturenDialogModel(IEnumerable<int> factuurafsprakenIds)
		{
			if (factuurafsprakenIds == null)
				throw new ArgumentNullException(nameof(factuurafsprakenIds));

			// ToArray gives the Contains call in the load query a fixed list, which Entity
			// Framework can translate to an IN clause.
			_factuurafsprakenIds = factuurafsprakenIds.ToArray();
			// Setting the rounding method through the property means the description binding also
			// gets its initial notification.
			AfrondingsMethode = AfrondingsMethodes.Geen;
			WindowTitle = "Facturen van factuurafspraken indexeren";
		}

		private Indexatielabel _werkcodeIndexatieLabel;
		public Indexatielabel WerkcodeIndexatieLabel
		{
			get { return _werkcodeIndexatieLabel; }
			set { SetProperty(ref _werkcodeIndexatieLabel, value, "WerkcodeIndexatieLabel"); }
		}

		private Indexatielabel _artikelIndexatieLabel;
		public Indexatielabel ArtikelIndexatieLabel
		{
			get { return _artikelIndexatieLabel; }
			set { SetProperty(ref _artikelIndexatieLabel, value, "ArtikelIndexatieLabel"); }
		}

		protected override void CreateCommands()
		{
			SelectWerkcodeIndexatieLabelCommand = new RelayCommand(execute: _ => SelectWerkcodeIndexatieLabel());
			ClearWerkcodeIndexatieLabelCommand = new RelayCommand(execute: _ => ClearWerkcodeIndexatieLabel(), canExecute: _ => CanClearWerkcodeIndexatieLabel());
			SelectArtikelIndexatieLabelCommand = new RelayCommand(execute: _ => SelectArtikelIndexatieLabel());
			ClearArtikelIndexatieLabelCommand = new RelayCommand(execute: _ => ClearArtikelIndexatieLabel(), canExecute: _ => CanClearArtikelIndexatieLabel());
		}

		protected override void LoadData()
		{
			LaadFactuurafspraken();

			base.LoadData();
		}

		/// <summary>
		/// Keeps only agreements that are not closed, whose ID was passed in, and that have at
		/// least one invoice which is not the base invoice, is in Concept status and has both a
		/// start and an end date. With IDs {3, 7}, where 7 is closed, only agreement 3 is shown.
		/// </summary>
		private void LaadFactuurafspraken()
		{
			Factuurafspraken.RemoveAll();
			var factuurafspraken =
				DbContext
					.Factuurafspraken
					.Include(factuurafspraak => factuurafspraak.Relatie.Klant)
					.Include(factuurafspraak => factuurafspraak.Entiteit)
					.Where(factuurafspraak =>
							factuurafspraak.IsAfgesloten == false
							&& _factuurafsprakenIds.Contains(factuurafspraak.ID)
							&& factuurafspraak.Facturen.Any(factuur => factuur.IsAfspraakBasisfactuur == false && factuur.FactuurstatusID == (int)Factuurstatus.Concept && factuur.AfspraakStartdatum != null && factuur.AfspraakEinddatum != null))
					.ToArray();
			Factuurafspraken.AddRange(factuurafspraken);
		}

		/// <summary>
		/// Loads only the invoices that match the same criteria as the agreement query, together
		/// with the lines, VAT codes and accounts that indexing reads. Nothing is queried if the
		/// collection is already marked as loaded.
		/// </summary>
		private void LaadFactuurafspraakFacturen(Factuurafspraak factuurafspraak)
		{
			if (!DbContext.Entry(factuurafspraak).Collection(reference => reference.Facturen).IsLoaded)
			{
				DbContext
					.Entry(factuurafspraak)
					.Collection(reference => reference.Facturen)
					.Query()
					.Include(factuur => factuur.BtwRegels)
					.Include(factuur => factuur.Factuurregels.Select(factuurRegel => factuurRegel.BtwCode))
					.Include(factuur => factuur.Factuurregels.Select(factuurRegel => factuurRegel.BtwRekening))
					.Include(factuur => factuur.Factuurregels.Select(factuurRegel => factuurRegel.Omzetrekening))
					.Include(factuur => factuur.OpslagKortingRegels.Select(opslagKortingRegel => opslagKortingRegel.BtwCode))
					.Include(factuur => factuur.OpslagKortingRegels.Select(opslagKortingRegel => opslagKortingRegel.BtwRekening))
					.Include(factuur => factuur.OpslagKortingRegels.Select(opslagKortingRegel => opslagKortingRegel.Omzetrekening))
					.Where(factuur => factuur.IsAfspraakBasisfactuur == false && factuur.FactuurstatusID == (int)Factuurstatus.Concept && factuur.AfspraakStartdatum != null && factuur.AfspraakEinddatum != null)
					.Load();
			}
		}

		public ICommand SelectWerkcodeIndexatieLabelCommand { get; private set; }
		/// <summary>
		/// The label chosen in the dialog is looked up again by ID in this dialog's DbContext, so
		/// the new link records reference an entity from the context that saves them. Single throws
		/// if no label with that ID exists.
		/// </summary>
		public void SelectWerkcodeIndexatieLabel()
		{
			var dialogModel =
				new SelectIndexatieLabelDialogModel(WerkcodeIndexatieLabel);
			dialogModel.DialogConfirmed +=
				(sender, eventArgs) =>
				{
					var model = sender as SelectIndexatieLabelDialogModel;
					if (model != null)
					{
						WerkcodeIndexatieLabel =
							DbContext
								.Indexatielabels
								.Single(indexatielabel => indexatielabel.ID == model.SelectedIndexatieLabel.ID);
					}
				};

			WindowService.Current.ShowDialog(dialogModel);
		}

		public ICommand ClearWerkcodeIndexatieLabelCommand { get; private set; }
		private void ClearWerkcodeIndexatieLabel()
		{
			WerkcodeIndexatieLabel = null;
		}

		/// <summary>
		/// Keeps the clear command disabled while no werkcode label is set.
		/// </summary>
		private bool CanClearWerkcodeIndexatieLabel()
		{
			return WerkcodeIndexatieLabel != null;
		}

		public ICommand SelectArtikelIndexatieLabelCommand { get; private set; }
		/// <summary>
		/// Works the same way as SelectWerkcodeIndexatieLabel, but for the artikel label.
		/// </summary>
		private void SelectArtikelIndexatieLabel()
		{
			var dialogModel =
				new SelectIndexatieLabelDialogModel(ArtikelIndexatieLabel);
			dialogModel.DialogConfirmed +=
				(sender, eventArgs) =>
				{
					var model = sender as SelectIndexatieLabelDialogModel;
					if (model != null)
					{
						ArtikelIndexatieLabel =
							DbContext
								.Indexatielabels
								.Single(indexatielabel => indexatielabel.ID == model.SelectedIndexatieLabel.ID);
					}
				};

			WindowService.Current.ShowDialog(dialogModel);
		}

		public ICommand ClearArtikelIndexatieLabelCommand { get; private set; }
		private void ClearArtikelIndexatieLabel()
		{
			ArtikelIndexatieLabel = null;
		}

		private bool CanClearArtikelIndexatieLabel()
		{
			return ArtikelIndexatieLabel != null;
		}

		protected override bool CanConfirm()
		{
			// Indexing needs at least one label. Either label alone is enough.
			return WerkcodeIndexatieLabel != null || ArtikelIndexatieLabel != null;
		}

		protected override void Confirm()
		{
			var confirmationResult = WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u de periodieke facturen van deze factuurafspraken wilt indexeren?");
			// Any result other than true stops here, before anything is indexed or added to the
			// context.
			if (confirmationResult != true)
			{
				return;
			}

			// One service instance, carrying both labels, is shared by every agreement in the
			// loop.
			var factuurIndexatieService = new FactuurIndexatieService(DbContext)
				{
					WerkcodeIndexatielabel = WerkcodeIndexatieLabel,
					ArtikelIndexatielabel = ArtikelIndexatieLabel
				};
			foreach (var factuurafspraak in Factuurafspraken)
			{
				LaadFactuurafspraakFacturen(factuurafspraak);

				factuurafspraak.AfrondingsMethode = AfrondingsMethode;
				// Invoices are filtered again on FactuurstatusID, because the
				// collection may already have been loaded elsewhere and can then hold invoices
				// that the load query would have left out. They are sorted by AfspraakStartdatum
				// so that First() below is the earliest periodic invoice.
				var facturenToebeIndexeren =
					factuurafspraak
						.Facturen
						.Where(factuur => factuur.IsAfspraakBasisfactuur == false && factuur.FactuurstatusID == (int)Factuurstatus.Concept && factuur.AfspraakStartdatum != null && factuur.AfspraakEinddatum != null)
						.OrderBy(factuur => factuur.AfspraakStartdatum)
						.ToArray();
				// An agreement with no qualifying invoices gets no label records, so no link is
				// ever made without a first periodic invoice.
				if (facturenToebeIndexeren.Length == 0)
				{
					continue;
				}

				foreach (var factuur in facturenToebeIndexeren)
				{
					// Each invoice is given the agreement's rounding method before indexing, so
					// that value is in place when Indexeer runs.
					factuur.AfrondingsMethode = factuurafspraak.AfrondingsMethode;
					factuurIndexatieService.Indexeer(factuur, false, decimal.Zero);
				}

				// The time is taken once per agreement, so the werkcode and artikel records for
				// that agreement share the same Datum.
				var huidigeDatum = DateTime.Now;
				if (WerkcodeIndexatieLabel != null)
				{
					// IsArtikel false marks this as the werkcode link. EerstePeriodiekeFactuur is
					// the invoice with the earliest AfspraakStartdatum, because of the sort above.
					// Personeelslid is null if no staff member's ID matches the current user's ID.
					var factuurafspraakIndexatielabel = new FactuurafspraakIndexatielabel
					{
						Afspraak = factuurafspraak,
						Indexatielabel = WerkcodeIndexatieLabel,
						IsArtikel = false,
						EerstePeriodiekeFactuur = facturenToebeIndexeren.First(),
						Personeelslid = DbContext.Personeel.FirstOrDefault(personeelslid => personeelslid.ID == ApplicationState.Current.Gebruiker.ID),
						Datum = huidigeDatum
					};
					DbContext.FactuurafspraakIndexatielabels.Add(factuurafspraakIndexatielabel);
				}

				// When both labels are set, each agreement gets two records that differ only in
				// Indexatielabel and IsArtikel.
				if (ArtikelIndexatieLabel != null)
				{
					var factuurafspraakIndexatielabel = new FactuurafspraakIndexatielabel
					{
						Afspraak = factuurafspraak,
						Indexatielabel = ArtikelIndexatieLabel,
						IsArtikel = true,
						EerstePeriodiekeFactuur = facturenToebeIndexeren.First(),
						Personeelslid = DbContext.Personeel.FirstOrDefault(personeelslid => personeelslid.ID == ApplicationState.Current.Gebruiker.ID),
						Datum = huidigeDatum
					};
					DbContext.FactuurafspraakIndexatielabels.Add(factuurafspraakIndexatielabel);
				}
			}

			// All indexing changes and new records for every agreement are saved in this single
			// call. If saving throws, the exception message is shown, and base.Confirm is still
			// reached afterwards.
			try
			{
				DbContext.Save();
			}
			catch (Exception ex)
			{
				WindowService.Current.ShowMessageDialog(ex.Message);
			}

			base.Confirm();
		}

		public override void Cleanup()
		{
			// Empties the list of loaded agreements before the base cleanup runs.
			Factuurafspraken.RemoveAll();
			base.Cleanup();
		}
	}
}
