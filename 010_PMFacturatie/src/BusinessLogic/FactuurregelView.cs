/*
 * Carries one invoice or specification line as report-ready values. Every field except IsArtikel
 * and Volgnummer is already-formatted text. Those two stay typed so the report can sort articles
 * after other lines and then by sequence number.
 */
namespace PM_Facturatie.BusinessLogic
{
    public class FactuurregelView
    {
        public string Datum { get; set; }

        public bool IsArtikel { get; set; }

        public int Volgnummer { get; set; }

        public string Omschrijving { get; set; }

        public string Toelichting { get; set; }

        public string Relatie { get; set; }

        public string Groep { get; set; }

        public string Persoon { get; set; }

        public string Werkcode { get; set; }

        public string Functie { get; set; }

        public string Aantal { get; set; }

        public string Eenheid { get; set; }

        public string Tarief { get; set; }

        public string Btw { get; set; }

        public string Bedrag { get; set; }
    }
}
