/*
 * Edits an optional start and end date for an invoice period. Confirming requires both dates to be
 * set, with the end not before the start.
 */
using System;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
	public class AfspraakfactuurperiodeEditViewModel : DialogViewModel
	{
		private DateTime? startdatum;

		private DateTime? einddatum;

		public DateTime? Startdatum
		{
			get { return startdatum; }
			set
			{
				startdatum = value;
				RaisePropertyChanged("Startdatum");
			}
		}

		public DateTime? Einddatum
		{
			get { return einddatum; }
			set
			{
				einddatum = value;
				RaisePropertyChanged("Einddatum");
			}
		}

		public AfspraakfactuurperiodeEditViewModel(DateTime? startdatum, DateTime? einddatum)
		{
			WindowTitle = "Factuurperiode";
			IsReadOnly = true;
			InitialWidth = 450;
			InitialHeight = 250;

			Startdatum = startdatum;
			Einddatum = einddatum;
		}

		protected override bool CanConfirm()
		{
			// A period that starts and ends on the same day passes. An end of 1 March with a start
			// of 2 March does not.
			return Einddatum.HasValue && Startdatum.HasValue && Einddatum.Value >= Startdatum.Value;
		}
	}
}
