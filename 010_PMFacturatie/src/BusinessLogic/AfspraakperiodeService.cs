/*
 * Splits a date range into back-to-back billing periods whose length comes from the unit and unit
 * count fixed at construction. The first CalculatePeriodes overload steps each period start
 * forward with Increment and clips each period end with RoundFactuurEinddatum. It also moves an
 * invoice date forward by the same step. The second overload yields plain periods and does not
 * clip them.
 */
using System;
using System.Collections.Generic;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
	/// <summary>
	/// Service om van afspraakperiode (door gebruiker ingevoerde) naar facturatieperiodes (db entity Factuurperiode) te vertalen.
	/// </summary>
	public class AfspraakperiodeService
	{
		private readonly int _periodeAantalEenheden;
		private readonly PeriodeEenheid _periodeEenheid;
		private readonly bool _isPeriodeJaarafronding;
		
		public AfspraakperiodeService(int periodeAantalEenheden, PeriodeEenheid periodeEenheid, bool isPeriodeJaarafronding)
		{
			this._periodeAantalEenheden = periodeAantalEenheden;
			this._periodeEenheid = periodeEenheid;
			this._isPeriodeJaarafronding = isPeriodeJaarafronding;
		}
		
		/// <summary>
		/// Bereken facturatieperiodes.
		/// </summary>
		public IEnumerable<Factuurperiode> CalculatePeriodes(DateTime startdatum, DateTime einddatum, DateTime startFactuurdatum, bool isFacturatiePinning)
		{
			// Yields nothing when the start is after the end; equal dates give a single
			// one-day period, because the end date is inclusive.
			if (startdatum > einddatum)
			{
				yield break;
			}
			
			var periodeStartdatum = startdatum;
			var factuurdatum = startFactuurdatum;
			while (periodeStartdatum <= einddatum)
			{
				// A period ends the day before the next step would start; for example, monthly
				// from 15 March gives 15 April minus one day, which is 14 April.
				var calculatedPeriodeEinddatum = Increment(periodeStartdatum).AddDays(-1);
				
				var factuurEinddatum = RoundFactuurEinddatum(periodeStartdatum, calculatedPeriodeEinddatum, einddatum);

				var feDatum = factuurdatum;
				if (isFacturatiePinning)
				{
					// Pinning moves the invoice date to the last day of its month, so 10 February
					// 2023 becomes 28 February 2023; the unpinned factuurdatum still drives the
					// next step.
					feDatum = new DateTime(factuurdatum.Year, factuurdatum.Month, DateTime.DaysInMonth(factuurdatum.Year, factuurdatum.Month));
				}

				var factuurperiode = new Factuurperiode(periodeStartdatum, factuurEinddatum, calculatedPeriodeEinddatum, feDatum);
				yield return factuurperiode;
				
				// The next period starts after the clipped end, so a year-end cut makes the
				// following period start on 1 January.
				periodeStartdatum = factuurEinddatum.AddDays(1);
				factuurdatum = Increment(factuurdatum);
			}
		}
			
		/// <summary>
		/// Alleen bereken periodes
		/// </summary>
		public IEnumerable<Periode> CalculatePeriodes(DateTime startdatum, DateTime einddatum)
		{
			if (startdatum > einddatum)
			{
				yield break;
			}
			
			var periodeStartdatum = startdatum;
			// Because the test is strict, a range whose start equals its end yields nothing here,
			// unlike the other overload, and the last period is never clipped to einddatum.
			while (periodeStartdatum < einddatum)
			{
				var calculatedPeriodeEinddatum = Increment(periodeStartdatum).AddDays(-1);
				
				var periode = new Periode(periodeStartdatum, calculatedPeriodeEinddatum);
				yield return periode;
					
				periodeStartdatum = calculatedPeriodeEinddatum.AddDays(1);
			}
		}

		public DateTime RoundFactuurEinddatum(DateTime factuurStartdatum, DateTime calculatedEinddatum, DateTime einddatum)
		{
			var periodeEinddatum = calculatedEinddatum <= einddatum ? calculatedEinddatum : einddatum;
			
			// This applies only to single-year periods with year rounding: a period that crosses
			// New Year is cut to 31 December, so a start of 1 April 2023 ends on 31 December 2023.
			if (_periodeEenheid == PeriodeEenheid.Jaren && _periodeAantalEenheden == 1 && _isPeriodeJaarafronding)
			{
				if (periodeEinddatum.Year > factuurStartdatum.Year)
				{
					periodeEinddatum = new DateTime(factuurStartdatum.Year, 12, 31);
				}
			}

			return periodeEinddatum;
		}
		
		public DateTime Increment(DateTime datum)
		{
			switch (_periodeEenheid)
			{
				case PeriodeEenheid.Weken:
					return datum.AddDays(7 * _periodeAantalEenheden);
				case PeriodeEenheid.Maanden:
					return datum.AddMonths(1 * _periodeAantalEenheden);
				case PeriodeEenheid.Kwartalen:
					return datum.AddMonths(3 * _periodeAantalEenheden);
				case PeriodeEenheid.Jaren:
					return datum.AddYears(1 * _periodeAantalEenheden);
				default:
					// An unknown unit makes each range a single period, because the next computed
					// start lands past any einddatum.
					return DateTime.MaxValue;
			}
		}
	}
}
