using System;
using System.Collections.Generic;
using System.Linq;

namespace BRANODEX.Kvk;

/// <summary>
/// The kinds of register entries a search can return. BranchEstablishment and LegalPerson are the
/// names the user interface uses for AdditionalEstablishment and LegalEntity.
/// </summary>
public enum EntryType
{
    MainEstablishment,
    AdditionalEstablishment,
    LegalEntity,
    BranchEstablishment = AdditionalEstablishment,
    LegalPerson = LegalEntity,
}

public enum AddressType
{
    Unknown,
    Correspondence,
    Visit,
}

/// <summary>
/// Search criteria; only the criteria that are set are sent.
/// </summary>
public class SearchOptions
{
    public string? KvkNumber { get; set; }

    public string? LegalEntityAndPartnershipNumber { get; set; }

    public string? EstablishmentNumber { get; set; }

    public string? TradeName { get; set; }

    public string? Street { get; set; }

    public int? HouseNumber { get; set; }

    public string? HouseLetter { get; set; }

    public int? PostBoxNumber { get; set; }

    public string? PostalCode { get; set; }

    public string? City { get; set; }

    public IEnumerable<EntryType> EntryTypes { get; set; } = Array.Empty<EntryType>();

    public bool IncludeInactive { get; set; }
}

public class SearchResult
{
    public SearchResult(EntryType type, string kvkNumber, string? legalEntityAndPartnershipNumber, string? establishmentNumber, string? tradeName, Address? address, string? formerTradeName)
    {
        Type = type;
        KvkNumber = kvkNumber;
        LegalEntityAndPartnershipNumber = legalEntityAndPartnershipNumber;
        EstablishmentNumber = establishmentNumber;
        TradeName = tradeName;
        Address = address;
        FormerTradeName = formerTradeName;
    }

    public EntryType Type { get; }

    public string KvkNumber { get; }

    public string? LegalEntityAndPartnershipNumber { get; }

    public string? EstablishmentNumber { get; }

    public string? TradeName { get; }

    public Address? Address { get; }

    public string? FormerTradeName { get; }
}

public class Address
{
    public Address(AddressType type, string? street, int? houseNumber, string? houseNumberSuffix, string? houseLetter, string? houseNumberAdditional, string? postalCode, int? postBoxNumber, string? city, string? fullAddress, string? streetHouseNumber, string? postalCodeCity, string? region, string? country, bool isProtected)
    {
        Type = type;
        Street = street;
        HouseNumber = houseNumber;
        HouseNumberSuffix = houseNumberSuffix;
        HouseLetter = houseLetter;
        HouseNumberAdditional = houseNumberAdditional;
        PostalCode = postalCode;
        PostOfficeBoxNumber = postBoxNumber;
        City = city;
        FullAddress = fullAddress;
        StreetHouseNumber = streetHouseNumber;
        PostalCodeCity = postalCodeCity;
        StateRegion = region;
        Country = country;
        IsProtected = isProtected;
    }

    public AddressType Type { get; }

    public string? Street { get; }

    public int? HouseNumber { get; }

    public string? HouseNumberSuffix { get; }

    public string? HouseLetter { get; }

    public string? HouseNumberAdditional { get; }

    public string? PostalCode { get; }

    public int? PostOfficeBoxNumber { get; }

    public string? City { get; }

    public string? FullAddress { get; }

    public string? StreetHouseNumber { get; }

    public string? PostalCodeCity { get; }

    public string? StateRegion { get; }

    public string? Country { get; }

    public bool IsProtected { get; }

    public override string? ToString() => FullAddress;
}

public class BaseProfile
{
    public BaseProfile(string kvkNumber, string? name, string? statutoryName, IEnumerable<string> tradeNames, IEnumerable<BusinessActivity> businessActivities, int? totalWorkingPersons, bool isNotSuitableForMailing, DateTimeOffset? registerDate, DateTimeOffset? commencementDate, DateTimeOffset? terminationDate)
    {
        KvkNumber = kvkNumber;
        Name = name;
        StatutoryName = statutoryName;
        TradeNames = tradeNames.ToArray();
        Activities = businessActivities.ToArray();
        NumberOfEmployees = totalWorkingPersons;
        IsNotSuitableForMailing = isNotSuitableForMailing;
        RegisteredOn = registerDate;
        StartedOn = commencementDate;
        EndedOn = terminationDate;
    }

