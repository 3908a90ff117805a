using System.ComponentModel;

namespace BRANODEX.Connect;

/// <summary>
/// The Description holds the file extension or file name used for the import; Text and Fixed share
/// ".txt".
/// </summary>
public enum eFDFFormat
{
	/// <summary>
	/// Import Extensie
	/// </summary>
    [Description(".xml")] XML = 1,  
	/// <summary>
	/// Import Extensie
	/// </summary>
	[Description(".txt")] Text = 2,  
	/// <summary>
	/// Import Extensie
	/// </summary>
	[Description(".txt")] Fixed = 3,  
	/// <summary>
	/// Import Extensie
	/// </summary>
	[Description(".xlsx")] Excel = 4,  
	/// <summary>
	/// Import Extensie
	/// </summary>
	[Description("auditfile.xml")] AuditFile = 5,  
	/// <summary>
	/// Import Extensie
	/// </summary>
	[Description("xmlNotInLine.xml")] XMLNotInLine = 6,  
	/// <summary>
	/// Import Extensie
	/// </summary>
	[Description("eol.xml")] ExactOnline = 7,  
	/// <summary>
	/// Names the callers use for the formats above: Xml and PMStyle are the trial balance XML (XML), xml is the
	/// audit file (a connector "uses an audit file" when its format is xml), TRIALBALANCE_EXTERNAL_DEFAULT is the
	/// layout of the trial balance XML that connectors write (XMLNotInLine), dontCare: no FDF needed.
	/// </summary>
	[Description(".xml")] Xml = XML,
	[Description(".xml")] PMStyle = XML,
	[Description("auditfile.xml")] xml = AuditFile,
	[Description("xmlNotInLine.xml")] TRIALBALANCE_EXTERNAL_DEFAULT = XMLNotInLine,
	[Description("")] dontCare = 0,
	/// <summary>
	/// Import Extensie
	/// </summary>
	[Description("tfws.xml")] TwinfieldWebServices = 8,  
}
/// <summary>
/// Names are joined after the PmConnectors name to form a PMConnectApplicatieID name; the
/// Description values are not used for that.
/// </summary>
public enum PmConnectorType
{
    /// <summary>
    ///     aan te halen uit macro veld, die eindigt op "SRT"
    /// </summary>
    [Description("")] Undefined = 0,

    [Description("BB")] Bb = 1,
    [Description("BRANODEX")] PmRecord = 2,
    [Description("FE")] PmRecordFacturenExport = 3

}

/// <summary>
///     en geef er een unieke nummer aan. Dit wordt gezien als een fdfId, en er wordt verder niets meer mee gedaan
/// </summary>
public enum PmConnectors
{
    /// <summary>
    /// An empty macro part, so getPmConnectorByMacroField returns None for an empty macro string.
    /// </summary>
    [Description("None|")] None = 0,
    [Description("BRANODEX-Connector SnelStart|SNCG")] SnelStart = -2,
    [Description("BRANODEX-Connector AFAS|AFGC")] Afas = -3,
    [Description("BRANODEX-Connector Twinfield|TFWS")] Twinfield = -4,
    [Description("BRANODEX-Connector King DataDigger|KGDD")] KingDD = -5,
    [Description("BRANODEX-Connector Exact Online|EOL")] Exact = -6,
    [Description("BRANODEX-Connector Minox|MINOX")] Minox = -7,
    [Description("BRANODEX-Connector SnelStart Online|SSB2BAPI")] SnelStartOnline = -8,
    [Description("BRANODEX-Connector e-Boekhouden.nl|EBH")] EBoekhouden = -9,
    [Description("BRANODEX-Connector Yuki|YUKI")] Yuki = -10,
    [Description("BRANODEX-Connector iMUIS Online|IMUIS")] IMuisOnline = -11,
    [Description("BRANODEX-Connector Asperion|ASPERION")] Asperion = -12,
    [Description("BRANODEX-Connector Visma eAccounting|VEA")] VismaEAccounting = -13,
    [Description("BRANODEX-Connector Multivers|MUL")] Multivers = -14,

