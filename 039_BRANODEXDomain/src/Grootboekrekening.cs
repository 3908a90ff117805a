/*
 * Holds a Nummer, an Omschrijving and three subcodes, and joins the first two into one display
 * string.
 */
using System.ComponentModel.DataAnnotations;
using System.Linq.Expressions;
using System.Text;

namespace BRANODEX.Domain
{
    public class Grootboekrekening
    {
        public string Nummer { get; set; }
        public string Omschrijving { get; set; }
        public string Subcode1 { get; set; }
        public string Subcode2 { get; set; }
        public string Subcode3 { get; set; }

        public override string ToString()
        {
            // A blank Nummer yields an empty string even when Omschrijving is set.
            if (string.IsNullOrWhiteSpace(Nummer))
            {
                return string.Empty;
            }

            var result = new StringBuilder(Nummer);
            // Example: Nummer "8000" with Omschrijving "Sales" gives "8000 - Sales"; a blank
            // Omschrijving leaves just "8000".
            if (!string.IsNullOrWhiteSpace(Omschrijving))
            {
                result.Append(" - ");
                result.Append(Omschrijving);
            }

            return result.ToString();
        }
    }
}
