using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.Payments;

namespace PM_Facturatie.BusinessLogic
{
    /// <summary>
    /// Geeft de toegepaste e-mailsjablonen van een <see cref="FactuurEmailsjabloon"/>.
    /// </summary>
    public class EmailsjabloonService
    {
        private readonly Entities _dbContext;

        public EmailsjabloonService(Entities dbContext)
        {
            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
        }

        /// <summary>
        /// Haalt het e-mailsjabloon van een <see cref="Entiteit"/> op. Indien er geen is opgegeven, is het sjabloon met <see cref="FactuurEmailsjabloon.IsDefault"/> dan wordt er een teruggegeven.  Als er ook geen sjablonen zijn, dan wordt er null teruggegeven.
        /// </summary>
        /// <param name="entiteit">De entiteit waar het sjabloon van wordt opgevraagd.</param>
        /// <returns>De opgegeven e-mailsjabloon,  indien er geen is opgegeven, is het sjabloon met <see cref="FactuurEmailsjabloon.IsDefault"/> dan wordt er een teruggegeven.  Als er ook geen sjablonen zijn, dan wordt er null teruggegeven.</returns>
        public FactuurEmailsjabloon GetEmailsjabloon(Entiteit entiteit)
        {
            if (entiteit == null)
            {
                return null;
            }

            // The reference is loaded first, because an unloaded navigation reads as null and
            // would wrongly fall back to the default template.
            _dbContext.EnsureReferenceLoaded(entiteit, navigation => navigation.Emailsjabloon);

            return entiteit.Emailsjabloon ?? GetDefaultEmailsjabloon();
        }

        /// <summary>
        /// Haalt het e-mailsjabloon op dat als standaardsjabloon is aangeduid. De standaardsjabloon is het sjabloon met <see cref="FactuurEmailsjabloon.IsDefault"/>. Als er geen sjabloon als standaard is ingesteld, dan wordt het eerste sjabloon teruggegeven; zijn er geen sjablonen, dan wordt er null teruggegeven.  Dit is enkel het standaardsjabloon, zonder dat rekening houdt met de e-mailsjablonen op entiteitniveau.  Om de toegepaste sjabloon van een entiteit op te halen, gebruik de methode GetEmailsjabloon(Entiteit entiteit).
        /// </summary>
        /// <returns>Het e-mailsjabloon dat als standaardsjabloon is aangeduid.</returns>
        public FactuurEmailsjabloon GetDefaultEmailsjabloon()
        {
            // Sorting the bool descending puts IsDefault templates first. With no default, any
            // template may be returned. With no templates, the result is null.
            return _dbContext.FactuurEmailsjablonen.OrderByDescending(emailsjabloon => emailsjabloon.IsDefault).FirstOrDefault();
        }

        /// <summary>
        /// Haalt het e-mailsjabloon op van een factuur.  Als <see cref="Factuur"/> een link voor online betaling bevat en de entiteit heeft een <see cref="BRANODEX.Facturatie.Domain.PaymentProviderAccount"/> ingesteld, dan de methode gebruikt het e-mailsjabloon dat is toegekend  <see cref="Entiteit.PaymentLinkFactuurEmailsjabloon"/>.   Indien er geen is toegepast, is het sjabloon met <see cref="FactuurEmailsjabloon.IsDefault"/> dan wordt er een teruggegeven.  Als er ook geen sjablonen zijn, dan wordt er null teruggegeven.
        /// </summary>
        /// <param name="factuur">De factuur waar het sjabloon van wordt opgevraagd.</param>
        /// <returns>Het opgegeven e-mailsjabloon,  indien er geen is opgegeven, is het sjabloon met <see cref="FactuurEmailsjabloon.IsDefault"/> dan wordt er een teruggegeven.  Als er ook geen sjablonen zijn, dan wordt er null teruggegeven.</returns>
        public FactuurEmailsjabloon GetEmailsjabloon(Factuur factuur)
        {
            // Unlike the Entiteit overload, a null argument here throws instead of returning null.
            if (factuur == null)
            {
                throw new ArgumentNullException(nameof(factuur));
            }

            // Factuur zonder payment link gaan gewoon het standard e-mailsjabloon gebruiken van de debiteur.
            if (!factuur.RequiresPaymentLink(_dbContext))
            {
                return GetEmailsjabloon(factuur.Entiteit);
            }

            // Both navigations must be loaded before the checks below, or they would look empty.
            _dbContext.EnsureReferenceLoaded(factuur.Entiteit, navigation => navigation.PaymentLinkFactuurEmailsjabloon);
            _dbContext.EnsureCollectionLoaded(factuur.Entiteit, navigation => navigation.PaymentProviderAccounts);

            // Indien geen payment link of sjabloon, dan gewoon het e-mailsjabloon van de Debiteur geven.
            if (factuur.Entiteit.PaymentLinkFactuurEmailsjabloon == null ||
                !factuur.Entiteit.PaymentProviderAccounts.Any())
            {
                // The payment-link template is used only when it is set and the entity has at
                // least one payment provider account.
                return GetEmailsjabloon(factuur.Entiteit);
            }

            return factuur.Entiteit.PaymentLinkFactuurEmailsjabloon;
        }

        /// <summary>
        /// Inserts the embedded default template only when the table is empty. A missing resource
        /// or any error leaves the table unchanged and is not reported.
        /// </summary>
        public void InsertDefaultSjabloon()
        {
            if (_dbContext.FactuurEmailsjablonen.Any())
            {
                return;
            }

            var assembly = Assembly.GetExecutingAssembly();
            try
            {
                using (Stream stream = assembly.GetManifestResourceStream("PM_Facturatie.Emailsjablonen.Default.oft"))
                {
                    if (stream == null)
                    {
                        return;
                    }

                    // The reader is not used for reading. It only disposes the stream, which is
                    // read directly as bytes.
                    using (StreamReader sr = new StreamReader(stream, Encoding.ASCII))
                    {
                        var data = new byte[stream.Length];
                        var totalCount = 0;

                        // Read may return fewer bytes than requested, so it loops until the buffer
                        // is full. A read of 0 before that means the stream ended early.
                        while (totalCount < data.Length)
                        {
                            int readCount = stream.Read(data, totalCount, data.Length - totalCount);
                            if (readCount == 0)
                            {
                                throw new InvalidOperationException("Unexpected end of stream");
                            }

                            totalCount += readCount;
                        }

                        var emailsjabloon = new FactuurEmailsjabloon
                        {
                            Naam = "Factuur",
                            Omschrijving = "Contoso standaard sjabloon",
                            Data = data,
                            IsDefault = true
                        };

                        _dbContext.FactuurEmailsjablonen.Add(emailsjabloon);
                        _dbContext.Save();
                    }
                }
            }
            catch
            {
                // Do not add the emailsjabloon.
            }
        }
    }
}
