/*
 * Enums whose Description attributes carry string data that DescriptionAttr reads. They hold
 * action names for record-module usage, service endpoint URLs per environment, and sender
 * identification values. TokenService puts the sender values into tokens and matches them back in
 * IsValidSenderAuth.
 */
namespace BRANODEX.Services.Statistics
{
    using System.ComponentModel;
    using System.ComponentModel.DataAnnotations;

    #region logging helpers
    /// <summary>
    /// Numeric values do not follow declaration order: 27 to 31 sit between 12 and 13, and no
    /// member has 18. XmlSerializer writes enum members by name, so renaming a member changes the
    /// serialized token text.
    /// </summary>
    public enum StatisticsRecordModuleActions
    {
        /// <summary>
        /// With an empty Description, DescriptionAttr yields an empty string for None rather than
        /// its name.
        /// </summary>
        [Description("")]
        None = 0,
        [Description("VpbFormulier")]
        VpbFormulier = 1,
        [Description("ToonFactuur")]
        ToonFactuur = 2,
        [Description("VoortgangOverzicht")]
        StartVoortgangOverzicht = 3,
        [Description("Voortgang")]
        StartVoortgang = 4,
        [Description("StartScanAndOrganize")]
        StartScanAndOrganize = 5,
        [Description("StartRelatieAndEtiketten")]
        StartRelatieAndEtiketten = 6,
        [Description("Personeelsgegevens")]
        Personeelsgegevens = 7,
        [Description("MijnVoortgang")]
        MijnVoortgang = 8,
        [Description("MijnWerkprogramma")]
        MijnWerkprogramma = 9,
        [Description("RapportageGegevens")]
        RapportageGegevens = 10,
        [Description("Bestandsregistraties")]
        Bestandsregistraties = 11,
        /// <summary>
        /// Facturatie10 and FacturatieClassic are told apart by their Descriptions, one ending in
        /// .exe and the other in .mde.
        /// </summary>
        [Description("Facturatie.exe")]
        Facturatie10 = 12,
        [Description("StartTallano")]
        StartTallano = 27,
        [Description("StartWerkCodes")]
        StartWerkCodes = 28,
        [Description("Facturatie.mde")]
        FacturatieClassic = 29,
        [Description("StartPmRecord")]
        StartPmRecord = 30,
        [Description("StopPmRecord")]
        StopPmRecord = 31,
        [Description("DM2SingleWithRegistration")]
        Docmaker2SingleWithRegistration = 13,
        [Description("DM2SingleNoRegistration")]
        Docmaker2SingleNoRegistration = 14,
        [Description("DM2MultiDocument")]
        Docmaker2MultiDocument = 15,
        [Description("Zoekcodesoptimized")]
        Zoekcodesoptimized = 16,
        [Description("AdminLogonNeutralized")]
        AdminLogonNeutralized = 17,
        [Description("EncryptionPasswordsReset")]
        EncryptionPasswordsReset = 19,
        [Description("DatabaseBackupCreated")]
        DatabaseBackupCreated = 20,
        [Description("DatabaseRestored")]
        DatabaseRestored = 21,
        [Description("WerkcodeGewijzigd")]
        WerkcodeGewijzigd = 22,
        [Description("WerkcodeVerwijderd")]
        WerkcodeVerwijderd = 23,
        [Description("ScriptUitgevoerd")]
        ScriptUitgevoerd = 24,
        [Description("ImportToAcountCard")]
        ImportToAcountCard = 25,
        [Description("TblDocsRestored")]
        TblDocsRestored = 26,
        [Description("DocMakerTab1RegistrationjesJA")]
        DocMakerTab1RegistrationjesJA = 32,
        [Description("DocMakerTab1RegistrationjesNEE")]
        DocMakerTab1RegistrationjesNEE = 33,
        [Description("FactuurPrint")]
        FactuurPrint = 34
    }

    /// <summary>
    /// Each Description is the endpoint URL that the PmrStatisticsService constructor connects to;
    /// Test and Ontwikkel share the same https URL.
    /// </summary>
    public enum StatisticsServiceLocatie
    {
        /// <summary>
        /// none makes the PmrStatisticsService constructor return before it builds a binding or
        /// channel.
        /// </summary>
        [Description("")]
        none = 0,
        [Description("http://usage-stats.example/PmrStatisticsService.svc")]
        Productie = 4,
        [Description("http://usage-stats-acc.example/PmrStatisticsService.svc")]
        Acceptatie = 3,
        [Description("https://localhost:44321/PmrStatisticsService.svc")]
        Test = 2,
        [Description("https://localhost:44321/PmrStatisticsService.svc")]
        Ontwikkel = 1

    }

    #endregion

    #region authenticatie helpers
    /// <summary>
    /// The Description is the value sent as SenderIdentification and mapped back to the member by
    /// IsValidSenderAuth, while validateGetTimeTokenRequest accepts any member name instead.
    /// </summary>
    public enum StatisticsSenderAthentication
    {
        [Description("")]
        None = 0,
        [Description("SENDER_SECRET_PLACEHOLDER_1")]
        TordeLix = 1,
        [Description("SENDER_SECRET_PLACEHOLDER_2")]
        PmRecordModules = 2,
        [Description("SENDER_SECRET_PLACEHOLDER_3")]
        PmRecordFacturenExport = 3,
        [Description("SENDER_SECRET_PLACEHOLDER_4")]
        PmUpdateManager = 4,
        // Senders whose secret is not known here; they identify themselves by name.
        PmrApplication = 5,
        Client = 6,
        /// <summary>
        /// With no Description attribute, DescriptionAttr falls back to ToString, so these three
        /// members send their own name as SenderIdentification.
        /// </summary>
        Licensekey = 7
    }

    #endregion

}
