/*
 * Makes sure an invoice has a payment link from the payment provider account of its relation's
 * entity. Provider lookup walks Factuur → Relatie → Entiteit → PaymentProviderAccounts →
 * PaymentProvider, loading each navigation through the context before reading it and stopping at
 * the first null. EnsureValidPaymentLink loads the existing links with their accounts and asks the
 * invoice whether one is valid. Only when none is valid does it request a new link from a provider
 * client and store it.
 */
using System;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using BRANODEX.PaymentProviders;
using PM_Facturatie.Payments;

namespace PM_Facturatie.BusinessLogic
{
    internal class PaymentLinkService
    {
        private readonly IPaymentProviderFactory _paymentProviderFactory;
        private readonly Entities _dbContext;

        public PaymentLinkService(IPaymentProviderFactory paymentProviderFactory, Entities dbContext)
        {
            _paymentProviderFactory = paymentProviderFactory ?? throw new ArgumentNullException(nameof(paymentProviderFactory));
            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
        }
        
        public bool HasPaymentLinkProvider(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException(nameof(factuur));
            
            LoadPaymentProviders(factuur);
            
            // Comparing with true turns a missing relation or entity, where the chain yields null,
            // into false.
            return factuur.Relatie?.Entiteit?.PaymentProviderAccounts.Any() == true;
        }

        public void EnsureValidPaymentLink(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException(nameof(factuur));

            // Links and their accounts are loaded first, so HasValidPaymentLink works on the
            // stored links rather than on an unloaded collection.
            LoadPaymentLinks(factuur);

            if (!factuur.HasValidPaymentLink())
                CreatePaymentLink(factuur);
        }

        private void LoadPaymentLinks(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException(nameof(factuur));

            _dbContext.EnsureCollectionLoaded(factuur, navigation => navigation.PaymentProviderPaymentLinks);

            foreach (var factuurPaymentLink in factuur.PaymentProviderPaymentLinks)
                _dbContext.EnsureReferenceLoaded(factuurPaymentLink, navigation => navigation.PaymentProviderAccount);
        }

        private void LoadPaymentProviders(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException(nameof(factuur));

            _dbContext.EnsureReferenceLoaded(factuur, navigation => navigation.Relatie);
            if (factuur.Relatie == null) return;
            
            _dbContext.EnsureReferenceLoaded(factuur.Relatie, navigation => navigation.Entiteit);
            if (factuur.Relatie.Entiteit == null) return;

            _dbContext.EnsureCollectionLoaded(factuur.Relatie.Entiteit, navigation => navigation.PaymentProviderAccounts);
            foreach (var paymentProviderAccount in factuur.Relatie.Entiteit.PaymentProviderAccounts)
                _dbContext.EnsureReferenceLoaded(paymentProviderAccount, navigation => navigation.PaymentProvider);
        }

        private void CreatePaymentLink(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException(nameof(factuur));

            // Loaded again here because EnsureValidPaymentLink can reach this point without
            // HasPaymentLinkProvider having run.
            LoadPaymentProviders(factuur);
            
            if (factuur.Relatie == null) throw new InvalidOperationException("Geen relatie gevonden bij factuur " + factuur.Factuurnummer);
            if (factuur.Relatie.Entiteit == null) throw new InvalidOperationException("Geen entiteit gevonden bij relatie " + factuur.Relatie.Naam);
            // When an entity has several accounts, the first one in the loaded collection is used.
            // Having none throws instead of creating a link.
            var paymentProviderAccount = factuur.Relatie.Entiteit.PaymentProviderAccounts.FirstOrDefault() ?? throw new InvalidOperationException("Geen betaalprovider account gevonden bij entiteit " + factuur.Relatie.Entiteit.Naam);
            
            var paymentProviderSettings = new PaymentProviderAccountSettings(paymentProviderAccount.Id, _dbContext);
            // The client is chosen by the provider's Name and configured from settings read for
            // this account ID through the same context.
            var paymentProviderClient = _paymentProviderFactory.CreateClient(paymentProviderAccount.PaymentProvider.Name, paymentProviderSettings);

            var amount = factuur.Totaalbedrag;
            var description = $"Factuurnummer {factuur.Factuurnummer}";
            // The amount is whatever Totaalbedrag currently holds, as computed by
            // FactuurTotalenService. The currency is fixed to EUR.
            var paymentLink = paymentProviderClient.PaymentLinks.CreatePaymentLink(amount, "EUR", description, null);

            // The stored fields come from the provider's response, not from the request, so the
            // recorded amount and description are the ones the provider returned.
            var paymentProviderFactuurPaymentLink = new PaymentProviderPaymentLink()
            {
                PaymentProviderAccount = paymentProviderAccount,
                Amount = paymentLink.Amount,
                CurrencyCode = paymentLink.CurrencyCode,
                Description = paymentLink.Description,
                ReferenceId = paymentLink.Id,
                Uri = paymentLink.Uri.AbsoluteUri,
                ExpiredAt = paymentLink.ExpiredAt,
                CreatedAt = paymentLink.CreatedAt,
            };
            // The link is added to both the context set and the invoice's collection, so the
            // invoice sees it without reloading.
            _dbContext.PaymentProviderPaymentLinks.Add(paymentProviderFactuurPaymentLink);
            factuur.PaymentProviderPaymentLinks.Add(paymentProviderFactuurPaymentLink);
            // Save is called right here in the create step, not left to the caller.
            _dbContext.Save();
        }
    }
}
