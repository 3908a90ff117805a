/*
 * Feeds the afspraken report with one flattened row per Factuurafspraak, sorted by entity, relatie
 * and start date. When the report asks for the "Afspraakregistraties" subreport, it looks up the
 * afspraak by the passed ID. It then returns its day registrations, either one per row or summed
 * per item. The hoofdgroep chooses what the summed rows are grouped by beside the item.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using Microsoft.Reporting.WinForms;
using PM_Facturatie.BusinessLogic;

namespace PM_Facturatie.ViewModels
{
	public class ReportAfsprakenViewModel : ReportRegistratiesViewModelBase
	{
		/// <summary>
		/// Copies a Factuurafspraak into plain report fields; optional references that are null
		/// become null strings instead of being dereferenced.
		/// </summary>
		public class AfspraakView
		{
			public int ID { get; private set; }
			public string Naam { get; private set; }
			public string Omschrijving { get; private set; }
			public string Relatie { get; private set; }
			public string FactuurNaarRelatie { get; private set; }
			public string Entiteit { get; private set; }
			public string Afspraakperiode { get; private set; }
			public string Jaarcode { get; private set; }
			public string Contactpersoon { get; private set; }
			public string Personeelslid { get; private set; }
			public bool IsAfgesloten { get; private set; }

			public string Facturatieperiode { get; private set; }
			public int AantalFacturen { get; private set; }
			public int AantalVerzondenFacturen { get; private set; }
			public decimal AfgesprokenBedrag { get; private set; }
			public decimal BedragFacturen { get; private set; }
			public decimal BedragGefactureerd { get; private set; }
			public decimal BedragGeregistreerd { get; private set; }
			public decimal MaxAantalUren { get; private set; }
			public decimal AantalUrenGeregistreerd { get; private set; }

			public AfspraakView(Factuurafspraak afspraak)
			{
				ID = afspraak.ID;
				Naam = afspraak.Naam;
				Omschrijving = afspraak.Omschrijving;
				// Shown as the Zoekcode followed by the relatie's own string form, joined by " -
				// ".
				Relatie = string.Format("{0} - {1}", afspraak.Relatie.Zoekcode, afspraak.Relatie);
				FactuurNaarRelatie = afspraak.FactuurNaarRelatie != null ? string.Format("{0} - {1}", afspraak.FactuurNaarRelatie.Zoekcode, afspraak.FactuurNaarRelatie) : null;
				Entiteit = afspraak.Entiteit.ToString();
				Afspraakperiode = afspraak.Afspraakperiode != null ? afspraak.Afspraakperiode.ToString() : null;
				Jaarcode = afspraak.Jaarcode.HasValue ? afspraak.Jaarcode.Value.ToString() : null;
				Contactpersoon = afspraak.Contactpersoon != null ? afspraak.Contactpersoon.ToString() : null;
				Personeelslid = afspraak.Personeelslid != null ? afspraak.Personeelslid.ToString() : null;
				IsAfgesloten = afspraak.IsAfgesloten;

				Facturatieperiode = afspraak.Facturatieperiode != null ? afspraak.Facturatieperiode.ToString() : null;
				AantalFacturen = afspraak.AantalFacturen;
				AantalVerzondenFacturen = afspraak.AantalVerzondenFacturen;
				AfgesprokenBedrag = afspraak.AfgesprokenBedrag;
				BedragFacturen = afspraak.BedragFacturen;
				BedragGefactureerd = afspraak.BedragGefactureerd;
				BedragGeregistreerd = afspraak.BedragGeregistreerd;
				MaxAantalUren = afspraak.MaxAantalUren;
				AantalUrenGeregistreerd = afspraak.AantalUrenGeregistreerd;
			}
		}

		/// <summary>
		/// Holds one subreport line, either a single registration or a total for a group of
		/// registrations.
		/// </summary>
		public class ReportView
		{
			public string Datum { get; private set; }
			public string Boekjaar { get; private set; }
			public string Groep { get; private set; }
			public string Item { get; private set; }
			public string Personeelslid { get; private set; }
			public string Toelichting { get; private set; }
			public decimal Aantal { get; private set; }
			public decimal Eenheidsprijs { get; private set; }
			public decimal Bedrag { get; private set; }

			public ReportView(DateTime? datum, int? boekjaar, string groep, string item, Personeelslid personeelslid, string toelichting, decimal aantal, decimal eenheidsprijs, decimal bedrag)
			{
				Datum = VariableManager.FormatDatumKortMetDag(datum);
				Boekjaar = boekjaar.HasValue ? boekjaar.ToString() : null;
				Groep = groep;
				Item = item;
				Personeelslid = personeelslid != null ? personeelslid.DisplayText : null;
				Toelichting = toelichting;
				Aantal = aantal;
				Eenheidsprijs = eenheidsprijs;
				Bedrag = bedrag;
			}

			/// <summary>
			/// Builds a total line without date, person or remark, and derives the unit price as
			/// bedrag / aantal. For example aantal 4 and bedrag 100 give 25. An aantal of 0 gives a
			/// unit price of 0 instead of dividing by zero.
			/// </summary>
			public ReportView(int? boekjaar, string groep, string item, decimal aantal, decimal bedrag)
				: this(null, boekjaar, groep, item, null, null, aantal, aantal != 0m ? bedrag / aantal : 0m, bedrag)
			{
			}
		}

		private List<Factuurafspraak> afspraken;

		public ReportAfsprakenViewModel(string reportTitle, List<Factuurafspraak> afspraken)
			: base("PM_Facturatie.Reports.Overzichten.Afspraken.rdlc", reportTitle)
		{
			this.afspraken = afspraken;
		}

		/// <summary>
		/// Wraps a single afspraak in a one-item list so that both constructors share the same
		/// report path.
		/// </summary>
		public ReportAfsprakenViewModel(string reportTitle, Factuurafspraak afspraak)
			: this(reportTitle, new List<Factuurafspraak>() { afspraak })
		{
		}

		/// <summary>
		/// The hoofdgroep and subgroep are not used for the main rows. The returned sequence is
		/// lazy, so the sorting runs when the report enumerates it.
		/// </summary>
		protected override object CreateDataSource(string hoofdgroep, Subgroepering subgroep)
		{
			return afspraken
				.OrderBy(a => a.Entiteit.Naam).ThenBy(a => a.Relatie.Zoekcode).ThenByDescending(a => a.Startdatum)
				.Select(a => new AfspraakView(a));
		}

		public override object CreateSubreportDataSource(SubreportProcessingEventArgs e, string hoofdgroep, Subgroepering subgroep)
		{
			if (e.ReportPath == "Afspraakregistraties")
			{
				// Only the first value of the ParamAfspraakID parameter is read; 0 means no
				// afspraak and yields no rows.
				var afspraakID = Convert.ToInt32(e.Parameters["ParamAfspraakID"].Values[0]);
				if (afspraakID == 0)
					return null;

				// SingleOrDefault throws when two afspraken share the same ID, and returns null
				// when none matches.
				var afspraak = afspraken.SingleOrDefault(a => a.ID == afspraakID);
				if (afspraak == null)
					return null;

				switch (subgroep)
				{
					case Subgroepering.Registratie:
						// One row per registration, ordered by date, then werkcode ID, then
						// artikel code, with nulls standing in when werkcode or artikel is absent.
						return afspraak.Dagregistraties
							.OrderBy(d => d.Datum).ThenBy(d => d.Werkcode != null ? d.Werkcode.ID : null).ThenBy(d => d.Artikel != null ? d.Artikel.Code : null)
							.Select(d => new ReportView(d.Datum, d.Jaarcode, d.Werkcodegroep, d.Item, d.Personeelslid, d.Toelichting, d.Aantal, d.Eenheidsprijs, d.Bedrag));
					case Subgroepering.Werkcode:
						// Registrations are summed per item together with the second key the
						// hoofdgroep asks for: the werkcode group for "Groep", the Jaarcode for
						// "Boekjaar", or nothing else otherwise.
						if (hoofdgroep == "Groep")
						{
							return afspraak.Dagregistraties.GroupBy(d => new { d.Item, Groep = d.Werkcodegroep })
								.Select(g => new ReportView(null, g.Key.Groep, g.Key.Item, g.Sum(d => d.Aantal), g.Sum(d => d.Bedrag)));
						}
						else if (hoofdgroep == "Boekjaar")
						{
							return afspraak.Dagregistraties.GroupBy(d => new { d.Item, d.Jaarcode })
								.Select(g => new ReportView(g.Key.Jaarcode, null, g.Key.Item, g.Sum(d => d.Aantal), g.Sum(d => d.Bedrag)));
						}
						else
						{
							return afspraak.Dagregistraties.GroupBy(d => new { d.Item })
								.Select(g => new ReportView(null, null, g.Key.Item, g.Sum(d => d.Aantal), g.Sum(d => d.Bedrag)));
						}
				}
			}
			// Other subreport paths, and subgroep values without a case, produce no data source.
			return null;
		}
	}
}
