/*
 * Holds one VAT row for the totals report as preformatted label and amount text.
 */
namespace PM_Facturatie.BusinessLogic
{
    public class BtwRegelView
    {
        public string Omschrijving { get; set; }

        public string BtwBedrag { get; set; }
    }
}
