using BRANODEX.Connect.PMRStatisticsService;
using System;
using System.ComponentModel;
using System.ServiceModel;
using System.Linq;

namespace BRANODEX.Connect
{
    /// <summary>
    /// Helper service voor interactie met connectors
    /// </summary>
    public static class PmConnectHelperService
    {
        /// <summary>
        ///     Bepaal het applicatie-id op basis van de aanroepende module en de gekozen connector
        /// </summary>
        /// <param name="callingAssembly">de agerende pm module, bijvoorbeeld: BRANODEX-Record / PM_TordeLix / BRANODEX-Facturatie</param>
        /// <param name="pmConnector">de gekozen connector, bijvoorbeeld: PmConnectors.SnelStart</param>
        /// <returns>PMConnectAppId enum</returns>
        public static PMConnectApplicatieID getPMConnectApplicatieID(string callingAssembly, PmConnectors pmConnector)
        {
            var appId = PMConnectApplicatieID.None;
            PmConnectorType pmConnectorType;
            switch(callingAssembly)
            {
                case("PM_TordeLix"):
                case("BB-Library"):
                case("BRANODEX.Connect.AppLogic"):
                case("BRANODEX.Connect.UI"):
                case("BRANODEX.Connect.TestApp"):
                    pmConnectorType = PmConnectorType.Bb;
                    break;

                case("BRANODEX-Record"):
                    pmConnectorType = PmConnectorType.PmRecord;
                    break;


                case("BRANODEX-Facturatie"):
                case("BRANODEX-FlameFacturenExport"):
                    pmConnectorType = PmConnectorType.PmRecordFacturenExport;
                    break;

                // Unknown calling modules return None at once, without a connector lookup.
                default:
                    pmConnectorType = PmConnectorType.Undefined;
                    return appId;

            }
            // The id name is built as connector name + type name, e.g. SnelStart + Bb gives
            // "SnelStartBb"; the parse is case-sensitive, so it must equal an enum member name
            // exactly.
            // A connector id can carry more than one name, so every name of the id is tried.
            if (!Enum.GetNames(typeof(PmConnectors)).Any(name => (PmConnectors)Enum.Parse(typeof(PmConnectors), name) == pmConnector
                    && Enum.TryParse(name + pmConnectorType.ToString(), out appId)))
            {
                appId = PMConnectApplicatieID.None;
            }
            return appId;
        }

        /// <summary>
        /// Haal de PmConnectors waarde uit macro-veld, uit tabel TFORMAT. ordinal oftewel item number in de enum = fdfId. Als er niks
        /// te vinden is wordt PmConnectors.None teruggegeven. PmConnectors bevat alle connector "fdf" namen
        /// </summary>
        /// <param name="macro">macro value from the database</param>
        /// <returns>PmConnectors enum</returns>
        public static PmConnectors getPmConnectorByMacroField(this string macro)
        {
            PmConnectors ms = PmConnectors.None;
            foreach (PmConnectors enumItem in Enum.GetValues(typeof(PmConnectors)))
            {
                // Compares only the part after "|" in the Description, e.g. "SNCG" for SnelStart,
                // ignoring case; None matches an empty macro.
                if (string.Equals(splitEnumDescription(enumItem.DescriptionAttr<PmConnectors>(), DescriptionType.MacroName), macro,
                    StringComparison.CurrentCultureIgnoreCase))
                {
                    ms = enumItem;
                    // The first match in enum order wins, so macro names must stay unique.
                    break;
                }
            }
            return ms;
        }

        /// <summary>
        /// Haalt de Connector op a.d.h.v. de unieke connectorId
        /// </summary>
        /// <param name="connectorId">The Id</param>
        /// <returns>PmConnectors item</returns>
        public static PmConnectors getPmConnectorByInt(int connectorId)
        {
            // Plain cast with no range check: an undefined id gives an unnamed enum value rather
            // than None.
            return (PmConnectors)connectorId;
        }

        /// <summary>
        /// Returns the enum item's macro-name, eg. PmConnectors.SnelStart => "SNCG"
        /// </summary>
        public static string getPmConnectorMacroName(PmConnectors connector)
        {
            return splitEnumDescription(connector.DescriptionAttr<PmConnectors>(), DescriptionType.MacroName);
        }

        public static string DescriptionAttr<T>(this T source)
        {
            // GetField returns null for a value that is not a named member, so fi is then null and
            // the next line throws.
            var fi = source.GetType().GetField(source.ToString());
            var attributes = (DescriptionAttribute[])fi.GetCustomAttributes(typeof(DescriptionAttribute), false);
            // A member without a Description attribute falls back to its own name.
            if (attributes.Length == 0)
                return source.ToString();
            return attributes[0].Description;
        }

        /// <summary>
        /// Whether the fdfId is from a connector, whose id is always negative. Only useful if you want to show this fdf in a list somewhere, and regular fdf numbers differ from connector fdf's
        /// </summary>
        /// <param name="fdfId">value from tformat.fdfId field</param>
        public static bool fdfIsWebservice(int fdfId)
        {
            // Only defined values below -1 count; None (0) and -1 are excluded.
            return Enum.IsDefined(typeof(PmConnectors), fdfId) && fdfId < -1;
        }

        public static string splitEnumDescription(this string fullDescription, DescriptionType dt = DescriptionType.FriendlyName)
        {
            // Splits at most once, so only the first "|" separates friendly name (index 0) from
            // macro name (index 1).
            var sep = new char[] { '|' };
            var result = fullDescription.Split(sep, 2);
            // A description without "|" yields one part, so asking for MacroName throws
            // IndexOutOfRangeException.
            return result[(int)dt];
        }

        public static T ParseEnum<T>(string value)
        {
            try
            {
                // Case-insensitive parse; any failure, including null, falls back to the member
                // "onbekend".
                return (T)Enum.Parse(typeof(T), value, true);
            }
            catch
            {
                // Throws if T has no "onbekend" member.
                return (T)Enum.Parse(typeof(T), "onbekend", true);
            }

        }

        public static readonly string appFieldSep = "|--|";
        public static readonly string appValueSep = "|+|";
        public static readonly string connFieldSep = "|-|";
        public static readonly string connValueSep = "||";

    }
}
