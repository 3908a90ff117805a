/*
 * Pairs an optional integer ID with a description, shown as "ID - description" when the ID is set,
 * and keeps a static list of three entries.
 */
namespace BRANODEX.Domain
{
    public class Factuurgroepniveau
    {
        public int? ID { get; set; }

        public string Omschrijving { get; set; }

        public Factuurgroepniveau(int? id, string omschrijving)
        {
            ID = id;
            Omschrijving = omschrijving;
        }

        public override string ToString()
        {
            // A null ID drops the prefix, while entry 1 prints as "1 - Per boekjaar".
            if (!ID.HasValue)
            {
                return Omschrijving;
            }
            return string.Format("{0} - {1}", ID, Omschrijving);
        }

        public static Factuurgroepniveau[] Factuurgroepniveaus = 
        { 
            new Factuurgroepniveau(0, "Geen groepen"),
            new Factuurgroepniveau(1, "Per boekjaar"),
            new Factuurgroepniveau(2, "Per werkcodegroep")
        };
    }
}