    // Names the callers use for the ids above; each carries the same Description as the member it equals.
    [Description("None|")] Undefined = None,
    [Description("XML Auditfile Financieel|XmlAudit")] XMLAuditFile = -1,
    [Description("BRANODEX-Connector SnelStart|SNCG")] SnelstartWindows = SnelStart,
    [Description("BRANODEX-Connector SnelStart|SNCG")] SnelStartPart = SnelStart,
    [Description("BRANODEX-Connector SnelStart|SNCG")] SNELSTART_BbZip = SnelStart,
    [Description("BRANODEX-Connector Twinfield|TFWS")] Directe_koppeling_Twinfield_Saldibalans = Twinfield,
    [Description("BRANODEX-Connector King DataDigger|KGDD")] King = KingDD,
    [Description("BRANODEX-Connector Exact Online|EOL")] ExactOnline = Exact,
    [Description("BRANODEX-Connector SnelStart Online|SSB2BAPI")] SnelstartNederland = SnelStartOnline,
    [Description("BRANODEX-Connector iMUIS Online|IMUIS")] Imuis = IMuisOnline,
    [Description("BRANODEX-Connector Visma eAccounting|VEA")] Visma = VismaEAccounting
}

/// <summary>
/// AuditFile has no Description, so DescriptionAttr returns "AuditFile".
/// </summary>
public enum FdfFileTypes
{
    [Description("XML")] XML = 1,
    [Description("Text")] Text = 2,
    [Description("Fixed length")] Fixed_length = 3,
    [Description("Excel")] Excel = 4,
    AuditFile = 5,
    [Description("xml NotInLine")] XMLNotInLine = 6,
    [Description("Exact online")] ExactOnline = 7,
    [Description("Twinfield Webservices")] TwinfieldWebServices = 8
}

/// <summary>
///     kies een gewenste waarde
/// </summary>
public enum DescriptionType
{
    /// <summary>
    /// The value is the index into the "|"-split Description used by splitEnumDescription.
    /// </summary>
    FriendlyName = 0,
    MacroName = 1,

    // Names the callers use for the two parts.
    FDFName = FriendlyName, FdfName = FriendlyName, Normal = FriendlyName, ShortDescription = FriendlyName,
    WithSpace = FriendlyName, DisplayName = FriendlyName, Description = FriendlyName,
    Macro = MacroName, LongDescription = MacroName, WithoutSpace = MacroName, Alias = MacroName, ConnectorMacro = MacroName
}

/// <summary>
/// Applicatie/connector-id's, hiermee wordt voor de ondersteuning gelogd welke connector een gebruiker gebruikt. <br/>
/// Het id wordt samengesteld uit de applicatieId + applicationType. <br/>
/// Vb de SnelstartGw has is SNCG. Bij BRANODEX-RECORD is dat SNCG+BRANODEX, en bij BRANODEX-Facturenexport is dat SNCG+FE. <br/>
/// BB zijn de eerste van elke reeks en kan dus gecast worden naar PMConnectApplicatieID.(...)BB. <br/>
/// </summary>
public enum PMConnectApplicatieID
{
    /// <summary>
    /// Geen connector
    /// </summary>
    [Description("")] None = 0,

    /// <summary>
    /// Gedaan via het eerste begin in de BRANODEX-Digi
    /// </summary>
    [Description("DIGI")]
    Digirecord = 1,

    /// <summary>
    /// gedaan via het Excel in de BRANODEX-Digi
    /// </summary>
    [Description("AOIC")]
    AOIC = 2,

    /// <summary>
    /// EOLoAuth BB-Connector App
    /// </summary>
    [Description("EOLBB")]
    EoloAuth = 3,
    /// <summary>
    /// TwinfieldBb BB-Connector App
    /// </summary>
    [Description("TFWSBB")]
    TwinfieldBb = 4,
    /// <summary>
    /// SnelstartGw BB-Connector App
    /// </summary>
    [Description("SNCGBB")]
    SnelstartGwBb = 5,
    /// <summary>
    /// SnelstartGw BRANODEX-Connector App (Export Journaalposten)
    /// </summary>
    [Description("SNCGPM")]
    SnelstartGwPmRecord = 6,
    /// <summary>
    /// SnelstartGw BRANODEX-Connector App (Facturen Export)
    /// </summary>
    [Description("SNCGFE")]
    SnelstartGwFacturenExport = 7,

    /// <summary>
    /// EOLoAuth BRANODEX-Connector App (export journaalposten)
    /// </summary>
    [Description("EOLPM")]
    EoloAuthPmRecord = 8,
    /// <summary>
    /// EOLoAuth BRANODEX-Connector App (Facturen Export)
    /// </summary>
    [Description("EOLFE")]
    EoloAuthPmRecordFacturenExport = 9,
    /// <summary>
    /// TwinfieldBb BRANODEX-Connector App (export journaalposten)
    /// </summary>
    [Description("TFWSPM")]
    TwinfieldPmRecord = 10,
    /// <summary>
    /// TwinfieldBb BRANODEX-Connector App (Facturen Export)
    /// </summary>
    [Description("TFWSFE")]
    TwinfieldPmRecordFacturenExport = 11,


