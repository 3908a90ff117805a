/*
 * A year grid. The constructor fills Jaren with aantalJaren consecutive years from startjaar, and
 * Eindjaar is their maximum, so start S and 5 give S to S+4.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX.EntityFramework;

namespace BRANODEX.Domain
{
	public class Werkzaamhedenoverzicht
	{
		public int Startjaar { get; private set; }
		/// <summary>
		/// Throws when Jaren is empty, as Max does on an empty list.
		/// </summary>
		public int Eindjaar { get { return Jaren.Max(); } }
		public List<int> Jaren { get; set; }
		public List<Werkzaamheid> Werkzaamheden { get; set; }

		public Werkzaamhedenoverzicht(int startjaar, int aantalJaren)
		{
			Startjaar = startjaar;
			Jaren = Enumerable.Range(Startjaar, aantalJaren).ToList();
			Werkzaamheden = new List<Werkzaamheid>();
		}
	}

	public class Werkzaamheid
	{
		public string Werkcode { get; set; }
		public string Omschrijving { get; set; }
		/// <summary>
		/// Five fixed flags, however many years Jaren holds.
		/// </summary>
		public bool Jaar1 { get; set; }
		public bool Jaar2 { get; set; }
		public bool Jaar3 { get; set; }
		public bool Jaar4 { get; set; }
		public bool Jaar5 { get; set; }
	}
}
