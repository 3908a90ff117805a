/*
 * Extension methods on Factuur deciding whether an invoice has, can use, or needs a payment link.
 * The two link lookups only read the PaymentProviderPaymentLinks collection already on the
 * invoice. The other two load navigation references through the Entities context before reading
 * them. All four throw ArgumentNullException for a null invoice.
 */
using System;
using System.Linq;

using BRANODEX.Facturatie.Domain;

using PM_Facturatie.Resources;

namespace PM_Facturatie.Payments
{
    internal static class FactuurExtensions
    {
        #region Public Extension Methods

        public static PaymentProviderPaymentLink GetValidPaymentLink(this Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException(nameof(factuur));

            return factuur
             .PaymentProviderPaymentLinks
             .FirstOrDefault(paymentLink =>
             {
                 // A link counts when it has no expiry or expires after local now, and its Amount
                 // equals the current Totaalbedrag. The first match wins. For example, after a
                 // total changes from 120.00 to 100.00, an unexpired 120.00 link no longer
                 // qualifies.
                 return (paymentLink.ExpiredAt == null
                         || paymentLink.ExpiredAt > DateTime.Now)
                     && paymentLink.Amount == factuur.Totaalbedrag;
             });
        }

        public static bool HasValidPaymentLink(this Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException(nameof(factuur));

            return factuur.GetValidPaymentLink() != null;
        }

        /// <summary>
        /// Unlike RequiresPaymentLink, a missing Entiteit returns false here instead of throwing.
        /// </summary>
        public static bool HasPaymentLinkFactuurEmailsjabloon(this Factuur factuur, Entities dbContext)
        {
            if (factuur == null) throw new ArgumentNullException(nameof(factuur));
            if (dbContext == null) throw new ArgumentNullException(nameof(dbContext));

            // The reference is loaded first, so a not-yet-loaded navigation is not mistaken for a
            // missing one.
            dbContext.EnsureReferenceLoaded(factuur, navigation => navigation.Entiteit);

            if (factuur.Entiteit is null)
            {
                return false;
            }

            dbContext.EnsureReferenceLoaded(factuur.Entiteit, navigation => navigation.PaymentLinkFactuurEmailsjabloon);

            return factuur.Entiteit.PaymentLinkFactuurEmailsjabloon != null;
        }

        /// <summary>
        /// Throws InvalidOperationException when Entiteit, Relatie or Klant is missing, checked in
        /// that order. It then returns false for direct-debit (IsIncasso) customers and for
        /// non-digital invoices. Otherwise a link is needed only for a positive total, so a digital
        /// invoice of 0.00 or -50.00 gives false.
        /// </summary>
        public static bool RequiresPaymentLink(this Factuur factuur, Entities dbContext)
        {
            if (factuur == null) throw new ArgumentNullException(nameof(factuur));
            if (dbContext == null) throw new ArgumentNullException(nameof(dbContext));

            dbContext.EnsureReferenceLoaded(factuur, navigation => navigation.Entiteit);

            if (factuur.Entiteit == null)
            {
                throw new InvalidOperationException(ErrorMessages.FactuurEntiteitMissing);
            }

            dbContext.EnsureReferenceLoaded(factuur, navigation => navigation.Relatie);

            if (factuur.Relatie == null)
            {
                throw new InvalidOperationException(ErrorMessages.FactuurRelatieMissing);
            }

            dbContext.EnsureReferenceLoaded(factuur.Relatie, navigation => navigation.Klant);

            if (factuur.Relatie.Klant == null)
            {
                throw new InvalidOperationException(ErrorMessages.FactuurKlantMissing);
            }

            if (factuur.Relatie.Klant.IsIncasso)
            {
                return false;
            }

            // Payment Links worden alleen gegenereerd voor digitale facturen
            if (!factuur.IsDigitaleFactuur)
            {
                return false;
            }

            return factuur.Totaalbedrag > 0m;
        }

        #endregion Public Extension Methods
    }
}
