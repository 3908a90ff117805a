/*
 * Translates between the library's public types and the registry API's Dutch-named wire shapes, in
 * both directions. For requests, MapToQueryParameters turns SearchOptions plus paging values into
 * a multi-valued parameter dictionary, which ToQueryString then encodes. For responses, search
 * results, base profiles, owners, establishments and error bodies are converted into domain
 * objects. Small shared helpers decode "ja"/"nee" indicators, yyyyMMdd date strings, address type
 * codes and entry type codes. Display lines for domestic search addresses are composed here, while
 * full address records already carry them. Every mapper rejects a null root argument, but the
 * three collection mappers treat a null collection as empty.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Text;

using Dto = BRANODEX.Kvk.DataTransfer;

namespace BRANODEX.Kvk;

internal static class Mapper
{
    #region Query Parameters

    /// <summary>
    /// Only options that are set are added: strings when non-empty, numbers when non-null, and the
    /// inactive flag only when true, so everything left out falls to the service's defaults. Each
    /// key maps to an array so that one key can carry several values, as the entry type filter
    /// does.
    /// </summary>
    public static IDictionary<string, string[]> MapToQueryParameters(this SearchOptions options, int pageNumber, int pageSize)
    {
        if (options == null)
        {
            throw new ArgumentNullException(nameof(options));
        }

        var queryParameters = new Dictionary<string, string[]>();
        Func<EntryType, string> mapToString = entryType => entryType.MapToString();

        if (!string.IsNullOrEmpty(options.KvkNumber))
        {
            queryParameters.Add("kvkNummer", new string[] { options.KvkNumber! });
        }

        if (!string.IsNullOrEmpty(options.LegalEntityAndPartnershipNumber))
        {
            queryParameters.Add("rsin", new string[] { options.LegalEntityAndPartnershipNumber! });
        }

        if (!string.IsNullOrEmpty(options.EstablishmentNumber))
        {
            queryParameters.Add("vestigingsnummer", new string[] { options.EstablishmentNumber! });
        }

        if (!string.IsNullOrEmpty(options.TradeName))
        {
            queryParameters.Add("naam", new string[] { options.TradeName! });
        }

        if (!string.IsNullOrEmpty(options.Street))
        {
            queryParameters.Add("straatnaam", new string[] { options.Street! });
        }

        if (options.HouseNumber != null)
        {
            queryParameters.Add("huisnummer", new string[] { options.HouseNumber!.ToString()! });
        }

        if (!string.IsNullOrEmpty(options.HouseLetter))
        {
            queryParameters.Add("huisletter", new string[] { options.HouseLetter! });
        }

        if (options.PostBoxNumber != null)
        {
            queryParameters.Add("postbusnummer", new string[] { options.PostBoxNumber!.ToString()! });
        }

        if (!string.IsNullOrEmpty(options.PostalCode))
        {
            queryParameters.Add("postcode", new string[] { options.PostalCode! });
        }

        if (!string.IsNullOrEmpty(options.City))
        {
            queryParameters.Add("plaats", new string[] { options.City! });
        }

        // Each selected entry type becomes its own value under the single key "type". An undefined
        // enum value throws from MapToString.
        if (options.EntryTypes.Any())
        {
            var queryValues = options.EntryTypes.Select(mapToString).ToArray();
            queryParameters.Add("type", queryValues);
        }

        if (options.IncludeInactive)
        {
            // bool.TrueString is "True", lowered here to "true".
            queryParameters.Add("inclusiefInactieveRegistraties", new string[] { bool.TrueString.ToLowerInvariant() });
        }

        // Page 1 and any lower number are left out, so the service returns its first page.
        if (pageNumber > 1)
        {
            queryParameters.Add("pagina", new string[] { pageNumber.ToString() });
        }

        // Zero and negative sizes are also omitted. Example: pageSize 25 adds
        // resultatenPerPagina=25, while pageSize 10 adds nothing.
        if (pageSize > 0 && pageSize != 10) // The default page size is 10.
        {
            queryParameters.Add("resultatenPerPagina", new string[] { pageSize.ToString() });
        }

        return queryParameters;
    }

    /// <summary>
    /// Writes every value of every key as a URL-encoded key=value pair, joined by '&amp;' and with
    /// no leading '?'. Example: kvkNummer → ["123"] and type → ["hoofdvestiging", "rechtspersoon"]
    /// give kvkNummer=123&amp;type=hoofdvestiging&amp;type=rechtspersoon. An empty dictionary, or
    /// keys whose arrays are empty, give an empty string.
    /// </summary>
    public static string ToQueryString(this IDictionary<string, string[]> parameters)
    {
        if (parameters == null)
        {
            throw new ArgumentNullException(nameof(parameters));
        }

        var output = new StringBuilder();
        // Tracks whether a separator is needed, so that no '&' appears before the first pair.
        bool first = true;

        foreach (var key in parameters.Keys)
        {
            if (parameters.TryGetValue(key, out string[]? values))
            {
                foreach (var value in values)
                {
                    if (!first)
                    {
                        output.Append('&');
                    }
                    else
                    {
                        first = false;
                    }

                    output.Append(WebUtility.UrlEncode(key));
                    output.Append('=');
                    output.Append(WebUtility.UrlEncode(value));
                }
            }
        }

        return output.ToString();
    }
    #endregion

    #region EntryType

    /// <summary>
    /// Values outside the enum throw ArgumentException, and defined values that have no wire code
    /// here throw NotSupportedException. The three codes are the inverse of MapToEntryType.
    /// </summary>
    public static string MapToString(this EntryType entryType)
    {
        if (!Enum.IsDefined(typeof(EntryType), entryType))
        {
            throw new ArgumentException($"Entry Type Not Defined: {entryType}");
        }

        return entryType switch
        {
            EntryType.MainEstablishment => "hoofdvestiging",
            EntryType.AdditionalEstablishment => "nevenvestiging",
            EntryType.LegalEntity => "rechtspersoon",

            _ => throw new NotSupportedException($"Entry Type Not Supported: {entryType}"),
        };
    }

    #endregion

    #region Zoeken

    /// <summary>
    /// Maps every item eagerly with ToArray, so an unknown entry type in any single item makes the
    /// whole result fail.
    /// </summary>
    public static Result<SearchResult> ToResult(this Dto.Zoeken.Resultaat resultaat)
    {
        if (resultaat == null)
        {
            throw new ArgumentNullException(nameof(resultaat));
        }

        var results = resultaat.Resultaten
            .Select(
                resultaatItem => resultaatItem.MapToSearchResult()
            )
            .ToArray();

        // Caps the reported total at 1000: a service total of 2500 is reported as 1000, while a
        // total of 40 stays 40.
        var totalSize = Math.Min(resultaat.Totaal, 1000);

        return Result<SearchResult>.CreateSuccessResult(results, totalSize);
    }

    /// <summary>
    /// The address is optional: an item without Adres yields a null address, while an unknown or
    /// empty Type throws from MapToEntryType.
    /// </summary>
    public static SearchResult MapToSearchResult(this Dto.Zoeken.ResultaatItem item)
    {
        if (item == null)
        {
            throw new ArgumentNullException(nameof(item));
        }

        return new SearchResult(
            type: item.Type.MapToEntryType(),

            kvkNumber: item.KvkNummer,
            legalEntityAndPartnershipNumber: item.Rsin,
            establishmentNumber: item.Vestigingsnummer,

            tradeName: item.Naam,

            address: item.Adres?.ToAddress(),
            formerTradeName: item.VervallenNaam);
    }

    #endregion

    #region Address

    /// <summary>
    /// A domestic address takes precedence. The foreign one is used only when no domestic address
    /// is present, and when neither is present the result is null.
    /// </summary>
    public static Address ToAddress(this Dto.Zoeken.Adres adres)
    {
        if (adres == null)
        {
            throw new ArgumentNullException(nameof(adres));
        }

        return
            adres.BinnenlandsAdres?.ToDomesticAddress() ??
            adres.BuitenlandsAdres?.ToForeignAddress()!;
    }

    /// <summary>
    /// The country is fixed to Nederland. The suffix, addition and region fields, which this wire
    /// shape does not carry, stay null, and the three display strings are built by the helpers
    /// below.
    /// </summary>
    public static Address ToDomesticAddress(this Dto.Zoeken.BinnenlandsAdres adres)
    {
        if (adres == null)
        {
            throw new ArgumentNullException(nameof(adres));
        }

        var country = "Nederland";

        var addressLine1 = adres.ToAddressLine1();
        var addressLine2 = adres.ToAddressLine2();
        var fullAddress = adres.ToFullAddress();

        return new Address(
            type: adres.Type.MapToAddressType(),
            street: adres.Straatnaam,
            houseNumber: adres.Huisnummer,
            houseNumberSuffix: null, // Not Supported
            houseLetter: adres.Huisletter,
            houseNumberAdditional: null, // Not Supported
            postalCode: adres.Postcode,
            postBoxNumber: adres.Postbusnummer,
            city: adres.Plaats,
            fullAddress: fullAddress,
            streetHouseNumber: addressLine1,
            postalCodeCity: addressLine2,
            region: null, // Not Supported 
            country: country,
            isProtected: false);
    }

    /// <summary>
    /// A post box replaces the street line entirely, so post box 123 gives "Postbus 123". Otherwise
    /// the street is followed by a space, the house number and any letter, with no space before the
    /// letter: number 12 with letter "a" ends in " 12a". A missing or zero house number leaves just
    /// the street.
    /// </summary>
    private static string ToAddressLine1(this Dto.Zoeken.BinnenlandsAdres adres)
    {
        if (adres == null)
        {
            throw new ArgumentNullException(nameof(adres));
        }

        var output = new StringBuilder();

        if (adres.Postbusnummer != null)
        {
            output.Append("Postbus ");
            output.Append(adres.Postbusnummer);
        }
        else
        {
            output.Append(adres.Straatnaam);

            if (adres.Huisnummer != null && adres.Huisnummer > 0)
            {
                output.Append(" ");
                output.Append(adres.Huisnummer);

                if (!string.IsNullOrEmpty(adres.Huisletter))
                {
                    output.Append(adres.Huisletter);
                }
            }
        }

        return output.ToString();
    }

    /// <summary>
    /// Writes the postal code, one space, then the city. A postal code that itself contains a space
    /// gets two spaces before the city, so four digits, a space and two letters read as "1234 AB
    /// city". Without a postal code, only the city appears.
    /// </summary>
    private static string ToAddressLine2(this Dto.Zoeken.BinnenlandsAdres adres)
    {
        if (adres == null)
        {
            throw new ArgumentNullException(nameof(adres));
        }

        var output = new StringBuilder();

        if (!string.IsNullOrEmpty(adres.Postcode))
        {
            output.Append(adres.Postcode);
            output.Append(" ");

            if (adres.Postcode.IndexOf(' ') != -1)
            {
                // When postal code contains whitespace, add an extra.
                output.Append(" ");
            }
        }

        output.Append(adres.Plaats);

        return output.ToString();
    }

    /// <summary>
    /// Joins the two display lines with ", ", so the separator appears even when both lines are
    /// empty.
    /// </summary>
    private static string ToFullAddress(this Dto.Zoeken.BinnenlandsAdres adres)
    {
        if (adres == null)
        {
            throw new ArgumentNullException(nameof(adres));
        }

        var output = new StringBuilder();

        var addressLine1 = adres.ToAddressLine1();
        output.Append(addressLine1);

        output.Append(", ");

        var addressLine2 = adres.ToAddressLine2();
        output.Append(addressLine2);

        return output.ToString();
    }

    /// <summary>
    /// The foreign shape arrives with preformatted lines, so only the display fields and the
    /// country are filled and every structured part stays null.
    /// </summary>
    public static Address ToForeignAddress(this Dto.Zoeken.BuitenlandsAdres adres)
    {
        if (adres == null)
        {
            throw new ArgumentNullException(nameof(adres));
        }

        var fullAddress = adres.ToFullAddress();

        var street = adres.StraatHuisnummer;
        var postalCode = adres.PostcodeWoonplaats;

        var country = adres.Land;

        return new Address(
            type: adres.Type.MapToAddressType(),
            street: null,
            houseNumber: null,
            houseNumberSuffix: null,
            houseLetter: null,
            houseNumberAdditional: null,
            postalCode: null,
            postBoxNumber: null,
            city: null,
            fullAddress: fullAddress,
            streetHouseNumber: street,
            postalCodeCity: postalCode,
            region: null,
            country: country,
            isProtected: false);
    }

    /// <summary>
    /// Joins the street line, the postal code line and the country with ", ". A null part leaves
    /// its slot empty but keeps its separators.
    /// </summary>
    private static string ToFullAddress(this Dto.Zoeken.BuitenlandsAdres adres)
    {
        if (adres == null)
        {
            throw new ArgumentNullException(nameof(adres));
        }

        var output = new StringBuilder();

        output.Append(adres.StraatHuisnummer);
        output.Append(", ");

        output.Append(adres.PostcodeWoonplaats);
        output.Append(", ");

        output.Append(adres.Land);

        return output.ToString();
    }

    /// <summary>
    /// Null or empty codes throw ArgumentNullException, and any other unrecognised code throws
    /// NotSupportedException, so an unknown code fails rather than falling back to a default.
    /// </summary>
    public static EntryType MapToEntryType(this string type)
    {
        if (string.IsNullOrEmpty(type))
        {
            throw new ArgumentNullException(nameof(type));
        }
        
        return type switch
        {
            "hoofdvestiging" => EntryType.MainEstablishment,
            "nevenvestiging" => EntryType.AdditionalEstablishment,
            "rechtspersoon" => EntryType.LegalEntity,

            _ => throw new NotSupportedException("Entry Type Not Supported: " + type),
        };
    }

    #endregion

    #region Basisprofiel

    /// <summary>
    /// Trade names are ordered by their sequence number. A missing registration block leaves the
    /// commencement and termination dates null.
    /// </summary>
    public static BaseProfile MapToBaseProfile(this Dto.Basisprofiel basisprofiel)
    {
        if (basisprofiel == null)
        {
            throw new ArgumentNullException(nameof(basisprofiel));
        }

        return new BaseProfile(
            kvkNumber: basisprofiel.KvkNummer,
            name: basisprofiel.Naam,
            statutoryName: basisprofiel.StatutaireNaam,
            tradeNames: basisprofiel.Handelsnamen.MapToTradeNames(),
            businessActivities: basisprofiel.SbiActiviteiten.MapToBusinessActivities(),
            totalWorkingPersons: basisprofiel.TotaalWerkzamePersonen,
            isNotSuitableForMailing: basisprofiel.IndNonMailing.MapToBoolean(),
            registerDate: basisprofiel.FormeleRegistratiedatum?.MapToDateTimeOffset(),
            commencementDate: basisprofiel.MaterieleRegistratie?.DatumAanvang?.MapToDateTimeOffset(),
            terminationDate: basisprofiel.MaterieleRegistratie?.DatumEinde?.MapToDateTimeOffset());
    }

    #endregion

    #region Eigenaar

    public static Owner MapToOwner(this Dto.Eigenaar eigenaar)
    {
        if (eigenaar == null)
        {
            throw new ArgumentNullException(nameof(eigenaar));
        }

        return new Owner(
            legalEntityAndPartnershipNumber: eigenaar.Rsin,
            legalForm: eigenaar.Rechtsvorm,
            extendedLegalForm: eigenaar.UitgebreideRechtsvorm);
    }

    #endregion

    #region Vestiging

    /// <summary>
    /// MapToDateTimeOffset accepts null itself, so the formal registration date needs no
    /// null-conditional. The ?. on MaterieleRegistratie only guards against a missing registration
    /// block, and websites are passed through as received.
    /// </summary>
    public static Establishment MapToEstablishment(this Dto.Vestiging vestiging)
    {
        if (vestiging == null)
        {
            throw new ArgumentNullException(nameof(vestiging));
        }

        return new Establishment(
            establishmentNumber: vestiging.Vestigingsnummer,
            kvkNumber: vestiging.KvkNummer,

            isNotSuitableForMailing: vestiging.IndNonMailing.MapToBoolean(),
            totalWorkingPersons: vestiging.TotaalWerkzamePersonen,
            fullTimeWorkingPersons: vestiging.VoltijdWerkzamePersonen,
            partTimeWorkingPersons: vestiging.DeeltijdWerkzamePersonen,

            addresses: vestiging.Adressen.MapToAddresses(),
            websites: vestiging.Websites,

            isMainEstablishment: vestiging.IndHoofdvestiging.MapToBoolean(),
            isCommercialEstablishment: vestiging.IndCommercieleVestiging.MapToBoolean(),

            registerDate: vestiging.FormeleRegistratiedatum.MapToDateTimeOffset(),
            commencementDate: vestiging.MaterieleRegistratie?.DatumAanvang.MapToDateTimeOffset(),
            terminationDate: vestiging.MaterieleRegistratie?.DatumEinde.MapToDateTimeOffset());
    }

    /// <summary>
    /// VolledigAdres is passed as one preformatted address string rather than as a mapped Address.
    /// </summary>
    public static BaseEstablishment MapToBaseEstablishment(this Dto.VestigingBasis vestigingBasis)
    {
        if (vestigingBasis == null)
        {
            throw new ArgumentNullException(nameof(vestigingBasis));
        }

        return new BaseEstablishment(
            establishmentNumber: vestigingBasis.Vestigingsnummer,
            kvkNumber: vestigingBasis.KvkNummer,
            tradeName: vestigingBasis.EersteHandelsnaam,
            address: vestigingBasis.VolledigAdres,
            isMainEstablishment: vestigingBasis.IndHoofdvestiging.MapToBoolean(),
            isCommercialEstablishment: vestigingBasis.IndCommercieleVestiging.MapToBoolean(),
            isAddressProtected: vestigingBasis.IndAdresAfgeschermd.MapToBoolean());
    }

    #endregion

    #region Handelsnaam

    /// <summary>
    /// Orders the names by Volgorde before projecting them. The result is a deferred LINQ query
    /// that runs when the caller enumerates it.
    /// </summary>
    public static IEnumerable<string> MapToTradeNames(this IEnumerable<Dto.Handelsnaam> handelsnamen)
    {
        if (handelsnamen == null)
        {
            return Array.Empty<string>();
        }

        return handelsnamen
            .OrderBy(
                h => h.Volgorde
            )
            .Select(
                handelsnaam => handelsnaam.Naam
            );
    }

    #endregion

    #region Sbi-activiteit

    /// <summary>
    /// Also deferred, so an unsupported indicator inside an activity throws only when the sequence
    /// is enumerated.
    /// </summary>
    public static IEnumerable<BusinessActivity> MapToBusinessActivities(this IEnumerable<Dto.SbiActiviteit> sbiActiviteiten)
    {
        if (sbiActiviteiten == null)
        {
            return Array.Empty<BusinessActivity>();
        }

        return sbiActiviteiten
            .Select(
                sbiActiviteit => sbiActiviteit.MapToBusinessActivity()
            );
    }

    public static BusinessActivity MapToBusinessActivity(this Dto.SbiActiviteit sbiActiviteit)
    {
        if (sbiActiviteit == null)
        {
            throw new ArgumentNullException(nameof(sbiActiviteit));
        }

        return new BusinessActivity(
            sbiCode: sbiActiviteit.SbiCode,
            sbiDescription: sbiActiviteit.SbiOmschrijving,
            isMainActivity: sbiActiviteit.IndHoofdactiviteit.MapToBoolean());
    }

    #endregion

    #region Adres

    /// <summary>
    /// Deferred like the other collection mappers, so a null item throws only when enumeration
    /// reaches it.
    /// </summary>
    public static IEnumerable<Address> MapToAddresses(this IEnumerable<Dto.Adres> adressen)
    {
        if (adressen == null)
        {
            return Array.Empty<Address>();
        }

        return adressen
            .Select(
                adres => adres.MapToAddress()
            );
    }

    /// <summary>
    /// Unlike the search-result address, this wire shape carries every part, including the display
    /// lines, so each field is copied directly.
    /// </summary>
    public static Address MapToAddress(this Dto.Adres adres)
    {
        if (adres == null)
        {
            throw new ArgumentNullException(nameof(adres));
        }

        return new Address(
            type: adres.Type.MapToAddressType(),
            street: adres.Straatnaam,
            houseNumber: adres.Huisnummer,
            houseNumberSuffix: adres.HuisnummerToevoeging,
            houseLetter: adres.Huisletter,
            houseNumberAdditional: adres.AanduidingBijHuisnummer,
            postalCode: adres.Postcode,
            postBoxNumber: adres.Postbusnummer,
            city: adres.Plaats,
            fullAddress: adres.VolledigAdres,
            streetHouseNumber: adres.StraatHuisnummer,
            postalCodeCity: adres.PostcodeWoonplaats,
            region: adres.Regio,
            country: adres.Land,
            isProtected: adres.IndAfgeschermd.MapToBoolean());
    }

    /// <summary>
    /// Never throws: null, or any code other than the two known ones, becomes Unknown.
    /// </summary>
    public static AddressType MapToAddressType(this string? type)
    {
        return type switch
        {
            "correspondentieadres" => AddressType.Correspondence,
            "bezoekadres" => AddressType.Visit,
            _ => AddressType.Unknown,
        };
    }

    #endregion

    #region Boolean

    /// <summary>
    /// The match ignores case, so "Ja" and "JA" give true, while "nee" or null give false. Any
    /// other text, including an empty string, throws NotSupportedException.
    /// </summary>
    public static bool MapToBoolean(this string? indicator)
    {
        return indicator?.ToLowerInvariant() switch
        {
            "ja" => true,
            "nee" or null => false,
            _ => throw new NotSupportedException("Indicator Not Supported: " + indicator),
        };
    }
    #endregion

    #region DateTimeOffset

    /// <summary>
    /// Parses a yyyyMMdd string in which the month or day may be 00 for a partly known date. Null
    /// or empty input, or a year that is 0 or not numeric, gives null. Input shorter than eight
    /// characters throws from Substring, and an impossible date, such as day 31 in a 30-day month,
    /// throws from the DateTime constructor.
    /// </summary>
    public static DateTimeOffset? MapToDateTimeOffset(this string? datum)
    {
        if (string.IsNullOrEmpty(datum))
        {
            return default;
        }

        // Attempt to parse the year.

        bool success = int.TryParse(datum.Substring(0, 4), out int year);

        if (!success || year == 0)
        {
            return default;
        }

        // Attempt to parse the month.

        success = int.TryParse(datum.Substring(4, 2), out int month);

        // A non-numeric month is treated the same way.
        if (!success || month == 0)
        {
            // When the month has been defined as '00', set to the first day of the year.
            month = 1;
        }

        // Attempt to parse the day.

        success = int.TryParse(datum.Substring(6, 2), out int day);

        // A non-numeric day is treated like 00 as well.
        if (!success || day == 0)
        {
            // When the day has been defined as '00', set to the first day of the month.
            day = 1;
        }

        var value = new DateTime(year, month, day);

        // The offset is taken for the parsed date itself in Central European time, so a winter
        // date gets +01:00 and a summer date gets +02:00 under daylight saving time.
        var tz = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
        var utcOffset = tz.GetUtcOffset(value);

        return new DateTimeOffset(value, utcOffset);
    }
    #endregion

    #region Validation

    /// <summary>
    /// Materialises every Fouten entry into Error values at once; a null entry throws
    /// ArgumentNullException from ToError.
    /// </summary>
    public static IEnumerable<Error> ToErrors(this Dto.Error error)
    {
        if (error == null)
        {
            throw new ArgumentNullException(nameof(error));
        }

        return error.Fouten
            .Select(
                fout => fout.ToError()
            )
            .ToArray();
    }

    private static Error ToError(this Dto.Fout fout)
    {
        if (fout == null)
        {
            throw new ArgumentNullException(nameof(fout));
        }

        return new Error(fout.Code, fout.Omschrijving);
    }

    #endregion
}
