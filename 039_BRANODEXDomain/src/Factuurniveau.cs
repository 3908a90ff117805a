/*
 * A fixed static list of Factuurniveau entries, each an ID and a description; Specificatieniveaus
 * picks a subset from it.
 */
using System.Linq;

namespace BRANODEX.Domain
{
	public class Factuurniveau
	{
		public static Factuurniveau[] Specificatieniveaus
		{
			// Filters by ID, giving entries 3 and 4 as a new array on each call.
			get { return Factuurniveaus.Where(f => f.ID == 3 || f.ID == 4).ToArray(); }
		}

		public static Factuurniveau[] Factuurniveaus =
			new Factuurniveau[]
					{
						new Factuurniveau(1, "Eén bedrag"),
						new Factuurniveau(2, "Per persoon"),
						new Factuurniveau(3, "Per registratie"),
						new Factuurniveau(4, "Per werkcode"),
						new Factuurniveau(5, "Per functie"),
						new Factuurniveau(6, "Per werkcodegroep")
					};

		public int ID { get; set; }
		public string Omschrijving { get; set; }

		public Factuurniveau(int id, string omschrijving)
		{
			ID = id;
			Omschrijving = omschrijving;
		}

		public override string ToString()
		{
			// Gives for example "3 - Per registratie".
			return string.Format("{0} - {1}", ID, Omschrijving);
		}		
	}
}
