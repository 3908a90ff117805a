using System;

namespace BRANODEX.PaymentProviders.Abstractions
{
    /// <summary>
    /// A payment link as the provider made it.
    /// </summary>
    public class PaymentLink
    {
        public string Id { get; set; }

        public string Description { get; set; }

        public decimal Amount { get; set; }

        public string CurrencyCode { get; set; }

        public Uri Uri { get; set; }

        /// <summary>Null when the link does not expire.</summary>
        public DateTime? ExpiredAt { get; set; }

        public DateTime CreatedAt { get; set; }
    }
}
