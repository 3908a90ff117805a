/*
 * A work code with a description; ToString shows "Code - Omschrijving", and equality compares Code
 * alone, case-sensitively, with null never equal.
 */
namespace BRANODEX.Domain
{
    public class Werkcode : System.IEquatable<Werkcode>
    {
        public string Code { get; set; }

        public string Omschrijving { get; set; }


        public override string ToString()
        {
            return string.Format("{0} - {1}", Code, Omschrijving);
        }

        public bool Equals(Werkcode other)
        {
            if (other == null) return false;
            return Code == other.Code;
        }
    }
}
