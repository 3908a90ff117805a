using System.Linq;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Invoice detail levels offered for selection.
    /// </summary>
    public class Factuurniveau
    {
        /// <summary>
        /// Only levels 3 and 4 count as specification levels.
        /// </summary>
        public static Factuurniveau[] Specificatieniveaus
        {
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

        /// <summary>
        /// With grouping per work code group (level 2) every group already is one work code group,
        /// so the level "Per werkcodegroep" is left out.
        /// </summary>
        public static Factuurniveau[] GetFactuurniveaus(int factuurgroepniveauID)
        {
            return factuurgroepniveauID == 2 ? Factuurniveaus.Where(f => f.ID != 6).ToArray() : Factuurniveaus;
        }

        public int ID { get; set; }
        public string Omschrijving { get; set; }

        public Factuurniveau(int id, string omschrijving)
        {
            ID = id;
            Omschrijving = omschrijving;
        }

        public override string ToString()
        {
            return string.Format("{0} - {1}", ID, Omschrijving);
        }
    }
}
