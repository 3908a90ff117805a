/*
 * A plain holder pairing a year with an amount, with no logic.
 */
namespace BRANODEX.Domain
{
	public class Jaarfacturatie
	{
		public int Jaar { get; set; }
		public decimal Bedrag { get; set; }
	}
}
