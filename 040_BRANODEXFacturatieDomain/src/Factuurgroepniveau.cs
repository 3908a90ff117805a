using System.Linq;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Invoice grouping levels offered for selection.
    /// </summary>
    public class Factuurgroepniveau
    {
        public int ID { get; set; }

        public string Omschrijving { get; set; }

        public Factuurgroepniveau(int id, string omschrijving)
        {
            ID = id;
            Omschrijving = omschrijving;
        }

        public override string ToString()
        {
            return string.Format("{0} - {1}", ID, Omschrijving);
        }

        public static Factuurgroepniveau[] Factuurgroepniveaus =
        {
            new Factuurgroepniveau(0, "Geen groepen"),
            new Factuurgroepniveau(1, "Per boekjaar"),
            new Factuurgroepniveau(2, "Per werkcodegroep")
        };

        /// <summary>
        /// Subscription invoices group their lines per bundle where other invoices group per work
        /// code group (FactuurService groups both on level 2).
        /// </summary>
        public static Factuurgroepniveau[] GetFactuurgroepniveaus(Factuurtype factuurtype)
        {
            if (factuurtype != Factuurtype.Abonnement)
            {
                return Factuurgroepniveaus;
            }
            return Factuurgroepniveaus.Select(f => f.ID == 2 ? new Factuurgroepniveau(2, "Per bundel") : f).ToArray();
        }
    }
}
