namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A rate code together with an hourly rate, as a choice list shows it.
    /// </summary>
    public class TariefcodePlusUurtarief
    {
        public TariefcodePlusUurtarief(Tariefcode tariefcode, decimal? uurtarief)
        {
            Tariefcode = tariefcode;
            Uurtarief = uurtarief;
        }

        public Tariefcode Tariefcode { get; }

        public decimal? Uurtarief { get; }

        public override string ToString()
        {
            return Uurtarief.HasValue
                ? string.Format("{0} - {1:N2}", Tariefcode?.ID, Uurtarief.Value)
                : Tariefcode?.ID;
        }
    }
}
