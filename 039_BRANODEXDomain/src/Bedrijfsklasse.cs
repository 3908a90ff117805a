/*
 * Pairs an integer ID with a description and keeps a fixed static list of five entries. ToString
 * shows only the description.
 */
namespace BRANODEX.Domain
{
    public class Bedrijfsklasse
    {
        public int ID { get; set; }

        public string Omschrijving { get; set; }

        public Bedrijfsklasse(int id, string omschrijving)
        {
            ID = id;
            Omschrijving = omschrijving;
        }

        public override string ToString()
        {
            return string.Format("{0}", Omschrijving);
        }

        /// <summary>
        /// A shared, fixed list in which ID 0 comes last rather than in ID order.
        /// </summary>
        public static Bedrijfsklasse[] Bedrijfsklassen = 
        { 
            new Bedrijfsklasse(1, "Micro"),
            new Bedrijfsklasse(2, "Klein"),
            new Bedrijfsklasse(3, "Middelgroot"),
            new Bedrijfsklasse(4, "Groot"),
            new Bedrijfsklasse(0, "Niet van toepassing")
        };
    }
}
