/*
 * Picks a phone mask from the start of a number and formats the number by it. Each Telefoonformaat
 * pairs a mask, whose parenthesised slots give the prefix length, with the prefixes it accepts.
 * FindMatchingFormaat tries the static list in order and returns the first whose IsMatch holds;
 * ConvertToDisplayText then lays the digits into that mask, and ConvertToValue keeps only digits.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX.EntityFramework;

namespace BRANODEX.Domain
{
	public class Telefoonformaat
	{
		#region Telefoonformaten

		/// <summary>
		/// Order matters: prefixes are compared at lengths 2, 3 and 4 in turn, and the first match
		/// wins.
		/// </summary>
		private static List<Telefoonformaat> Telefoonformaten = new List<Telefoonformaat>
			{
				new Telefoonformaat("(00) 00 00 00 00", new string[] { "06" }),
				new Telefoonformaat("(000) 000 00 00", new string[]
					{
						"010", "013", "014", "015", "020", "023", "024", "026", "030", "033", "035", "036", "038", "040", "043", "045",
						"046", "050", "053", "055", "058", "070", "071", "072", "073", "074", "075", "076", "077", "078", "079", "088"
					}),
				new Telefoonformaat("(0000) 00 00 00", new string[]
					{
						"0111", "0113", "0114", "0115", "0117", "0118", "0161", "0162", "0164", "0165", "0166", "0167", "0168", "0172",
						"0174", "0180", "0181", "0182", "0183", "0184", "0186", "0187", "0222", "0223", "0224", "0226", "0227", "0228",
						"0229", "0251", "0252", "0255", "0294", "0297", "0299", "0313", "0314", "0315", "0316", "0317", "0318", "0320",
						"0321", "0341", "0342", "0343", "0344", "0345", "0346", "0347", "0348", "0411", "0412", "0413", "0416", "0418",
						"0475", "0478", "0481", "0485", "0486", "0487", "0488", "0492", "0493", "0495", "0497", "0499", "0511", "0512",
						"0513", "0514", "0515", "0516", "0517", "0518", "0519", "0521", "0522", "0523", "0524", "0525", "0527", "0528",
						"0529", "0541", "0543", "0544", "0545", "0546", "0547", "0548", "0561", "0562", "0566", "0570", "0571", "0572",
						"0573", "0575", "0577", "0578", "0591", "0592", "0593", "0594", "0595", "0596", "0597", "0598", "0599", "0800",
						"0900", "0906", "0909"
					})
			};
		#endregion

		public string Mask { get; private set; }
		/// <summary>
		/// The slot characters between "(" and ")": "000" for "(000) 000 00 00", so the prefix
		/// length is 3. The mask must contain ")".
		/// </summary>
		public string Netnummer { get { return Mask.Substring(1, Mask.IndexOf(')') - 1); } }
		public string[] Netnummers { get; private set; }

		public Telefoonformaat(string mask, string[] netnummers)
		{
			Mask = mask;
			Netnummers = netnummers;
		}

		public string ConvertToDisplayText(string text)
		{
			if (!IsMatch(text))
				return null;

			// With "020 1234567" and the three-digit mask this yields "(020) 123 45 67". Short
			// input ends after the literals that follow its last digit, and surplus digits are
			// dropped.
			string digits = new string(text.Where(c => Char.IsDigit(c)).ToArray());

			string result = "";
			int i = 0;
			foreach (char c in Mask)
			{
				if (Char.IsDigit(c))
				{
					if (i >= digits.Length)
						break;

					result += digits[i++];
				}
				else
					result += c;
			}
			return result;
		}

		public string ConvertToValue(string text)
		{
			if (String.IsNullOrWhiteSpace(text))
				return null;

			// Every non-digit, including mask literals, is removed.
			return new string(text.Where(c => Char.IsDigit(c)).ToArray());
		}

		public string Parse(string text)
		{
			// Null for a non-matching number, because ConvertToDisplayText returns null first;
			// otherwise the digits, cut to the mask's slot count.
			return ConvertToValue(ConvertToDisplayText(text));
		}

		public bool IsMatch(string text)
		{
			if (String.IsNullOrEmpty(text))
				return false;

			string digits = new string(text.Where(c => Char.IsDigit(c)).ToArray());
			// Input with too few digits to hold the prefix cannot match.
			if (digits.Length < Netnummer.Length)
				return false;

			string netnummer = digits.Substring(0, Netnummer.Length);
			return Netnummers.Contains(netnummer);
		}

		public string GetSeparators(int pos)
		{
			string sep = "";
			// pos must not be negative. For example, pos 4 in "(000) 000 00 00" returns ") ", and
			// a pos past the end returns "".
			while (pos < Mask.Length && !Char.IsDigit(Mask[pos]))
			{
				sep += Mask[pos++];
			}
			return sep;
		}

		public static Telefoonformaat FindMatchingFormaat(string text)
		{
			if (!Entities.IsMaskEnabled)
				return null;

			if (String.IsNullOrEmpty(text))
				return null;

			foreach (Telefoonformaat formaat in Telefoonformaten)
			{
				if (formaat.IsMatch(text))
					return formaat;
			}
			return null;
		}
	}
}
