/*
 * Holds a date, a Personeelslid, a Verlofcode and an hour count for one day; the constructor sets
 * all four, and the setters remain public.
 */
using System;

namespace BRANODEX.Domain
{
	public class PersoneelDagVerlof
	{
		public DateTime Datum { get; set; }
		public Personeelslid Personeelslid { get; set; }
		public string Verlofcode { get; set; }
		public double AantalUren { get; set; }

		public PersoneelDagVerlof(DateTime datum, Personeelslid personeelslid, string verlofcode, double aantalUren)
		{
			Datum = datum;
			Personeelslid = personeelslid;
			Verlofcode = verlofcode;
			AantalUren = aantalUren;
		}
	}
}
