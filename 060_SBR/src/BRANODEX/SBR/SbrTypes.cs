using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace BRANODEX.SBR
{
    /// <summary>
    /// Berichtsoorten van de SBR web service. Alleen de soorten die de code bij naam noemt.
    /// </summary>
    public enum BerichtSoort
    {
        [IsActive(true)] Alle,
        [IsActive(true)] Jaarrekening,
        [IsActive(true)] Kredietrapportage,
        [IsActive(true)] OBAangifte,
        [IsActive(true)] OBAangifteSuppletie,
        [IsActive(true)] IntrastatIcp,
        [IsActive(true)] behv_subs_a440,
        [IsActive(true)] behv_complex_aansl_rspo_a440,
        [IsActive(true)] behv_complex_kl_rspo_a440
    }

    /// <summary>
    /// Waar de waarde van een PmSbrElement vandaan komt.
    /// </summary>
    public enum PmType
    {
        None,
        Base,
        Toelichting,
        Grondslag,
        Basis,
        Samengesteld,
        SqlQuery,
        Overige,
        PmReportConfiguratie,
        PmReportBasisConfiguratie,
        Relatie,
        ContactpersoonRapportage,
        ContactpersoonFunctie,
        RelatiePlaats,
        Adres,
        AdresVestiging,
        AdresVestigingBuitenland,
        AdresStatutair,
        KlantPlaats,
        SbrReportParameters,
        Deelnemingen,
        SbrSpecificatie,
        Banken
    }

    public enum SbrType
    {
        Element,
        Tuple,
        TypedMember,
        ExplicitMember,
        KeyFigureBlock,
        CrossTuple
    }

    /// <summary>
    /// Scenario assen van een element; de waarden zijn die van CommonScenarioAxis.
    /// </summary>
    public enum ScenarioTypes
    {
        E = CommonScenarioAxis.BasisOfPreparationAxis,
        J = CommonScenarioAxis.FinancialStatementsTypeAxis
    }

    public enum GrondslagType
    {
        StatutairGrondslag = BasisOfPreparationMember.CommercialMember,
        FiscaalGrondslag = BasisOfPreparationMember.FiscalMember
    }

    public enum DataType
    {
        DataTypeStrings,
        DataTypeAmounts,
        DataTypePercentages,
        DataTypeDates,
        DataTypeBooleans,
        DataTypeKvKNumbers,
        DataTypeRechtsvormen
    }

    public enum SubcodeType
    {
        Overig,
        Lening
    }

    /// <summary>
    /// Subcode: alleen de opgegeven subcodes; de andere soorten brengen hun eigen subcodes mee.
    /// </summary>
    public enum TordeLixType
    {
        Subcode,
        Resultaat,
        ResultaatVerlies,
        ResultaatMutatieReserveVerlies,
        KorlopendeSchulden,
        KorlopendeVorderingen,
        PriveOpnames,
        PriveStortingen
    }

    public enum SamengesteldeTekstType
    {
        BestemmingResultaat,
        BestemmingIngehoudenDeelResultaat,
        NIBOV,
        StatutaireBepalingen
    }

    public enum LeningOnderdeel
    {
        LeningNominaal,
        LeningLopend,
        VerstrekteLeningNominaal,
        VerstrekteLeningLopend,
        OntvangenAflKleinerDan1Jaar,
        OntvangenAfl1Tot5Jaar,
        OntvangenAflLangerDan5Jaar
    }

    /// <summary>
    /// Welk contact in het rapport komt.
    /// </summary>
    public enum ContactType
    {
        Postadres,
        Factuuradres,
        Client
    }

    /// <summary>
    /// Onbekend (0) schakelt het rechtsvorm filter uit.
    /// </summary>
    public enum RechtsvormType
    {
        Onbekend,
        Rechtspersoon,
        Natuurlijkpersoon,
        RechtspersoonMetVolledigVermogen
    }

    /// <summary>
    /// Rol van een persoon bij een bedrijf in de SBR Manager.
    /// </summary>
    public enum ServicePersoonBedrijfsRolType
    {
        [System.ComponentModel.DataAnnotations.Display(Name = "Intermediair")] Intermediair
    }

    public enum PmSbrReportStatus
    {
        Concept,
        CreateNew,
        NieuweVersie,
        ProcessStartedWithKvK,
        ProcessStartedWithIntermediair,
        ProcessStartedControleplichtig,
        NoClientInSbrManager,
        ClientRegisteredInSbrManager,
        KlantRegisteredWithOtherIntermediair,
        ClientWithIntermediairForSoort,
        IntermediairClientForSoort
    }

    public enum ResponseCheckSetAssurancePackage
    {
        Success,
        CheckFailedDetachedSignatureNotAvailable,
        CheckFailedDetachedSignatureInvalidFilename
    }

    public enum ResponseCheckIfAccountantIsAssigned
    {
        Error,
        EmailAddressAssignedToAccountant
    }

    public enum ResponseUpdateSbrClient
    {
        Error,
        Success
    }

    public enum ResponseRegisterClientWithIntermediair
    {
        Error,
        RegisterAgreementEventReceived,
        AgreementEventAlreadyRegistered
    }

    public enum ResponseCancelSbrReport
    {
        Error,
        Success
    }

    public enum SbrReportSubmitStatus
    {
        Success,
        Error,
        NotAcceptable,
        NotAcceptableBecauseIntermediairFood,
        NotAcceptableForSoort
    }

    /// <summary>
    /// Een rapport uit de lijst van de SbrReportsService.
    /// </summary>
    [Serializable]
    [DataContract]
    public class SbrReportInfo
    {
        [DataMember] public int ID { get; set; }
        [DataMember] public int? AanleverId { get; set; }
        [DataMember] public string BerichtSoort { get; set; }
        [DataMember] public string FriendlyName { get; set; }
        [DataMember] public bool IsControleplichtig { get; set; }
        [DataMember] public PmSbrReportStatus Status { get; set; }
        [DataMember] public SbrReportBedrijf Bedrijf { get; set; }
        [DataMember] public SbrReportActie DatumEersteActie { get; set; }
    }

    [Serializable]
    [DataContract]
    public class SbrReportBedrijf
    {
        [DataMember] public string KvKnummer { get; set; }
        [DataMember] public string Naam { get; set; }
    }

    [Serializable]
    [DataContract]
    public class SbrReportActie
    {
        [DataMember] public DateTime DatumTijd { get; set; }
    }

    /// <summary>
    /// Klant zoals de SbrReportsService hem bijwerkt.
    /// </summary>
    [Serializable]
    [DataContract]
    public class ServiceKlant
    {
        [DataMember] public string KlantNummer { get; set; }
        [DataMember] public string RedenWijziging { get; set; }
    }

    /// <summary>
    /// Naam en adres van een klant zoals de SbrReportsService hem bijwerkt.
    /// </summary>
    [Serializable]
    [DataContract]
    public class ServiceAdres
    {
        [DataMember] public string KlantNummer { get; set; }
        [DataMember] public string Naam { get; set; }
        [DataMember] public string OBNummer { get; set; }
        [DataMember] public string RSINNummer { get; set; }
        [DataMember] public string SBICode { get; set; }
        [DataMember] public string Straat { get; set; }
        [DataMember] public string HuisNummer { get; set; }
        [DataMember] public string Postcode { get; set; }
        [DataMember] public string Plaats { get; set; }
        [DataMember] public string Land { get; set; }
    }

    /// <summary>
    /// Parameters voor het genereren van een XBRL bericht.
    /// </summary>
    [Serializable]
    public class XBRLParameters
    {
        public int Aangifteperiode { get; set; }
        public DateTime AanleverDatum { get; set; }
        public int BestemmendeBank { get; set; }
        public int Categorie { get; set; }
        public string Fiscaalnummerbedrijf { get; set; }
        public bool IsControleplichtig { get; set; }
        public string Omschrijving { get; set; }
        public string Omzetbelastingnummerbedrijf { get; set; }
        public DateTime Periodeeinddatum { get; set; }
        public DateTime Periodestartdatum { get; set; }
        public string Taal { get; set; }
        public int Tijdvak { get; set; }
        public int UitvragendePartij { get; set; }
        public int Verslagjaar { get; set; }
    }

    /// <summary>
    /// Bank met bestemmende zeggenschap waarvoor een kredietrapportage wordt gemaakt. Het getal gaat als
    /// XBRLParameters.BestemmendeBank naar de SbrReportsService. De code kent geen banken bij naam, dus de lijst is leeg.
    /// </summary>
    public class BestemmendeBank
    {
        public static readonly List<BestemmendeBank> BestemmendeBanken = new List<BestemmendeBank>();

        public int ID { get; set; }
        public string Naam { get; set; }
        public DateTime? Startdatum { get; set; }
        public DateTime? Einddatum { get; set; }
        public bool IsAlleenTestBestemmendeBank { get; set; }
    }

    /// <summary>
    /// Het gedeelde toegangswachtwoord voor de SbrReportsService is een instelling (BRANODEX.Sbr.PMAccessPassword
    /// in de serverinstellingen), geen constante in de code.
    /// </summary>
    public static class AuthenticateSbrService
    {
        public static string PMAccesPassword
        {
            get { return BRANODEX.Configuration.ConfigService.Current.ServerSettings.ValueOf<string>("BRANODEX.Sbr.PMAccessPassword", null); }
        }
    }
}

/// <summary>
/// Hoofdversie van een taxonomie, via TaxonomyMainVersionAttribute aan enumwaarden gekoppeld.
/// </summary>
public enum TaxonomyMainVersion
{
    None
}
