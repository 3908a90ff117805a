/*
 * Copies company registry data into an existing Relatie and its Klant. Merge runs three steps in a
 * fixed order: base profile, owner, then establishment. Each step fetches its own record from the
 * IKvkClient using a number from the SearchResult, and stops early when that record comes back
 * null. Fields on the Relatie itself are written even when Klant is null, while Klant fields are
 * only written when a Klant exists. Legal form, SBI code and country are resolved against entity
 * sets on the shared Entities context, and new addresses are added to that context, but nothing
 * here saves it.
 */
using System;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using BRANODEX.Domain;
using BRANODEX.Kvk;

namespace UserInterface.Kvk
{
    /// <summary>
    /// Holds the database context and registry client for its whole lifetime. Exceptions thrown by
    /// either of them are not caught here and reach the caller of Merge.
    /// </summary>
    internal class KlantMerger
    {
        #region Constructors

        /// <summary>
        /// Both dependencies are mandatory, and a null argument throws ArgumentNullException
        /// straight away.
        /// </summary>
        public KlantMerger(Entities dbContext, IKvkClient kvkClient)
        {
            DbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
            KvkClient = kvkClient ?? throw new ArgumentNullException(nameof(kvkClient));
        }

        #endregion

        #region Public Properties

        protected Entities DbContext { get; }

        protected IKvkClient KvkClient { get; }

        #endregion

        #region Public Methods

        /// <summary>
        /// Each step makes its own client call, so a null result in one step does not stop the
        /// later steps. Because of the order, a name set by the base profile is already in place
        /// when the owner and establishment data are applied.
        /// </summary>
        public void Merge(Relatie relatie, SearchResult searchResult)
        {
            if (relatie == null) throw new ArgumentNullException(nameof(relatie));
            if (searchResult == null) throw new ArgumentNullException(nameof(searchResult));

            MergeBaseProfile(relatie, searchResult);
            MergeOwner(relatie, searchResult);
            MergeEstablishment(relatie, searchResult);
        }

        private void MergeBaseProfile(Relatie relatie, SearchResult searchResult)
        {
            if (relatie == null) throw new ArgumentNullException(nameof(relatie));
            if (searchResult == null) throw new ArgumentNullException(nameof(searchResult));

            BaseProfile baseProfile = KvkClient.GetBaseProfile(searchResult.KvkNumber);
            if (baseProfile == null)
            {
                return;
            }

            // The name is written before the Klant check, so a Relatie without a Klant still
            // receives the registered name.
            relatie.Naam = baseProfile.Name;

            if (relatie.Klant == null)
                return;

            relatie.Klant.KvkNummer = baseProfile.KvkNumber;

            // With zero or one trade name, OverigeHandelsnamen keeps whatever value it already
            // had.
            string[] tradeNames = baseProfile.TradeNames.ToArray();
            // Example: with Name "X BV" and trade names ["X BV", "X"], the field becomes "X". With
            // three names, the two that differ from Name become the lines "- A" and "- B".
            if (tradeNames.Length == 2)
            {
                relatie.Klant.OverigeHandelsnamen = tradeNames.First(tradeName => !tradeName.Equals(baseProfile.Name));
            }
            else if (tradeNames.Length > 2)
            {
                relatie.Klant.OverigeHandelsnamen = string.Join(Environment.NewLine, tradeNames.Where(tradeName => !tradeName.Equals(baseProfile.Name)).Select(tradeName => string.Concat("- ", tradeName)));
            }

            // When there are no activities, SbiCodeID and Bedrijfsactiviteit keep their existing
            // values.
            if (baseProfile.Activities.Any())
            {
                // SingleOrDefault expects at most one primary activity. When there is none,
                // SbiCodeID is left untouched.
                BusinessActivity primaryActivity = baseProfile.Activities.SingleOrDefault(activity => activity.IsPrimary);
                if (primaryActivity != null)
                {
                    // A code that is missing from the SbiCodes table sets SbiCodeID to null
                    // through the ?. operator.
                    relatie.Klant.SbiCodeID = GetSbiCode(primaryActivity.Code)?.ID;
                }

                // Ordering a bool descending puts true first, so the primary activity heads the
                // list.
                var sbiDescriptions = baseProfile.Activities.OrderByDescending(activity => activity.IsPrimary).Select(activity => activity.Description).ToArray();
                if (sbiDescriptions.Length == 1)
                {
                    relatie.Klant.Bedrijfsactiviteit = sbiDescriptions[0];
                }
                else if (sbiDescriptions.Length > 1)
                {
                    relatie.Klant.Bedrijfsactiviteit = string.Join(Environment.NewLine, sbiDescriptions.Select(sbiDescription => string.Concat("- ", sbiDescription)));
                }
                else
                {
                    relatie.Klant.Bedrijfsactiviteit = null;
                }
            }

            // A missing date clears the stored date. A present value is converted through
            // LocalDateTime to the clock of the machine running this code.
            relatie.Klant.DatumOprichting = baseProfile.StartedOn?.LocalDateTime;
            relatie.Klant.InschrijfdatumKvK = baseProfile.RegisteredOn?.LocalDateTime;
            relatie.Klant.AantalWerknemersVastgelegdKvk = baseProfile.NumberOfEmployees;
        }

