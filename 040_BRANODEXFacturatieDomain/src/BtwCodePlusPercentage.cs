using System;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A VAT code together with one of its percentages, as a line or choice list shows it.
    /// </summary>
    public class BtwCodePlusPercentage : System.IComparable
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

        /// <summary>
        /// Invoice lines are ordered by VAT code and then by percentage.
        /// </summary>
        public int CompareTo(object obj)
        {
            var other = obj as BtwCodePlusPercentage;
            if (other == null) return 1;
            int result = (BtwCode?.ID ?? 0).CompareTo(other.BtwCode?.ID ?? 0);
            return result != 0 ? result : Nullable.Compare(BtwPercentage, other.BtwPercentage);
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