    /// <summary>
    /// Afas BB-Connector App
    /// </summary>
    [Description("AFGCBB")]
    AfasBb = 12,
    /// <summary>
    /// Afas BRANODEX-Connector App (export journaalposten)
    /// </summary>
    [Description("AFGCPM")]
    AfasPmRecord = 13,
    /// <summary>
    /// Afas BRANODEX-Connector App (Facturen Export)
    /// </summary>
    [Description("AFGCFE")]
    AfasPmRecordFacturenExport = 14,

    /// <summary>
    /// King DataDigger BB-Connector App
    /// </summary>
    [Description("KGDDBB")]
    KingDDBb = 15,
    /// <summary>
    /// King DataDigger BRANODEX-Connector App (export journaalposten)
    /// </summary>
    [Description("KGDDPM")]
    KingDDPmRecord = 16,
    /// <summary>
    /// King DataDigger BRANODEX-Connector App (Facturen Export)
    /// </summary>
    [Description("KGDDFE")]
    KingDDPmRecordFacturenExport = 17,

    /// <summary>
    /// Minox BB-Connector App
    /// </summary>
    [Description("MINOXBB")]
    MinoxBb = 18,
    /// <summary>
    /// Minox BRANODEX-Connector App (export journaalposten)
    /// </summary>
    [Description("MINOXPM")]
    MinoxPmRecord = 19,
    /// <summary>
    /// Minox BRANODEX-Connector App (Facturen Export)
    /// </summary>
    [Description("MINOXFE")]
    MinoxPmRecordFacturenExport = 20,

    /// <summary>
    /// SnelstartOnline BB-Connector App
    /// </summary>
    [Description("SSB2BAPIBB")]
    SnelStartOnlineBb = 21,
    /// <summary>
    /// SnelstartOnline BRANODEX-Connector App (export journaalposten)
    /// </summary>
    [Description("SSB2BAPIPM")]
    SnelStartOnlinePmRecord = 22,
    /// <summary>
    /// SnelstartOnline BRANODEX-Connector App (Facturen Export)
    /// </summary>
    [Description("SSB2BAPIFE")]
    SnelStartOnlinePmRecordFacturenExport = 23,

    /// <summary>
    /// eBoekhouden.nl BB-Connector App
    /// </summary>
    [Description("EBHBB")]
    EBoekhoudenBb = 24,
    /// <summary>
    /// eBoekhouden.nl BRANODEX-Connector App (export journaalposten)
    /// </summary>
    [Description("EBHPM")]
    EBoekhoudenPmRecord = 25,
    /// <summary>
    /// eBoekhouden.nl BRANODEX-Connector App (Facturen Export)
    /// </summary>
    [Description("EBHFE")]
    EBoekhoudenPmRecordFacturenExport = 26,

    /// <summary>
    /// Yuki BB-Connector App
    /// </summary>
    [Description("YUKIBB")]
    YukiBb = 27,
    /// <summary>
    /// Yuki BRANODEX-Connector App (export journaalposten)
    /// </summary>
    [Description("YUKIPM")]
    YukiPmRecord = 28,
    /// <summary>
    /// Yuki BRANODEX-Connector App (Facturen Export)
    /// </summary>
    [Description("YUKIFE")]
    YukiPmRecordFacturenExport = 29,

    /// <summary>
    /// iMUIS Online BB-Connector App
    /// </summary>
    [Description("IMUISBB")]
    IMuisOnlineBb = 30,

    // Names the callers use for the ids above: the SnelStart gateway in BB/TordeLix, Afas and King in BB.
    [Description("")] Onbekend = None,
    [Description("SNCGBB")] Snelstart_Com_Gateway = SnelstartGwBb,
    [Description("SNCGBB")] SnelStart = SnelstartGwBb,
    [Description("SNCGBB")] ApkBalansBasis = SnelstartGwBb,
    [Description("SNCGBB")] TordeLix = SnelstartGwBb,
    [Description("AFGCBB")] AFAS = AfasBb,
    [Description("KGDDBB")] King = KingDDBb,
}
