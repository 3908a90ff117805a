/*
 * Holds two dialog view models for continuing invoice agreements.
 * FactuurafspraakBatchCopyViewModel takes the agreements to continue and collects a new agreement
 * name, an explanation, a start and end date, a book year and optional indexation labels for hours
 * and for articles. A handler on its own PropertyChanged clears a label when its indexation flag
 * is switched off. CanConfirm gates on the required fields, and Confirm only finishes after
 * SaveModel succeeds. FactuurafsprakenUitsluitenDialogModel shows four groups of agreements that
 * cannot be continued and can always be confirmed.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Windows;
using BRANODEX;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.ViewModels
{
	internal class FactuurafspraakBatchCopyViewModel : DialogViewModel
	{
		private string _afspraakNaam;
		private string _toelichting;
		private bool _pinFactuurDatum;
		private DateTime? _startDatum;
		private DateTime? _eindDatum;
		private int _selectedBoekjaar;
		private bool _doIndexatieUren;
		private Indexatielabel _selectedIndexatieLabelUren;
		private bool _doIndexatieArtikelen;
		private Indexatielabel _selectedIndexatieLabelArtikelen;
		private FactuurafspraakViewModel _factuurafspraakViewModel;

		public ObservableCollection<int> BoekJaren { get; } = new ObservableCollection<int>();
		public ObservableCollection<Indexatielabel> Indexatielabels { get; } = new ObservableCollection<Indexatielabel>();
		public ObservableCollection<Factuurafspraak> SelectedFactuurAfspraken { get; } = new ObservableCollection<Factuurafspraak>();

		/// <summary>
		/// The given list must not be null but may be empty; its items are copied into
		/// SelectedFactuurAfspraken.
		/// </summary>
		public FactuurafspraakBatchCopyViewModel(List<Factuurafspraak> factuurAfspraken)
		{
			if (factuurAfspraken == null) throw new ArgumentNullException(nameof(factuurAfspraken));

			// Listening to its own notifications lets the class react to the indexation flags
			// being switched off without extra setter logic.
			PropertyChanged += FactuurafspraakBatchCopyViewModel_PropertyChanged;

			InitialWidth = 800;
			InitialHeight = 540;

			WindowTitle = "Batch - Afspraken continueren";

			SelectedFactuurAfspraken.AddRange(factuurAfspraken);
		}

		protected override void LoadData()
		{
			// The nested agreement view model gets this dialog and its DbContext, so both work
			// against the same context.
			FactuurafspraakViewModel = new FactuurafspraakViewModel(this, this.DbContext);

			// Offers five book years starting one year back: for a current year Y this is Y-1
			// through Y+3, so the default of Y+1 is always in the list.
			BoekJaren.AddRange(Enumerable.Range(DateTime.Today.Year - 1, 5));
			SelectedBoekjaar = DateTime.Today.Year + 1;

			// Every indexation label in the database is offered for both the hours and the
			// articles selection.
			Indexatielabels.AddRange(DbContext.Indexatielabels.ToList());

			base.LoadData();
		}

		public string AfspraakNaam { get => _afspraakNaam; set => SetProperty(ref _afspraakNaam, value); }
		public string Toelichting { get => _toelichting; set => SetProperty(ref _toelichting, value); }
		public bool PinFactuurDatum { get => _pinFactuurDatum; set => SetProperty(ref _pinFactuurDatum, value); }
		public DateTime? StartDatum { get => _startDatum; set => SetProperty(ref _startDatum, value); }
		public DateTime? EindDatum { get => _eindDatum; set => SetProperty(ref _eindDatum, value); }
		public int SelectedBoekjaar { get => _selectedBoekjaar; set => SetProperty(ref _selectedBoekjaar, value); }
		public bool DoIndexatieUren { get => _doIndexatieUren; set => SetProperty(ref _doIndexatieUren, value); }
		public Indexatielabel SelectedIndexatieLabelUren { get => _selectedIndexatieLabelUren; set => SetProperty(ref _selectedIndexatieLabelUren, value); }
		public bool DoIndexatieArtikelen { get => _doIndexatieArtikelen; set => SetProperty(ref _doIndexatieArtikelen, value); }
		public Indexatielabel SelectedIndexatieLabelArtikelen { get => _selectedIndexatieLabelArtikelen; set => SetProperty(ref _selectedIndexatieLabelArtikelen, value); }
		public FactuurafspraakViewModel FactuurafspraakViewModel { get => _factuurafspraakViewModel; set => SetProperty(ref _factuurafspraakViewModel, value); }

		/// <summary>
		/// Confirmation needs a non-empty name, both dates, and a label for each indexation that is
		/// switched on. Example: DoIndexatieUren true with no hours label blocks confirming even
		/// when all other fields are filled.
		/// </summary>
		protected override bool CanConfirm()
		{
			if (string.IsNullOrEmpty(AfspraakNaam)) return false;
			if (!StartDatum.HasValue) return false;
			if (!EindDatum.HasValue) return false;
			if (DoIndexatieUren && SelectedIndexatieLabelUren == null) return false;
			if (DoIndexatieArtikelen && SelectedIndexatieLabelArtikelen == null) return false;
			return true;
		}
		protected override void Confirm()
		{
			// When SaveModel returns false, base.Confirm is not reached, so the user can correct
			// the input and try again.
			if (!SaveModel()) return;
			base.Confirm();
		}

		/// <summary>
		/// Switching an indexation flag off clears its label, so a label chosen earlier does not
		/// stay behind once that indexation is disabled. Switching a flag on leaves the label
		/// untouched.
		/// </summary>
		private void FactuurafspraakBatchCopyViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
		{
			switch (eventArgs.PropertyName)
			{
				case nameof(DoIndexatieUren):
					if (!DoIndexatieUren) SelectedIndexatieLabelUren = null;
					break;
				case nameof(DoIndexatieArtikelen):
					if (!DoIndexatieArtikelen) SelectedIndexatieLabelArtikelen = null;
					break;
			}
		}
	}
	/// <summary>
	/// Read-only overview of agreements that are excluded from continuation, grouped by reason: no
	/// end date, no periodic invoices, already closed, or a deviating end date.
	/// </summary>
	internal class FactuurafsprakenUitsluitenDialogModel : DialogViewModel
	{
		public ObservableCollection<Factuurafspraak> FactuurafsprakenZonderEinddatum { get; } = new ObservableCollection<Factuurafspraak>();
		public ObservableCollection<Factuurafspraak> AfgeslotenFactuurafspraken { get; } = new ObservableCollection<Factuurafspraak>();
		public ObservableCollection<Factuurafspraak> FactuurafsprakenZonderPeriodiekeFacturen { get; } = new ObservableCollection<Factuurafspraak>();
		public ObservableCollection<Factuurafspraak> FactuurafsprakenAfwijkendeEinddatum { get; } = new ObservableCollection<Factuurafspraak>();

		/// <summary>
		/// Each of the four sequences is required and throws ArgumentNullException when null. Empty
		/// sequences are accepted and simply give an empty list.
		/// </summary>
		public FactuurafsprakenUitsluitenDialogModel(IEnumerable<Factuurafspraak> factuurafsprakenZonderEinddatum, IEnumerable<Factuurafspraak> factuurafsprakenZonderPeriodiekeFacturen, IEnumerable<Factuurafspraak> afgeslotenFactuurafspraken, IEnumerable<Factuurafspraak> factuurafsprakenAfwijkendeEinddatum)
		{
			if (factuurafsprakenZonderEinddatum == null) throw new ArgumentNullException(nameof(factuurafsprakenZonderEinddatum));
			if (factuurafsprakenZonderPeriodiekeFacturen == null) throw new ArgumentNullException(nameof(factuurafsprakenZonderPeriodiekeFacturen));
			if (afgeslotenFactuurafspraken == null) throw new ArgumentNullException(nameof(afgeslotenFactuurafspraken));
			if (factuurafsprakenAfwijkendeEinddatum == null) throw new ArgumentNullException(nameof(factuurafsprakenAfwijkendeEinddatum));


			FactuurafsprakenZonderEinddatum.AddRange(factuurafsprakenZonderEinddatum);
			FactuurafsprakenZonderPeriodiekeFacturen.AddRange(factuurafsprakenZonderPeriodiekeFacturen);
			AfgeslotenFactuurafspraken.AddRange(afgeslotenFactuurafspraken);
			FactuurafsprakenAfwijkendeEinddatum.AddRange(factuurafsprakenAfwijkendeEinddatum);

			WindowTitle = "Factuurafspraken die niet gecontinueerd kunnen worden";
		}

		/// <summary>
		/// Nothing needs to be entered in this dialog, so confirming is always allowed.
		/// </summary>
		protected override bool CanConfirm()
		{
			return true;
		}
	}
}