    public string KvkNumber { get; }

    public string? Name { get; }

    public string? StatutoryName { get; }

    public IEnumerable<string> TradeNames { get; }

    public IEnumerable<BusinessActivity> Activities { get; }

    public int? NumberOfEmployees { get; }

    public bool IsNotSuitableForMailing { get; }

    public DateTimeOffset? RegisteredOn { get; }

    public DateTimeOffset? StartedOn { get; }

    public DateTimeOffset? EndedOn { get; }
}

public class BusinessActivity
{
    public BusinessActivity(string sbiCode, string? sbiDescription, bool isMainActivity)
    {
        Code = sbiCode;
        Description = sbiDescription;
        IsPrimary = isMainActivity;
    }

    public string Code { get; }

    public string? Description { get; }

    public bool IsPrimary { get; }
}

public class Owner
{
    public Owner(string? legalEntityAndPartnershipNumber, string? legalForm, string? extendedLegalForm)
    {
        LegalEntityAndPartnershipNumber = legalEntityAndPartnershipNumber;
        LegalForm = legalForm;
        ExtendedLegalForm = extendedLegalForm;
    }

    public string? LegalEntityAndPartnershipNumber { get; }

    public string? LegalForm { get; }

    public string? ExtendedLegalForm { get; }
}

public class Establishment
{
    public Establishment(string establishmentNumber, string kvkNumber, bool isNotSuitableForMailing, int? totalWorkingPersons, int? fullTimeWorkingPersons, int? partTimeWorkingPersons, IEnumerable<Address> addresses, IEnumerable<string>? websites, bool isMainEstablishment, bool isCommercialEstablishment, DateTimeOffset? registerDate, DateTimeOffset? commencementDate, DateTimeOffset? terminationDate)
    {
        EstablishmentNumber = establishmentNumber;
        KvkNumber = kvkNumber;
        IsNotSuitableForMailing = isNotSuitableForMailing;
        TotalWorkingPersons = totalWorkingPersons;
        FullTimeWorkingPersons = fullTimeWorkingPersons;
        PartTimeWorkingPersons = partTimeWorkingPersons;
        Addresses = addresses.ToArray();
        Websites = websites?.ToArray() ?? Array.Empty<string>();
        IsMainEstablishment = isMainEstablishment;
        IsCommercialEstablishment = isCommercialEstablishment;
        RegisteredOn = registerDate;
        StartedOn = commencementDate;
        EndedOn = terminationDate;
    }

    public string EstablishmentNumber { get; }

    public string KvkNumber { get; }

    public bool IsNotSuitableForMailing { get; }

    public int? TotalWorkingPersons { get; }

    public int? FullTimeWorkingPersons { get; }

    public int? PartTimeWorkingPersons { get; }

    public IEnumerable<Address> Addresses { get; }

    public IEnumerable<string> Websites { get; }

    public bool IsMainEstablishment { get; }

    public bool IsCommercialEstablishment { get; }

    public DateTimeOffset? RegisteredOn { get; }

    public DateTimeOffset? StartedOn { get; }

    public DateTimeOffset? EndedOn { get; }
}

public class BaseEstablishment
{
    public BaseEstablishment(string establishmentNumber, string kvkNumber, string? tradeName, string? address, bool isMainEstablishment, bool isCommercialEstablishment, bool isAddressProtected)
    {
        EstablishmentNumber = establishmentNumber;
        KvkNumber = kvkNumber;
        TradeName = tradeName;
        Address = address;
        IsMainEstablishment = isMainEstablishment;
        IsCommercialEstablishment = isCommercialEstablishment;
        IsAddressProtected = isAddressProtected;
    }

    public string EstablishmentNumber { get; }

    public string KvkNumber { get; }

    public string? TradeName { get; }

    public string? Address { get; }

    public bool IsMainEstablishment { get; }

    public bool IsCommercialEstablishment { get; }

    public bool IsAddressProtected { get; }
}
