namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A VAT code together with one of its percentages, as a line or choice list shows it.
    /// </summary>
    public class BtwCodePlusPercentage
    {
        public BtwCodePlusPercentage(BtwCode btwCode)
            : this(btwCode, null)
        {
        }

        public BtwCodePlusPercentage(BtwCode btwCode, decimal? btwPercentage)
        {
            BtwCode = btwCode;
            BtwPercentage = btwPercentage;
        }

        public BtwCode BtwCode { get; }

        public decimal? BtwPercentage { get; }

        public override bool Equals(object obj)
        {
            return obj is BtwCodePlusPercentage other
                && Equals(BtwCode, other.BtwCode)
                && BtwPercentage == other.BtwPercentage;
        }

        public override int GetHashCode() => (BtwCode?.GetHashCode() ?? 0) ^ BtwPercentage.GetHashCode();

        public override string ToString()
        {
            return BtwPercentage.HasValue
                ? string.Format("{0} ({1:0.##}%)", BtwCode, BtwPercentage.Value)
                : BtwCode?.ToString();
        }
    }
}
