/*
 * Pairs a Relatie and a year, fixed at construction and read-only afterwards, with planned and
 * spent hour totals that callers set freely.
 */
namespace BRANODEX.Domain
{
    public class KlantUrenbesteding
    {
        private Relatie relatie;
        private int jaar;

        #region Properties

        public Relatie Relatie { get { return relatie; } }

        public int Jaar { get { return jaar; } }

        public decimal AantalUrenGepland { get; set; }

        public decimal AantalUrenBesteed { get; set; }

        #endregion

        private KlantUrenbesteding() { }

        public KlantUrenbesteding(Relatie relatie, int jaar)
        {
            this.relatie = relatie;
            this.jaar = jaar;
        }
    }
}
