// Stand-in for the Mollie.Api package (Mollie.Api.Models): Amount and the payment-link request and
// response that BRANODEX.PaymentProviders.Mollie reads and writes.
using System;
using System.Globalization;

namespace Mollie.Api.Models
{
    public class Amount
    {
        public Amount(string currency, decimal value)
        {
            Currency = currency;
            Value = value.ToString("0.00", CultureInfo.InvariantCulture);
        }

        public string Currency { get; set; }

        /// <summary>The value as the API writes it: two decimals, invariant culture.</summary>
        public string Value { get; set; }

        public static explicit operator decimal(Amount amount)
        {
            return decimal.Parse(amount.Value, CultureInfo.InvariantCulture);
        }
    }

    public class UrlLink
    {
        public string Href { get; set; }
    }
}

namespace Mollie.Api.Models.PaymentLink.Request
{
    public class PaymentLinkRequest
    {
        public string Description { get; set; }

        public Amount Amount { get; set; }

        public DateTime? ExpiresAt { get; set; }
    }
}

namespace Mollie.Api.Models.PaymentLink.Response
{
    public class PaymentLinkResponse
    {
        public string Id { get; set; }

        public string Description { get; set; }

        public Amount Amount { get; set; }

        public DateTime? CreatedAt { get; set; }

        public DateTime? ExpiresAt { get; set; }

        /// <summary>Null until the link is paid.</summary>
        public DateTime? PaidAt { get; set; }

        public PaymentLinkResponseLinks Links { get; set; }
    }

    public class PaymentLinkResponseLinks
    {
        public UrlLink PaymentLink { get; set; }
    }
}
