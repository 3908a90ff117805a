using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX.Configuration;
using BRANODEX.PaymentProviders;
using BRANODEX.PaymentProviders.Mollie;
using Xunit;

namespace BRANODEX.Tests.Online
{
    // Mollie can't be had: the Mollie.Api stand-in keeps the links it makes in the process.
    public class PaymentProviderTests
    {
        // The account's settings as 010 keeps them (a database there): key and text value.
        private sealed class Account : Dictionary<string, string>, ISettingAccessor
        {
            public bool IsReadOnly => false;
            public bool Has(string key) => ContainsKey(key);
            public T ValueOf<T>(string key, T defaultValue = default) => TryGetValue(key, out var value) ? (T)Convert.ChangeType(value, typeof(T)) : defaultValue;
            public IPropertyAccessor SetValueOf<T>(string key, T value) { this[key] = value.ToString(); return this; }
            IPropertyAccessor IPropertyAccessor.Remove(string key) { Remove(key); return this; }
        }

        [Fact]
        public void TheMollieProviderMakesAPaymentLinkWithTheTestKeyInTestMode()
        {
            var factory = new PaymentProviderFactoryBuilder().AddPaymentProvider<MollieClientFactory>().Build();
            var client = factory.CreateClient("Mollie", new Account { ["TestMode"] = "True", ["TestApiKey"] = "test_" + new string('t', 30) });

            var link = client.PaymentLinks.CreatePaymentLink(121.50m, "EUR", "Factuurnummer 2024001", null);

            Assert.Equal(new[] { "Mollie" }, factory.GetPaymentProviderClientFactories().Select(provider => provider.Name));
            Assert.Equal((121.50m, "EUR", "Factuurnummer 2024001", (DateTime?)null), (link.Amount, link.CurrencyCode, link.Description, link.ExpiredAt));
            Assert.Equal("https", link.Uri.Scheme);
            Assert.Equal(link.Uri, client.PaymentLinks.GetPaymentLink(link.Id).Uri);
        }

        [Fact]
        public void AnAccountWithoutAnApiKeyGivesAPaymentProviderException()
        {
            var client = new PaymentProviderFactoryBuilder().AddPaymentProvider<MollieClientFactory>().Build()
                .CreateClient("Mollie", new Account { ["TestApiKey"] = "test_" + new string('t', 30) });

            var exception = Assert.Throws<PaymentProviderException>(() => client.PaymentLinks.CreatePaymentLink(10m, "EUR", "Factuurnummer 1", null));

            Assert.StartsWith("Fout bij aanmaken betaallink:", exception.Message);
            Assert.IsType<Mollie.Api.Client.MollieApiException>(exception.InnerException);
        }
    }
}