        /// <summary>
        /// The Klant check comes before the client call, so no registry request is made when there
        /// is nowhere to store the result.
        /// </summary>
        private void MergeOwner(Relatie relatie, SearchResult searchResult)
        {
            if (relatie == null) throw new ArgumentNullException(nameof(relatie));
            if (searchResult == null) throw new ArgumentNullException(nameof(searchResult));

            if (relatie.Klant == null)
                return;

            Owner owner = KvkClient.GetOwner(searchResult.KvkNumber);
            if (owner == null)
            {
                return;
            }

            // RSIN is overwritten unconditionally, even with null.
            relatie.Klant.RSIN = owner.LegalEntityAndPartnershipNumber;

            // An unrecognised legal form leaves the existing RechtsvormID in place rather than
            // clearing it.
            Rechtsvorm rechtsvorm = GetRechtsvorm(owner.LegalForm);
            if (rechtsvorm != null)
            {
                relatie.Klant.RechtsvormID = rechtsvorm.ID;
            }
        }

        /// <summary>
        /// This step needs an establishment number from the search result. Without one, neither the
        /// website nor the addresses are touched.
        /// </summary>
        private void MergeEstablishment(Relatie relatie, SearchResult searchResult)
        {
            if (relatie == null) throw new ArgumentNullException(nameof(relatie));
            if (searchResult == null) throw new ArgumentNullException(nameof(searchResult));

            if (string.IsNullOrEmpty(searchResult.EstablishmentNumber))
            {
                return;
            }

            Establishment establishment = KvkClient.GetEstablishment(searchResult.EstablishmentNumber);
            if (establishment == null)
            {
                return;
            }

            // FirstOrDefault on the website list gives null when there are no sites, which clears
            // any existing Internetadres.
            relatie.Internetadres = establishment.Websites.FirstOrDefault();

            if (relatie.Klant == null)
                return;

            relatie.Klant.Vestigingsnummer = establishment.EstablishmentNumber;

            if (!establishment.Addresses.Any())
            {
                return;
            }

            // This stays null when no visit address exists. The correspondence branch then
            // compares against null, and the final fallback is skipped.
            Adres visitAddress = null;

            // Only the first visit address is used. It serves as both the establishment address
            // and the statutory address.
            if (establishment.Addresses.Any(address => address.Type == AddressType.Visit))
            {
                Address address = establishment.Addresses.First(a => a.Type == AddressType.Visit);
                visitAddress = MapAddress(address);

                DbContext.Adressen.Add(visitAddress);
                relatie.AddVestigingAdres(visitAddress);
                relatie.AddStatutairAdres(visitAddress);
            }

            if (establishment.Addresses.Any(address => address.Type == AddressType.Correspondence))
            {
                Address address = establishment.Addresses.First(a => a.Type == AddressType.Correspondence);
                var postAddress = MapAddress(address);

                // When the correspondence address equals the visit address, the existing visit
                // instance is reused, so no second row is added to the context.
                if (Adres.AreEqual(postAddress, visitAddress))
                {
                    relatie.AddPostAdres(visitAddress);
                }
                else
                {
                    DbContext.Adressen.Add(postAddress);
                    relatie.AddPostAdres(postAddress);
                }

                relatie.AddFactuurAdres(postAddress);
            }
            else if (visitAddress != null)
            {
                // if no correspondence or post address is supplied, use visit address
                relatie.AddPostAdres(visitAddress);
                // If the only addresses are of types other than visit or correspondence, none of
                // the four address roles is assigned.
                relatie.AddFactuurAdres(visitAddress);
            }
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Matching is a case-insensitive substring test in a fixed order, and the first keyword
        /// found wins. For example, "Coöperatie U.A." lowers to text containing "coöperatie". The
        /// result is null when no keyword matches or when the context has no Rechtsvorm with that
        /// exact name.
        /// </summary>
        private Rechtsvorm GetRechtsvorm(string legalForm)
        {
            if (string.IsNullOrEmpty(legalForm))
            {
                return null;
            }

            var legalFormLower = legalForm.ToLower(CultureInfo.InvariantCulture);

            Rechtsvorm rechtsvorm = null;
            if (legalFormLower.Contains("eenmanszaak"))
            {
                rechtsvorm = DbContext.Rechtsvormen.FirstOrDefault(r => r.Naam == "Eenmanszaak");
            }
            else if (legalFormLower.Contains("besloten vennootschap"))
            {
                rechtsvorm = DbContext.Rechtsvormen.FirstOrDefault(r => r.Naam == "Besloten vennootschap");
            }
            else if (legalFormLower.Contains("naamloze vennootschap"))
            {
                rechtsvorm = DbContext.Rechtsvormen.FirstOrDefault(r => r.Naam == "Naamloze vennootschap");
            }
            else if (legalFormLower.Contains("vennootschap onder firma"))
            {
                rechtsvorm = DbContext.Rechtsvormen.FirstOrDefault(r => r.Naam == "Vennootschap onder firma");
            }
            else if (legalFormLower.Contains("maatschap"))
            {
                rechtsvorm = DbContext.Rechtsvormen.FirstOrDefault(r => r.Naam == "Maatschap");
            }
            else if (legalFormLower.Contains("commanditaire vennootschap"))
            {
                rechtsvorm = DbContext.Rechtsvormen.FirstOrDefault(r => r.Naam == "Commanditaire vennootschap");
            }
            else if (legalFormLower.Contains("vereniging"))
            {
                rechtsvorm = DbContext.Rechtsvormen.FirstOrDefault(r => r.Naam == "Vereniging");
            }
            else if (legalFormLower.Contains("coöperatie"))
            {
                rechtsvorm = DbContext.Rechtsvormen.FirstOrDefault(r => r.Naam == "Coöperatie");
            }
            else if (legalFormLower.Contains("stichting"))
            {
                rechtsvorm = DbContext.Rechtsvormen.FirstOrDefault(r => r.Naam == "Stichting");
            }

            return rechtsvorm;
        }

        /// <summary>
        /// Blank or whitespace codes return null without querying. Other codes must equal
        /// SbiCode.Code exactly.
        /// </summary>
        private SbiCode GetSbiCode(string code)
        {
            if (string.IsNullOrWhiteSpace(code))
                return null;

            return DbContext.SbiCodes.FirstOrDefault(sbiCode => sbiCode.Code == code);
        }

        /// <summary>
        /// Builds a new, unsaved Adres from a registry address. Callers decide whether to add it to
        /// the context.
        /// </summary>
        private Adres MapAddress(Address address)
        {
            if (address == null) throw new ArgumentNullException(nameof(address));

            Adres adres = new Adres
            {
                Postcode = FormatPostalCode(address.PostalCode),
                Plaats = address.City,
                Regionaam = address.StateRegion
            };

            // A post office box replaces the street with "Postbus" and puts the box number in
            // Huisnummer.
            if (address.PostOfficeBoxNumber.HasValue)
            {
                adres.IsPostbus = true;
                adres.Straat = "Postbus";
                adres.Huisnummer = address.PostOfficeBoxNumber.ToString();
            }
            else
            {
                adres.Straat = address.Street;
                // The number and letter are joined without a separator, so 12 and "A" become
                // "12A".
                adres.Huisnummer = $"{address.HouseNumber}{address.HouseLetter}";
                adres.Huisnummertoevoeging = address.HouseNumberSuffix ?? "";
            }

            // The country is matched by exact name. An unknown name gives a null Land, and such an
            // address is then not marked as foreign. Any other known country than "Nederland" is
            // marked foreign.
            adres.Land = DbContext.Landen.FirstOrDefault(land => land.Naam == address.Country);
            adres.IsBuitenlandsAdres = adres.Land != null && adres.Land.Naam != "Nederland";

            return adres;
        }

        /// <summary>
        /// Most public APIs output this postal code format: 9999XX (without space).
        /// This method will output it as 9999 XX (with space).
        /// </summary>
        /// <param name="postalCode">The postal code to format.</param>
        /// <returns>The postal code, formatted as: 9999 XX.</returns>
        private static string FormatPostalCode(string postalCode)
        {
            // The pattern is four digits, optional whitespace and two letters, ignoring case.
            // postalCode must not be null, because Regex.IsMatch rejects null.
            var postalCodeRegex = new Regex(@"^(?<numeric>\d{4})\s*?(?<alpha>[A-Z]{2})$", RegexOptions.IgnoreCase);
            if (!postalCodeRegex.IsMatch(postalCode))
            {
                return postalCode;
            }

            var match = postalCodeRegex.Match(postalCode);
            // Example: "1234ab" and "1234 ab" both become "1234 AB". Input that does not match,
            // such as a foreign code, was already returned unchanged.
            return match.Groups["numeric"].Value + " " + match.Groups["alpha"].Value.ToUpperInvariant();
        }

        #endregion
    }
}
