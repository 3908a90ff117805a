using BRANODEX.Domain;
using BRANODEX.Online.Crm;
using System;
using System.Linq;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Provides mapping methodes that convert relatie objects to online crm account objects.
    /// </summary>
    internal static class AccountMapper
    {
        /// <summary>
        /// Convert a relatie to an online crm account.
        /// </summary>
        /// <param name="relatie">The relatie that has to be convert.</param>
        /// <param name="accountManager">Crm account manager</param>
        /// <param name="legalFormProvider">Provider that retrieves all legal forms</param>
        /// <returns>The converted account.</returns>
        public static IAccount MapToAccount(this Relatie relatie, IAccountManager accountManager, ILegalFormProvider legalFormProvider)
        {
            if (relatie == null)
            {
                throw new ArgumentNullException(nameof(relatie));
            }

            if (accountManager == null)
            {
                throw new ArgumentNullException(nameof(accountManager));
            }

            if (legalFormProvider == null)
            {
                throw new ArgumentNullException(nameof(legalFormProvider));
            }

            IAccount account = accountManager.NewAccount();
            account.FullName = relatie.Naam;
            account.Name = relatie.Zoekcode;
            account.PhoneNumber1 = relatie.Telefoonnummer;
            account.PhoneNumber2 = relatie.Telefoonnummer2;
            // A website without a scheme is stored with https prepended; a blank website becomes
            // null rather than an empty string.
            account.Website = relatie.Internetadres.MapToFullUrl();
            account.Email1 = relatie.Email;
            account.FaxNumber = relatie.Faxnummer;

            // Only one role's identifiers are copied: a relatie that is both customer and supplier
            // gets the customer fields, and one with no role keeps just the contact fields above.
            if (relatie.IsKlant)
            {
                account.ChamberOfCommerceNumber = relatie.Klant.KvkNummer;
                account.AccountNumber = relatie.Klant.Klantnummer;
                account.VatNumber = relatie.Klant.BtwIdentificatienummer;
                account.BranchNumber = relatie.Klant.Vestigingsnummer;
                account.LegalEntityAndPartnershipNumber = relatie.Klant.RSIN;
                account.NumberOfEmployees = relatie.Klant.AantalWerknemersVastgelegdKvk;
                // A customer without an SBI code leaves Sic null instead of throwing.
                account.Sic = relatie.Klant.SbiCode?.Code;
                // Throws InvalidOperationException when the customer has a legal form id but the
                // Rechtsvorm navigation was not loaded, so callers must include it in the query.
                account.LegalFormId = relatie.Klant.MapLegalForm(legalFormProvider);
            }
            else if (relatie.IsLeverancier)
            {
                account.ChamberOfCommerceNumber = relatie.Leverancier.KvkNummer;
                // Relatienummer is nullable here, so a supplier without a number yields a null
                // account number.
                account.AccountNumber = relatie.Leverancier.Relatienummer?.ToString();
            }
            else if (relatie.IsAdviseur)
            {
                account.AccountNumber = relatie.Adviseur.Relatienummer;
            }

            return account;
        }

        /// <summary>
        /// Convert a url to a full url by adding the https schema if needed
        /// </summary>
        /// <param name="url">Url to convert</param>
        /// <returns>Full url</returns>
        private static String MapToFullUrl(this String url)
        {
            if (String.IsNullOrWhiteSpace(url))
            {
                return null;
            }

            if (url.StartsWith(Uri.UriSchemeHttps + Uri.SchemeDelimiter, StringComparison.OrdinalIgnoreCase)
                || url.StartsWith(Uri.UriSchemeHttp + Uri.SchemeDelimiter, StringComparison.OrdinalIgnoreCase))
            {
                return url;
            }

            return Uri.UriSchemeHttps + Uri.SchemeDelimiter + url;
        }

        /// <summary>
        /// Get the correct legal form
        /// </summary>
        /// <param name="klant">BRANODEX klant that belongs to the form</param>
        /// <param name="legalFormProvider">Provider to retrieve all legal forms</param>
        /// <returns>Legal form an empty guid</returns>
        private static Guid MapLegalForm(this Klant klant, ILegalFormProvider legalFormProvider)
        {
            if (klant == null)
            {
                throw new ArgumentNullException(nameof(klant));
            }

            // A missing legal form is only acceptable when no legal form id is set; then the
            // result is Guid.Empty.
            if (klant.Rechtsvorm == null)
            {
                if (klant.RechtsvormID.HasValue)
                {
                    throw new InvalidOperationException("Rechtsvorm niet geladen");
                }

                return Guid.Empty;
            }
            return MapLegalForm(klant.Rechtsvorm, legalFormProvider);
        }

        /// <summary>
        /// Get the correct legal form
        /// </summary>
        /// <param name="rechtsvorm">BRANODEX rechtsvorm that belongs to the form</param>
        /// <param name="legalFormProvider">Provider to retrieve all legal forms</param>
        /// <returns>Legal form an empty guid</returns>
        private static Guid MapLegalForm(this Rechtsvorm rechtsvorm, ILegalFormProvider legalFormProvider)
        {
            if (rechtsvorm == null)
            {
                throw new ArgumentNullException(nameof(rechtsvorm));
            }

            if (legalFormProvider == null)
            {
                throw new ArgumentNullException(nameof(legalFormProvider));
            }

            // The first legal form whose name matches wins, so the order returned by the provider
            // decides ties; no match gives Guid.Empty.
            ILegalForm legalForm = legalFormProvider.GetLegalForms().FirstOrDefault(l => l.NameContains(rechtsvorm, StringComparison.OrdinalIgnoreCase));
            if (legalForm == null)
            {
                return Guid.Empty;
            }

            return legalForm.Id;
        }
    }
}
