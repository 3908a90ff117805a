/*
 * Builds a UBL 2.1 invoice as an XML string from one Factuur and an optional PDF. CreateUblData is
 * the single entry point: it maps the Factuur onto the generated InvoiceType object model through
 * a tree of Create* helpers, serializes that model into an XmlDocument, checks it against the
 * embedded UBL XSD set, and only then writes indented XML text. Every helper reads the same
 * readonly factuur and pdfData fields and returns a fresh object, so the helpers can run in any
 * order. A null result from a helper leaves its element out of the serialized XML. The compiled
 * schema set is static and shared by all instances.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;
using System.Xml.XPath;
using BRANODEX.Facturatie.Domain;
using UBL.Domain;
using PmBtwCodeTypeIdentifier = BRANODEX.Facturatie.Domain.BtwCodeTypeIdentifier;
using UblBtwCodeTypeIdentifier = UBL.Domain.IDType;

namespace PM_Facturatie.BusinessLogic
{
    public class UblService
    {
        /// <summary>
        /// Every amount element in the invoice is tagged with this one currency; the amounts are
        /// written as the Factuur holds them, with no conversion.
        /// </summary>
        private const string CurrencyID = "EUR";

        /// <summary>
        /// Built lazily on first access and then reused by every UblService instance, so the XSD
        /// resources are read and compiled at most once per set-up of this static field.
        /// </summary>
        public static XmlSchemaSet UblSchemaSet
        {
            get
            {
                if (ublSchemaSet == null)
                {
                    ublSchemaSet = CreateSchemaSet();
                }

                return ublSchemaSet;
            }
        }

        private static XmlSchemaSet ublSchemaSet;

        /// <summary>
        /// The invoice being converted; each Create* method reads from it, and its nested objects
        /// (Entiteit, Relatie, Klant, Land) are dereferenced without null checks unless noted.
        /// </summary>
        private readonly Factuur factuur;

        /// <summary>
        /// Optional PDF rendering of the invoice; when null, no AdditionalDocumentReference is
        /// written.
        /// </summary>
        private readonly byte[] pdfData;

        public UblService(Factuur factuur, byte[] pdfData)
        {
            this.factuur = factuur;
            this.pdfData = pdfData;
        }

        /// <summary>
        /// Returns null in three cases: no Factuur or no lines, no model, or any schema error. The
        /// steps must stay in this order, because validation needs the serialized XmlDocument and
        /// the XML declaration is added only after validation.
        /// </summary>
        public string CreateUblData()
        {
            if (factuur == null || factuur.Factuurregels == null || !factuur.Factuurregels.Any())
            {
                return null;
            }

            InvoiceType invoiceType = CreateInvoice();
            if (invoiceType == null)
            {
                return null;
            }

            XmlDocument xmlDocument = CreateXmlDocument(invoiceType);

            // Validate returns null rather than an empty list when the document is valid, so both
            // conditions are checked; the error messages themselves are not passed on.
            List<string> errors = Validate(xmlDocument);
            if (errors != null && errors.Count > 0)
            {
                return null;
            }

            return CreateXml(xmlDocument);
        }

        /// <summary>
        /// Assembles the full invoice model in one object initializer, so every helper runs here,
        /// once, in the listed order.
        /// </summary>
        private InvoiceType CreateInvoice()
        {
            var invoiceType = new InvoiceType
            {
                CustomizationID = new CustomizationIDType { Value = "urn:cen.eu:en16931:2017#compliant#urn:fdc:nen.nl:nlcius:v1.0" },
                ProfileID = new ProfileIDType { Value = "urn:fdc:peppol.eu:2017:poacc:billing:01:1.0" },
                ID = new IDType { Value = factuur.Referentie },
                IssueDate = new IssueDateType { Value = factuur.Datum },
                DueDate = factuur.IsCreditfactuur ? null : new DueDateType { Value = factuur.UitersteBetaaldatum.Value },
                InvoiceTypeCode = new InvoiceTypeCodeType { Value = "380" },
                DocumentCurrencyCode = new DocumentCurrencyCodeType { Value = CurrencyID },
                BuyerReference = CreateBuyerReference(),
                InvoicePeriod = new[]
                {
                    new PeriodType
                    {
                        // The invoice period starts and ends on the invoice date itself, so it
                        // always covers a single day.
                        StartDate = new StartDateType { Value = factuur.Datum },
                        EndDate = new EndDateType { Value = factuur.Datum },
                    }
                },
                AdditionalDocumentReference = CreateDocumentReference(),
                AccountingSupplierParty = CreateSupplierParty(),
                AccountingCustomerParty = CreateCustomerParty(),
                PaymentMeans = CreatePaymentMeans(),
                PaymentTerms = CreatePaymentTerms(),
                TaxTotal = CreateTaxTotal(),
                AllowanceCharge = CreateAllowanceCharges(),
                LegalMonetaryTotal = CreateMonetaryTotal(),
                InvoiceLine = CreateInvoiceLines()
            };

            return invoiceType;
        }

        private BuyerReferenceType CreateBuyerReference()
        {
            // Whatever ToString returns for the Relatie becomes the buyer reference text.
            return new BuyerReferenceType { Value = factuur.Relatie.ToString() };
        }

        /// <summary>
        /// Embeds the PDF bytes in the invoice. The same name, built from the invoice reference, is
        /// used as both the document ID and the attachment filename; for reference 2024-001 both
        /// read "Factuur 2024-001.pdf".
        /// </summary>
        private DocumentReferenceType[] CreateDocumentReference()
        {
            if (pdfData == null)
            {
                return null;
            }

            return new[]
            {
                new DocumentReferenceType
                {
                    ID = new IDType { Value = $"Factuur {factuur.Referentie}.pdf" },
                    DocumentDescription =
                        new[]
                        {
                            new DocumentDescriptionType { Value = "Visuele presentatie van de factuur in PDF" }
                        },
                    Attachment = new AttachmentType
                    {
                        EmbeddedDocumentBinaryObject = 
                            new EmbeddedDocumentBinaryObjectType
                            {
                                mimeCode = "application/pdf",
                                filename = $"Factuur {factuur.Referentie}.pdf",
                                Value = pdfData
                            }
                    }
                }
            };
        }

        /// <summary>
        /// The supplier is always the issuing Entiteit; its Land must be set, because IsoCode2 is
        /// read from it directly.
        /// </summary>
        private SupplierPartyType CreateSupplierParty()
        {
            var supplierParty = new SupplierPartyType
            {
                Party = new PartyType
                {
                    PartyName = new[]
                    {
                        new PartyNameType { Name = new NameType1 { Value = factuur.Entiteit.Naam } },
                    },
                    PostalAddress = new AddressType
                    {
                        StreetName = new StreetNameType 
                        { 
                            Value = string.Format($"{factuur.Entiteit.Straat} {factuur.Entiteit.VolledigHuisnummer}").Trim()
                        },
                        CityName = new CityNameType { Value = factuur.Entiteit.Plaats },
                        PostalZone = new PostalZoneType { Value = factuur.Entiteit.Postcode },
                        Country = new CountryType
                        {
                            IdentificationCode = new IdentificationCodeType { Value = factuur.Entiteit.Land.IsoCode2 }
                        }
                    },
                    PartyTaxScheme = new[]
                    {
                        CreatePartyTaxScheme(factuur.Entiteit.BtwNummer, factuur.Entiteit.Land)
                    },
                    PartyLegalEntity = new[]
                    {
                        CreatePartyLegalEntity(factuur.Entiteit.Naam, factuur.Entiteit.KvkNummer)
                    },
                    Contact = new ContactType
                    {
                        Telephone = new TelephoneType { Value = factuur.Entiteit.Telefoonnummer },
                        ElectronicMail = new ElectronicMailType { Value = factuur.Entiteit.Email }
                    }
                },
            };

            return supplierParty;
        }

        /// <summary>
        /// Builds the buyer from the Relatie and its Klant. The tax scheme and legal entity come
        /// from the Klant, while name, phone and email come from the Relatie.
        /// </summary>
        private CustomerPartyType CreateCustomerParty()
        {
            // SingleOrDefault throws InvalidOperationException if the Relatie has more than one
            // address of type Factuur; with none, land stays null.
            RelatieAdres relatieAdres = factuur.Relatie.RelatieAdressen
                .SingleOrDefault(r => r.AdresType == AdresType.Factuur);
            Land land = relatieAdres?.Adres.Land;
            PartyType partyType = new PartyType
            {
                PartyIdentification = new[]
                {
                    new PartyIdentificationType
                    {
                        // The Klant's customer number is the party identification, so every
                        // Relatie passed in must have a Klant.
                        ID = new IDType { Value = factuur.Relatie.Klant.Klantnummer }
                    }
                },
                PartyName = new[]
                        {
                    new PartyNameType { Name = new NameType1 { Value = factuur.Relatie.Naam } },
                },
                PartyTaxScheme = new[]
                {
                    CreatePartyTaxScheme(factuur.Relatie.Klant.BtwIdentificatienummer, land),
                },
                PartyLegalEntity = new[]
                {
                    CreatePartyLegalEntity(factuur.Relatie.Naam, factuur.Relatie.Klant.KvkNummer)
                },
                Contact = new ContactType
                {
                    Telephone = new TelephoneType { Value = factuur.Relatie.Telefoonnummer },
                    ElectronicMail = new ElectronicMailType { Value = factuur.Relatie.Email }
                }
            };

            // The postal address picks, among all addresses that are not delivery addresses, the
            // one with the highest AdresTypeID. This selection is separate from the Factuur-type
            // lookup above. With only delivery addresses, or no addresses at all, PostalAddress
            // stays unset.
            RelatieAdres alternatiefAdres = factuur.Relatie.RelatieAdressen
                .Where(r => r.AdresType != AdresType.Aflever)
                .OrderByDescending(r => r.AdresTypeID)
                .FirstOrDefault();
            if (alternatiefAdres != null)
            {
                partyType.PostalAddress = CreateAddress(alternatiefAdres);
            }
            
            var customerParty = new CustomerPartyType { Party = partyType };

            return customerParty;
        }

        /// <summary>
        /// Turns one stored address into a UBL address, writing either a post box or a street line,
        /// never both.
        /// </summary>
        private AddressType CreateAddress(RelatieAdres relatieAdres)
        {
            var addressType = new AddressType();

            if (relatieAdres.Adres.IsPostbus)
            {
                // For a post box address, the Huisnummer field holds the box number, and no street
                // is written.
                addressType.Postbox = new PostboxType { Value = relatieAdres.Adres.Huisnummer };
            }
            else
            {
                addressType.StreetName =
                    new StreetNameType { Value = string.Format($"{relatieAdres.Adres.Straat} {relatieAdres.Adres.VolledigHuisnummer}").Trim() };
            }

            addressType.CityName = new CityNameType { Value = relatieAdres.Adres.Plaats };
            addressType.PostalZone = new PostalZoneType { Value = relatieAdres.Adres.Postcode };

            // The Country element is written only when the address has a Land, since a missing
            // Land would otherwise throw on IsoCode2.
            if (relatieAdres.Adres.Land != null)
            {
                addressType.Country = new CountryType
                {
                    IdentificationCode = new IdentificationCodeType { Value = relatieAdres.Adres.Land.IsoCode2 }
                };
            }

            return addressType;
        }

        /// <summary>
        /// Always returns exactly one payment means. Its account may be null when the bank account
        /// number can't be mapped, in which case only the payment code is written.
        /// </summary>
        private PaymentMeansType[] CreatePaymentMeans()
        {
            FinancialAccountType financialAccountType = CreateFinancialAccountType(factuur.Entiteit.Bankrekeningnummer);
            var paymentMeans = new PaymentMeansType
            {
                PaymentMeansCode = CreatePaymentMeansCodeType(),
                PayeeFinancialAccount = financialAccountType,
            };

            return new[] {paymentMeans};
        }

        /// <summary>
        /// Turns the Entiteit's account number into a payee account plus branch ID, or returns null
        /// at any of three checks: no number, a wrong length, or no Bic found.
        /// </summary>
        private FinancialAccountType CreateFinancialAccountType(string bankrekeningnummer)
        {
            if (bankrekeningnummer == null)
            {
                return null;
            }

            // All whitespace is stripped first, so "XX00 AAAA 0123 4567 89" becomes
            // "XX00AAAA0123456789", which is 18 characters long.
            bankrekeningnummer = new string(bankrekeningnummer.ToCharArray().Where(c => !char.IsWhiteSpace(c)).ToArray());
            // Only numbers exactly 18 characters long after stripping are accepted; any other
            // length drops the whole account, not just the BIC.
            if (bankrekeningnummer.Length != 18)
            {
                return null;
            }

            // The four characters at positions 4 to 7 are the lookup key; for "XX00AAAA0123456789"
            // that is "AAAA". The Bic code found for them fills the branch ID.
            Bic bic = BicService.GetBic(bankrekeningnummer.Substring(4, 4));
            if (bic == null)
            {
                return null;
            }

            var financialAccountType = new FinancialAccountType
            {
                ID = new IDType { Value = bankrekeningnummer },
                FinancialInstitutionBranch = new BranchType {ID = new IDType {Value = bic.Code}}
            };

            return financialAccountType;
        }

        private PaymentMeansCodeType CreatePaymentMeansCodeType()
        {
            var paymentMeansCodeType = new PaymentMeansCodeType
            {
                //30	Credit transfer. Geen zekerheid van voldoening
                //49	Debit invordering.Geen zekerheid van voldoening
                Value = factuur.IsIncasso ? "49" : "30"
            };

            return paymentMeansCodeType;
        }

        /// <summary>
        /// Returning null leaves PaymentTerms out of the invoice entirely.
        /// </summary>
        private PaymentTermsType[] CreatePaymentTerms()
        {
            return null;
        }

        /// <summary>
        /// A blank VAT number gives a null entry, so that PartyTaxScheme array holds a single null
        /// element, which is left out when serialized.
        /// </summary>
        private PartyTaxSchemeType CreatePartyTaxScheme(string btwNummer, Land land)
        {
            if (string.IsNullOrWhiteSpace(btwNummer))
            {
                return null;
            }

            var partyTaxSchemeType = new PartyTaxSchemeType
            {
                CompanyID = new CompanyIDType { Value = btwNummer },
                TaxScheme = CreateTaxScheme()
            };

            return partyTaxSchemeType;
        }

        /// <summary>
        /// RegistrationName is always set. CompanyID, with its fixed scheme ID, is added only when
        /// a non-blank KvK number is given.
        /// </summary>
        private PartyLegalEntityType CreatePartyLegalEntity(string naam, string kvkNummer)
        {
            var partyLegalEntityType = new PartyLegalEntityType
            {
                RegistrationName = new RegistrationNameType { Value = naam }
            };

            if (!string.IsNullOrWhiteSpace(kvkNummer))
            {
                partyLegalEntityType.CompanyID =
                    new CompanyIDType { schemeID = "0106", Value = kvkNummer };
            }

            return partyLegalEntityType;
        }

        /// <summary>
        /// Lists charges (opslag) first and then discounts (korting); within each group the order
        /// of OpslagKortingRegels is kept. Returns null when there are no such rows.
        /// </summary>
        private AllowanceChargeType[] CreateAllowanceCharges()
        {
            if (factuur.OpslagKortingRegels == null || !factuur.OpslagKortingRegels.Any())
            {
                return null;
            }

            List<AllowanceChargeType> allowanceChargeTypes = new List<AllowanceChargeType>();

            foreach (OpslagKortingRegel opslagKortingRegel in factuur.OpslagKortingRegels.Where(r => !r.IsKorting))
            {
                AllowanceChargeType allowanceChargeType = CreateAllowanceCharge(opslagKortingRegel);
                allowanceChargeTypes.Add(allowanceChargeType);
            }

            foreach (OpslagKortingRegel opslagKortingRegel in factuur.OpslagKortingRegels.Where(r => r.IsKorting))
            {
                AllowanceChargeType allowanceChargeType = CreateAllowanceCharge(opslagKortingRegel);
                allowanceChargeTypes.Add(allowanceChargeType);
            }

            return allowanceChargeTypes.ToArray();
        }

        /// <summary>
        /// Maps one surcharge or discount row onto an AllowanceCharge. ChargeIndicator is true for
        /// a surcharge and false for a discount.
        /// </summary>
        private AllowanceChargeType CreateAllowanceCharge(OpslagKortingRegel opslagKortingRegel)
        {
            var monetaryTotalType = new AllowanceChargeType
            {
                ChargeIndicator = new ChargeIndicatorType { Value = !opslagKortingRegel.IsKorting },
                AllowanceChargeReason = new[]
                {
                    new AllowanceChargeReasonType { Value = $"Factuur{(opslagKortingRegel.IsKorting ? "korting" : "opslag")} (BTW {(Math.Floor(opslagKortingRegel.BtwPercentage) == opslagKortingRegel.BtwPercentage ? ((int)opslagKortingRegel.BtwPercentage).ToString() : opslagKortingRegel.BtwPercentage.ToString("F2"))}%)" }
                },
                Amount = new AmountType2
                {
                    currencyID = CurrencyID,
                    Value = Math.Round(opslagKortingRegel.OpslagKortingBedrag, 2, MidpointRounding.AwayFromZero)
                },
                TaxCategory = new[]
                {
                    CreateTaxCategory(opslagKortingRegel.BtwCode.TypeIdentifier, opslagKortingRegel.BtwPercentage)
                }
            };

            return monetaryTotalType;
        }

        /// <summary>
        /// Every total is taken from a ready-made amount on the Factuur; nothing is summed from
        /// lines here. TaxInclusiveAmount and PayableAmount both come from Totaalbedrag.
        /// </summary>
        private MonetaryTotalType CreateMonetaryTotal()
        {
            var monetaryTotalType = new MonetaryTotalType
            {
                LineExtensionAmount = new LineExtensionAmountType
                    { Value = Math.Round(factuur.Bedrag, 2, MidpointRounding.AwayFromZero), currencyID = CurrencyID },
                TaxExclusiveAmount = new TaxExclusiveAmountType
                    { Value = Math.Round(factuur.BedragExBtw, 2, MidpointRounding.AwayFromZero), currencyID = CurrencyID },
                TaxInclusiveAmount = new TaxInclusiveAmountType
                    { Value = Math.Round(factuur.Totaalbedrag, 2, MidpointRounding.AwayFromZero), currencyID = CurrencyID },
                AllowanceTotalAmount = new AllowanceTotalAmountType
                    { Value = Math.Round(factuur.Kortingsbedrag, 2, MidpointRounding.AwayFromZero), currencyID = CurrencyID },
                ChargeTotalAmount = new ChargeTotalAmountType
                    { Value = Math.Round(factuur.Opslagbedrag, 2, MidpointRounding.AwayFromZero), currencyID = CurrencyID },
                PayableAmount = new PayableAmountType
                    { Value = Math.Round(factuur.Totaalbedrag, 2, MidpointRounding.AwayFromZero), currencyID = CurrencyID }
            };

            return monetaryTotalType;
        }

        /// <summary>
        /// Writes one invoice line per Factuurregel and numbers the lines again from 1 in output
        /// order.
        /// </summary>
        private InvoiceLineType[] CreateInvoiceLines()
        {
            var invoiceLineTypes = new List<InvoiceLineType>();

            // The result list is created before this check, but a null Factuurregels collection
            // still returns null. CreateUblData has already rejected both a null and an empty
            // collection.
            if (factuur.Factuurregels == null)
            {
                return null;
            }

            int volgnummer = 1;
            // OrderBy on a bool puts non-article lines (false) before article lines (true), and
            // each group is sorted by Volgnummer. For non-articles with Volgnummer 2 and 5 and an
            // article with Volgnummer 1, the line IDs become 1, 2 and 3 in that order.
            foreach (Factuurregel factuurregel in factuur.Factuurregels.OrderBy(f => f.IsArtikel)
                         .ThenBy(f => f.Volgnummer))
            {
                // The post-increment hands the current number to this line and then moves the
                // counter on, so the IDs run 1, 2, 3 and so on with no gaps.
                InvoiceLineType invoiceLineType = CreateInvoiceLine(volgnummer++, factuurregel.Omschrijving, factuurregel.Aantal, factuurregel.Eenheidsprijs, factuurregel.Bedrag, factuurregel.BtwCodePlusPercentage);
                invoiceLineTypes.Add(invoiceLineType);
            }

            return invoiceLineTypes.ToArray();
        }

        /// <summary>
        /// Builds one invoice line with a quantity, a rounded line amount and a unit price per
        /// single unit. The same fixed unit code is used for the quantity and the base quantity.
        /// </summary>
        private InvoiceLineType CreateInvoiceLine(int volgnummer, string omschrijving, decimal aantal, decimal eenheidsprijs, decimal bedrag, BtwCodePlusPercentage btwCodePlusPercentage)
        {
            var invoiceLineType = new InvoiceLineType
            {
                ID = new IDType { Value = volgnummer.ToString() },
                Note = null,
                InvoicedQuantity = new InvoicedQuantityType { Value = aantal, unitCode = "ZZ" },
                LineExtensionAmount = new LineExtensionAmountType
                    { Value = Math.Round(bedrag, 2, MidpointRounding.AwayFromZero), currencyID = CurrencyID },
                Item = new ItemType
                {
                    Name = new NameType1 { Value = omschrijving },
                    ClassifiedTaxCategory = new[]
                    {
                        CreateTaxCategory(btwCodePlusPercentage)
                    }
                },
                Price = new PriceType
                {
                    PriceAmount = new PriceAmountType
                        { Value = Math.Round(eenheidsprijs, 2, MidpointRounding.AwayFromZero), currencyID = CurrencyID },
                    BaseQuantity = new BaseQuantityType { unitCode = "ZZ", Value = 1 }
                }
            };

            return invoiceLineType;
        }

        /// <summary>
        /// Builds exactly one TaxTotal whose overall amount is the rounded BtwBedrag of the
        /// Factuur. Its subtotals come from BtwRegels, or a single fallback subtotal when BtwRegels
        /// is empty; a null BtwRegels omits the TaxTotal altogether.
        /// </summary>
        private TaxTotalType[] CreateTaxTotal()
        {
            if (factuur.BtwRegels == null)
            {
                return null;
            }

            TaxAmountType taxAmountType =
                new TaxAmountType
                    { Value = Math.Round(factuur.BtwBedrag, 2, MidpointRounding.AwayFromZero), currencyID = CurrencyID };

            var taxSubtotalTypes = new List<TaxSubtotalType>();

            // With no VAT rows, one 0% subtotal covers the whole amount excluding VAT. Its
            // category is reverse charge when IsBtwVerlegd is set, and the standard category
            // otherwise.
            if (!factuur.BtwRegels.Any())
            {
                PmBtwCodeTypeIdentifier pmBtwCodeTypeIdentifier = factuur.IsBtwVerlegd ? PmBtwCodeTypeIdentifier.BtwVerlegd : PmBtwCodeTypeIdentifier.BelastingPlichtig;
                var taxSubtotalType = new TaxSubtotalType
                {
                    TaxableAmount = new TaxableAmountType
                        { Value = Math.Round(factuur.BedragExBtw, 2, MidpointRounding.AwayFromZero), currencyID = CurrencyID },
                    TaxAmount = new TaxAmountType
                        { Value = Math.Round(0m, 2, MidpointRounding.AwayFromZero), currencyID = CurrencyID },
                    TaxCategory = CreateTaxCategory(pmBtwCodeTypeIdentifier, 0),
                };

                taxSubtotalTypes.Add(taxSubtotalType);
            }
            else
            {
                foreach (BtwRegel btwRegel in factuur.BtwRegels)
                {
                    var taxSubtotalType = new TaxSubtotalType
                    {
                        TaxableAmount = new TaxableAmountType
                            { Value = Math.Round(btwRegel.Bedrag, 2, MidpointRounding.AwayFromZero), currencyID = CurrencyID },
                        TaxAmount = new TaxAmountType
                            { Value = Math.Round(btwRegel.BtwBedrag, 2, MidpointRounding.AwayFromZero), currencyID = CurrencyID },
                        TaxCategory = CreateTaxCategory(
                            factuur.IsBtwVerlegd ? PmBtwCodeTypeIdentifier.BtwVerlegd
                                : btwRegel.BtwPercentage == 0 ? PmBtwCodeTypeIdentifier.Nultarief
                                : PmBtwCodeTypeIdentifier.BelastingPlichtig,
                            btwRegel.BtwPercentage)
                    };

                    taxSubtotalTypes.Add(taxSubtotalType);
                }
            }

            var taxTotalType = new TaxTotalType
            {
                TaxAmount = taxAmountType,
                TaxSubtotal = taxSubtotalTypes.ToArray()
            };

            return new[] { taxTotalType };
        }

        /// <summary>
        /// Overload for invoice lines: a missing percentage is treated as 0 before delegating.
        /// </summary>
        private TaxCategoryType CreateTaxCategory(BtwCodePlusPercentage btwCodePlusPercentage)
        {
            decimal btwPercentage = btwCodePlusPercentage.BtwPercentage.HasValue ? btwCodePlusPercentage.BtwPercentage.Value : 0;
            return CreateTaxCategory(btwCodePlusPercentage.BtwCode.TypeIdentifier, btwPercentage);
        }

        /// <summary>
        /// Builds a tax category from the internal BTW type and a percentage. For reverse charge
        /// the written Percent is forced to 0, whatever rate is passed in.
        /// </summary>
        private TaxCategoryType CreateTaxCategory(PmBtwCodeTypeIdentifier btwTypeID, decimal btwPercentage)
        {
            var taxCategoryType = new TaxCategoryType
            {
                ID = CreateTaxCategoryTypeID(btwTypeID),
                TaxScheme = CreateTaxScheme(),
                Percent = new PercentType1 { Value = btwTypeID == PmBtwCodeTypeIdentifier.BtwVerlegd ? 0 : btwPercentage }
            };

            // Only reverse-charge categories carry a tax exemption reason code, with fixed list
            // attributes.
            if (btwTypeID == PmBtwCodeTypeIdentifier.BtwVerlegd)
            {
                taxCategoryType.TaxExemptionReasonCode = new TaxExemptionReasonCodeType
                    { listAgencyID = "ZZZ", listID = "CWA 15577", Value = "AAM"};
            }

            return taxCategoryType;
        }

        /// <summary>
        /// Maps the three handled BTW types to the category letters S, Z and E. Any other enum
        /// value falls through the switch and leaves Value unset.
        /// </summary>
        private UblBtwCodeTypeIdentifier CreateTaxCategoryTypeID(PmBtwCodeTypeIdentifier btwTypeID)
        {
            var taxCategoryTypeID = new UblBtwCodeTypeIdentifier();
            switch (btwTypeID)
            {
                case PmBtwCodeTypeIdentifier.BelastingPlichtig:
                    taxCategoryTypeID.Value = "S";
                    break;
                case PmBtwCodeTypeIdentifier.Nultarief:
                    taxCategoryTypeID.Value = "Z";
                    break;
                case PmBtwCodeTypeIdentifier.BtwVerlegd:
                    taxCategoryTypeID.Value = "E";
                    break;
            }

            return taxCategoryTypeID;
        }

        /// <summary>
        /// Every party tax scheme and every tax category gets its own new TaxScheme object with the
        /// ID "VAT".
        /// </summary>
        private TaxSchemeType CreateTaxScheme()
        {
            var taxSchemeType = new TaxSchemeType { ID = new IDType { Value = "VAT" } };

            return taxSchemeType;
        }

        /// <summary>
        /// Serializes straight into an XmlDocument through a navigator writer, so the in-memory
        /// document can be validated before any text is produced.
        /// </summary>
        private XmlDocument CreateXmlDocument(InvoiceType invoiceType)
        {
            var xmlDocument = new XmlDocument { PreserveWhitespace = true };
            using (XmlWriter xmlWriter = xmlDocument.CreateNavigator().AppendChild())
            {
                // Registers the xsi, cbc and cac prefixes so the serializer uses these prefixes
                // for its namespaces instead of generated ones.
                var xmlSerializerNamespaces = new XmlSerializerNamespaces();
                xmlSerializerNamespaces.Add("xsi", "http://www.w3.org/2001/XMLSchema-instance");
                xmlSerializerNamespaces.Add("cbc", "urn:oasis:names:specification:ubl:schema:xsd:CommonBasicComponents-2");
                xmlSerializerNamespaces.Add("cac", "urn:oasis:names:specification:ubl:schema:xsd:CommonAggregateComponents-2");

                var xmlSerializer = new XmlSerializer(typeof(InvoiceType));
                // The using block disposes the writer after serialization, which completes the
                // appended content in the XmlDocument before it is returned.
                xmlSerializer.Serialize(xmlWriter, invoiceType, xmlSerializerNamespaces);
            }

            return xmlDocument;
        }

        /// <summary>
        /// Validates from the root node against the shared schema set. Only Error-severity messages
        /// are collected, so warnings never make CreateUblData fail.
        /// </summary>
        private List<string> Validate(XmlDocument xmlDocument)
        {
            var errors = new List<string>();

            var xPathNavigator = xmlDocument.CreateNavigator();
            xPathNavigator.MoveToRoot();
            xPathNavigator.CheckValidity(UblSchemaSet, (sender, e) =>
            {
                if (e.Severity == XmlSeverityType.Error)
                {
                    errors.Add(e.Message);
                }
            });

            // Returns null instead of an empty list when there were no errors; callers must handle
            // both null and an empty list.
            return errors.Count <= 0 ? null : errors;
        }

        /// <summary>
        /// Adds the XML declaration only now, after validation, and then writes the document as
        /// indented text. The document passed in is changed by this, since the declaration node
        /// stays in it.
        /// </summary>
        private string CreateXml(XmlDocument xmlDocument)
        {
            XmlDeclaration xmlDeclaration = xmlDocument.CreateXmlDeclaration("1.0", "UTF-8", null);
            xmlDocument.InsertBefore(xmlDeclaration, xmlDocument.DocumentElement);

            var stringBuilder = new StringBuilder();
            var xmlWriterSettings = new XmlWriterSettings { Indent = true };
            using (XmlWriter xmlWriter = XmlWriter.Create(stringBuilder, xmlWriterSettings))
            {
                xmlDocument.WriteTo(xmlWriter);
            }

            return stringBuilder.ToString();
        }

        /// <summary>
        /// Loads every embedded UBL 2.1 XSD into one set and compiles it. Compile resolves the
        /// imports between the modules, so the main Invoice schema can check elements from the
        /// component namespaces.
        /// </summary>
        private static XmlSchemaSet CreateSchemaSet()
        {
            var schemaSet = new XmlSchemaSet();

            // A null target namespace lets each schema's own targetNamespace be used.
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.maindoc.UBL-Invoice-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.CCTS_CCT_SchemaModule-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.UBL-CommonAggregateComponents-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.UBL-CommonBasicComponents-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.UBL-CommonExtensionComponents-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.UBL-CommonSignatureComponents-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.UBL-CoreComponentParameters-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.UBL-QualifiedDataTypes-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.UBL-ExtensionContentDataType-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.UBL-SignatureAggregateComponents-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.UBL-SignatureBasicComponents-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.UBL-UnqualifiedDataTypes-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.UBL-XAdESv132-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.UBL-XAdESv141-2.1.xsd"));
            schemaSet.Add(null, ReadXsd("PM_Facturatie.UBL.UBL_2._1.xsd.common.UBL-xmldsig-core-schema-2.1.xsd"));

            schemaSet.Compile();

            return schemaSet;
        }

        /// <summary>
        /// Reads an XSD from the resources embedded in the assembly that holds this class. If the
        /// name doesn't match an embedded resource, GetManifestResourceStream returns null, so no
        /// schema can be read.
        /// </summary>
        private static XmlTextReader ReadXsd(string resourceName)
        {
            return new XmlTextReader(Assembly.GetExecutingAssembly().GetManifestResourceStream(resourceName));
        }
    }
}
