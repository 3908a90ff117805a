/*
 * A plain holder of public string fields, each starting as an empty string rather than null unless
 * a caller assigns null.
 */
using BRANODEX.EntityFramework;
using System.Xml.Schema;

namespace BRANODEX.Domain
{
	public class Licentiehouder
	{
		public string LicentieNummer = "";
		public string Bedrijf = "";
		public string Adres = "";
		public string PostCode = "";
		public string Plaats = "";
		public string HuisNummer = "";
		public string HuisnummerToevoeging = "";
		public string Telefoon = "";
		public string Fax = "";
		public string EMail = "";
	}
}
