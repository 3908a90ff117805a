/*
 * Converts a Mollie payment-link response into the shared PaymentLink. Amount and currency come
 * from the response amount, and the public URL comes from its links.
 */
using BRANODEX.PaymentProviders.Abstractions;

using System;

namespace BRANODEX.PaymentProviders.Mollie
{
	internal static class PaymentLinkMapper
	{
		public static PaymentLink ToPaymentLink(this global::Mollie.Api.Models.PaymentLink.Response.PaymentLinkResponse response)
		{
			var paymentLink = new PaymentLink()
			{
				Id = response.Id,
				Description = response.Description,
				Amount = (decimal)response.Amount,
				CurrencyCode = response.Amount.Currency,
				Uri	= new Uri(response.Links.PaymentLink.Href),
				ExpiredAt = response.ExpiresAt
			};

			// A missing creation time falls back to local now, not UTC.
			paymentLink.CreatedAt = response.CreatedAt ?? DateTime.Now;

			return paymentLink;
		}
	}
}
