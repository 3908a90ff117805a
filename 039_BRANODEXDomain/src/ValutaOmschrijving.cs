/*
 * Displays a currency by Code. ToString appends " - Onbekende valuta" when IsOnbekend is set,
 * ignoring Naam; otherwise it appends " - " and Naam when Naam is not blank, or gives Code alone.
 */
using System;
using System.Text;

namespace BRANODEX.Domain
{
	public class ValutaOmschrijving
	{
		public string Code { get; set; }
		public string Symbool { get; set; }
		public bool IsOnbekend { get; set; }
		public string Naam { get; set; }

		public override string ToString()
		{
			StringBuilder sb = new StringBuilder(Code);
			if (IsOnbekend)
				sb.Append(" - Onbekende valuta");
			else if (!String.IsNullOrWhiteSpace(Naam))
			{
				sb.Append(" - ");
				sb.Append(Naam);
			}
			return sb.ToString();
		}
	}
}
