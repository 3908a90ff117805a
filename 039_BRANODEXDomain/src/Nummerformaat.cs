/*
 * Formats number strings by a mask whose digit characters are slots and whose other characters are
 * literals. ConvertToDisplayText fills the slots with the input's digits, ConvertToValue strips
 * spaces, and Parse chains both; with no Mask each passes text through.
 */
using System;
using System.Linq;
using BRANODEX.EntityFramework;

namespace BRANODEX.Domain
{
	public class Nummerformaat
	{
		public string Mask { get; private set; }

		public string PrefixText
		{
			get
			{
				// Leading literals before the first slot: "NL" for the BtwNummer mask, "" for
				// "000000".
				if (String.IsNullOrEmpty(Mask))
					return null;

				string sPrefix = "";
				foreach (char c in Mask)
				{
					if (Char.IsDigit(c))
						break;

					sPrefix += c;
				}
				return sPrefix;
			}
		}

		public Nummerformaat(string mask)
		{
			Mask = mask;
		}

		public string ConvertToDisplayText(string text)
		{
			if (String.IsNullOrEmpty(Mask))
				return text;

			if (text == null)
				text = "";

			// Letters in the input are dropped and the mask literals are added instead; with the
			// BtwNummer mask, "123456789B01" becomes "NL1234 56 789 B 01".
			string digits = new string(text.Where(c => Char.IsDigit(c)).ToArray());

			string result = "";
			int i = 0;
			foreach (char c in Mask)
			{
				if (Char.IsDigit(c))
				{
					// Stops at the first unfilled slot, keeping the literals before it; surplus
					// digits are discarded.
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
			if (String.IsNullOrEmpty(Mask))
				return text;

			if (String.IsNullOrWhiteSpace(text))
				return null;

			// Spaties verwijderen
			text = new string(text.Where(c => c != ' ').ToArray());

			// An input holding only the prefix, such as "NL" produced from empty text, counts as
			// no value.
			if (!String.IsNullOrEmpty(PrefixText) && text == PrefixText)
				return null;

			return text;
		}

		public string Parse(string text)
		{
			return ConvertToValue(ConvertToDisplayText(text));
		}

		public string GetSeparators(int pos)
		{
			if (String.IsNullOrEmpty(Mask))
				return null;

			string sep = "";
			while (pos < Mask.Length && !Char.IsDigit(Mask[pos]))
			{
				sep += Mask[pos++];
			}
			return sep;
		}

		public static Nummerformaat CreateFormaat(Nummertype type)
		{
			return CreateFormaat(type, true);
		}

		public static Nummerformaat CreateFormaat(Nummertype type, bool isMaskEnabled)
		{
			if (!Entities.IsMaskEnabled)
				return new Nummerformaat(null);

			if (!isMaskEnabled)
				return new Nummerformaat(null);

			switch (type)
			{
				case Nummertype.Beconnummer:
					return new Nummerformaat("000000");
				case Nummertype.BSN:
					return new Nummerformaat("0000 00 000");
				case Nummertype.BtwNummer:
					return new Nummerformaat("NL0000 00 000 B 00");
				case Nummertype.RSIN:
					return new Nummerformaat("0000 00 000");
				case Nummertype.KvkNummer:
					return new Nummerformaat("00 000 000");
				case Nummertype.LhNummer:
					return new Nummerformaat("0000 00 000 L 00");
				case Nummertype.Vestigingsnummer:
					return new Nummerformaat("000 000 000 000");
                case Nummertype.AansluitnummerUwv:
			        return new Nummerformaat("00000 00000 00000");
                // An unlisted type gives null, unlike the disabled cases above, which return a
                // mask-less instance that passes text through.
                default:
					return null;
			}
		}
	}
}
