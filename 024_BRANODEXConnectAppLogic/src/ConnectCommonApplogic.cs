/*
 * Wraps one accounting-package connector for a single customer and employee. Callers get one entry
 * point to fetch a trial balance (GetSaldiBalans) or run a connection test (TestConnector). The
 * constructor works in order: it loads the connector's properties from its static factory, stamps
 * them with the customer, employee and application ids, and picks a fresh output file when the
 * type needs one. It then builds a ConnectorContext and creates an instance connector for the
 * King, Afas and SnelstartWindows types. Later calls dispatch on the stored connector type, using
 * either those instance fields or a connector built per call through ConnectorFactoryProvider. The
 * static helpers answer per-type questions without an instance.
 */
using BRANODEX.Connect.Visma;
using System;
using System.IO;

namespace BRANODEX.Connect.AppLogic
{
    public class ConnectCommonApplogic
    {

        /// <summary>
        /// Statement order matters: ConnectorType must be set first, because GetApplicationId and
        /// SetOutputFileLocation both read it, and ConnectorProperties must exist before the ids
        /// and output file are written into it.
        /// </summary>
        public ConnectCommonApplogic(PmConnectors connectorType, int customerId, int employeeId)
        {
            ConnectorType = connectorType;
            // This properties object is handed to the King and Afas connectors in
            // InitializeConnector. Types with no case in GetConnectorProperties get a
            // default-constructed object.
            ConnectorProperties = GetConnectorProperties(connectorType);
            ConnectorProperties.CurrentKlantId = customerId;
            ConnectorProperties.CurrentMedewerkerId = employeeId;
            ConnectorProperties.CurrentAppId = GetApplicationId();

            // When dataSavedToDataFolder is false, no file is chosen here and CurrentOutputFile
            // keeps whatever value the factory's properties carried.
            if (GetConnectorUsesOutputFile(ConnectorType))
            {
                ConnectorProperties.CurrentOutputFile = SetOutputFileLocation();
            }

            // The context is created before InitializeConnector runs, so it holds the path chosen
            // above. It does not see any path that the King, Afas or SnelStart connector later
            // copies back into ConnectorProperties.
            Context = new ConnectorContext(customerId, employeeId, ConnectorProperties.CurrentOutputFile);

            InitializeConnector();
        }


        /// <summary>
        /// The lookup key is the name of the assembly that GetCallingAssembly reports, together
        /// with the stored connector type.
        /// </summary>
        private PMConnectApplicatieID GetApplicationId()
        {
            return PmConnectHelperService.getPMConnectApplicatieID(System.Reflection.Assembly.GetCallingAssembly().GetName().Name, ConnectorType);
        }

        #region Properties

        private PmConnectors ConnectorType { get; }
        private IConnectorContext Context { get; }
        public PMConnectorProperties ConnectorProperties { get; }

        #endregion

        #region right methods

        /// <summary>
        /// Builds a unique file path from the configured data path, the enum name of the connector
        /// type, a new GUID and an extension. No separator is placed between the enum name and the
        /// GUID, so a King connector with data path D:\data gets D:\data\King followed directly by
        /// the GUID and the extension.
        /// </summary>
        private string SetOutputFileLocation()
        {
            var randomFileName = System.Guid.NewGuid().ToString();
            string dataPath = BRANODEX.Configuration.ConfigService.Current.DataPath;
            // The extension is the description attribute of the connector's fdfFormat, read from a
            // fresh GetConnectorProperties call rather than from ConnectorProperties.
            var extension = PmConnectHelperService.DescriptionAttr(GetConnectorProperties(ConnectorType).fdfFormat);
            return $"{dataPath}{Path.DirectorySeparatorChar}{Enum.GetName(typeof(PmConnectors), ConnectorType)}{randomFileName}{extension}";
        }

        /// <summary>
        /// Only these three types get an instance connector. For every other type the three
        /// connector fields stay null, and GetSaldiBalans builds those connectors through the
        /// factory instead.
        /// </summary>
        private void InitializeConnector()
        {
            switch (ConnectorType)
            {
                case PmConnectors.King:
                    kingConnector = new King.AppLogic.KingConnector(ConnectorProperties);
                    // The connector may choose its own output file, so its value is copied back so
                    // that ConnectorProperties reflects the path actually used.
                    ConnectorProperties.CurrentOutputFile = kingConnector.currentConnProperties.CurrentOutputFile;
                    break;
                case PmConnectors.Afas:
                    afasConnector = new Afas.AppLogic.AfasConnector(ConnectorProperties);
                    ConnectorProperties.CurrentOutputFile = afasConnector.Properties.CurrentOutputFile;
                    break;
                case PmConnectors.SnelstartWindows:
                    // Unlike King and Afas, SnelStart receives the ids and the per-user flag as
                    // separate values rather than the properties object, and its application id is
                    // fixed to ApkBalansBasis.
                    snelStartConnector = new SnelStart.AppLogic.SnelStartConnector(
                        ConnectorProperties.CurrentKlantId, ConnectorProperties.CurrentMedewerkerId, ConnectorProperties.EnableSettingsPerUser, PMConnectApplicatieID.ApkBalansBasis);
                    ConnectorProperties.CurrentOutputFile = snelStartConnector.outputFile;
                    break;
            }
        }

        #endregion

        #region Static methods

        /// <summary>
        /// Returns FDF settings for the calling connector.
        /// </summary>
        /// <param name="connectorType"></param>
        /// <returns></returns>
        public static CurrentFDF GetFdfSettings(PmConnectors connectorType)
        {
            // The twelve listed types are answered by GetSettingsService. Afas calls its connector
            // directly, which yields the same result as the Afas case there. Any other type gets
            // an empty CurrentFDF, not the name-filled default that GetSettingsService builds.
            switch (connectorType)
            {
                case PmConnectors.Multivers:
                case PmConnectors.Visma:
                case PmConnectors.Asperion:
                case PmConnectors.Imuis:
                case PmConnectors.Yuki:
                case PmConnectors.EBoekhouden:
                case PmConnectors.SnelstartNederland:
                case PmConnectors.Minox:
                case PmConnectors.ExactOnline:
                case PmConnectors.King:
                case PmConnectors.Twinfield:
                case PmConnectors.SnelstartWindows:
                    return GetSettingsService.GetFdfSettings(connectorType);
                case PmConnectors.Afas:
                    return Afas.AppLogic.AfasConnector.getFDFSettings();
                default:
                    return new CurrentFDF();
            }
        }

        /// <summary>
        /// Returns the connection properties for the given connector.
        /// </summary>
        /// <param name="connectorType"></param>
        /// <returns></returns>
        public static PMConnectorProperties GetConnectorProperties(PmConnectors connectorType)
        {
            // Each supported type gets its properties from its own static factory or connector
            // class. Undefined, and any other type without a case, falls to the
            // default-constructed object.
            switch (connectorType)
            {
                case PmConnectors.Multivers:
                    return BRANODEX.Connect.Multivers.MultiversConnectorFactory.GetProperties();
                case PmConnectors.Visma:
                    return BRANODEX.Connect.Visma.VismaConnectorFactory.GetProperties();
                case PmConnectors.Asperion:
                    return BRANODEX.Connect.Asperion.AsperionConnectorFactory.GetProperties();
                case PmConnectors.Imuis:
                    return BRANODEX.Connect.IMuisOnline.IMuisOnlineConnectorFactory.GetProperties();
                case PmConnectors.Yuki:
                    return BRANODEX.Connect.Yuki.YukiConnectorFactory.GetProperties();
                case PmConnectors.EBoekhouden:
                    return BRANODEX.Connect.EBoekhouden.EBoekhoudenConnectorFactory.GetProperties();
                case PmConnectors.SnelstartNederland:
                    return BRANODEX.Connect.SnelStartOnline.SnelStartOnlineConnectorFactory.GetProperties();
                case PmConnectors.Minox:
                    return BRANODEX.Connect.Minox.MinoxConnectorFactory.GetProperties();
                case PmConnectors.ExactOnline:
                    return BRANODEX.Connect.ExactOnline.ExactOnlineConnectorFactory.GetProperties();
                case PmConnectors.King:
                    return King.AppLogic.KingConnector.getConnectorProperties();
                case PmConnectors.Twinfield:
                    return BRANODEX.Connect.Twinfield.TwinfieldConnectorFactory.GetProperties();
                case PmConnectors.Afas:
                    return Afas.AppLogic.AfasConnector.getConnectorProperties();
                case PmConnectors.SnelstartWindows:
                    return SnelStart.AppLogic.SnelStartConnector.getConnectorProperties();
                default:
                    return new PMConnectorProperties();
            }
        }

        /// <summary>
        /// Returns whether the connector uses an output file.
        /// </summary>
        /// <param name="connectorType">PMConnectors</param>
        /// <returns></returns>
        public static bool GetConnectorUsesOutputFile(PmConnectors connectorType)
        {
            switch (connectorType)
            {
                // Undefined is answered directly. Any other type reads dataSavedToDataFolder, so a
                // type without a case in GetConnectorProperties reads it from a
                // default-constructed properties object.
                case PmConnectors.Undefined:
                    return false;
                default:
                    return GetConnectorProperties(connectorType).dataSavedToDataFolder;
            }
        }

        /// <summary>
        /// Returns whether the connector uses an audit file.
        /// </summary>
        /// <param name="connectorType">PMConnectors</param>
        /// <returns></returns>
        public static bool GetConnectorUsesAuditFile(PmConnectors connectorType)
        {
            switch (connectorType)
            {
                case PmConnectors.Undefined:
                    return false;
                default:
                    // An audit file is used only when the connector's FDF format is xml. Every
                    // other format, including one left at its default, returns false.
                    return GetConnectorProperties(connectorType).fdfFormat == eFDFFormat.xml;
            }
        }

        #endregion

        public string GetSaldiBalans(int boekjaar, int periode)
        {
            // The result stays null for a connector type that has no case below, such as
            // Undefined.
            string newSaldiBalans = null;
            switch (ConnectorType)
            {
                case PmConnectors.Multivers:
                    // The factory is chosen by Context.FinancialDataFormatId, not by
                    // ConnectorType. A new connector is created on every call, and an id the
                    // provider does not support throws NotSupportedException.
                    var multiversConnector = ConnectorFactoryProvider.GetFactory(Context).CreateConnector();
                    newSaldiBalans = multiversConnector.getSaldiBalans(boekjaar, periode);
                    break;

                case PmConnectors.Visma:
                    var vismaConnector = ConnectorFactoryProvider.GetFactory(Context).CreateConnector();
                    newSaldiBalans = vismaConnector.getSaldiBalans(boekjaar, periode);
                    break;
                case PmConnectors.Asperion:
                    var asperionConnector = ConnectorFactoryProvider.GetFactory(Context).CreateConnector();
                    newSaldiBalans = asperionConnector.getSaldiBalans(boekjaar, periode);
                    break;
                case PmConnectors.Imuis:
                    var iMuisOnlineConnector = ConnectorFactoryProvider.GetFactory(Context).CreateConnector();
                    newSaldiBalans = iMuisOnlineConnector.getSaldiBalans(boekjaar, periode);
                    break;
                case PmConnectors.Yuki:
                    var yukiConnector = ConnectorFactoryProvider.GetFactory(Context).CreateConnector();
                    newSaldiBalans = yukiConnector.getSaldiBalans(boekjaar, periode);
                    break;
                case PmConnectors.EBoekhouden:
                    var eboekhoudenConnector = ConnectorFactoryProvider.GetFactory(Context).CreateConnector();
                    newSaldiBalans = eboekhoudenConnector.getSaldiBalans(boekjaar, periode);
                    break;
                case PmConnectors.SnelstartNederland:
                    var snelstartOnlineConnector = ConnectorFactoryProvider.GetFactory(Context).CreateConnector();
                    newSaldiBalans = snelstartOnlineConnector.getSaldiBalans(boekjaar, periode);
                    break;
                case PmConnectors.Minox:
                    var minoxConnector = ConnectorFactoryProvider.GetFactory(Context).CreateConnector();
                    newSaldiBalans = minoxConnector.getSaldiBalans(boekjaar, periode);
                    break;
                case PmConnectors.ExactOnline:
                    var exactOnlineConnector = ConnectorFactoryProvider.GetFactory(Context).CreateConnector();
                    newSaldiBalans = exactOnlineConnector.getSaldiBalans(boekjaar, periode);
                    break;
                case PmConnectors.King:
                    // King, Afas and SnelstartWindows reuse the connectors built in
                    // InitializeConnector instead of going through ConnectorFactoryProvider, which
                    // has no case for them.
                    newSaldiBalans = kingConnector.getSaldiBalans(boekjaar, periode);
                    break;
                case PmConnectors.Twinfield:
                    var twinfieldConnector = ConnectorFactoryProvider.GetFactory(Context).CreateConnector();
                    newSaldiBalans = twinfieldConnector.getSaldiBalans(boekjaar, periode);
                    break;
                case PmConnectors.Afas:
                    newSaldiBalans = afasConnector.getSaldiBalans(boekjaar, periode);
                    break;
                case PmConnectors.SnelstartWindows:
                    newSaldiBalans = snelStartConnector.getSaldiBalans(boekjaar, periode);
                    break;
            }
            return newSaldiBalans;
        }

        public string TestConnector(int boekjaar, int periodeNummer = 0)
        {
            // The header line is always returned, even for connector types that are not tested.
            string returnStr = "Het resultaat van de test is:" + Environment.NewLine;
            string resultaat = "";
            bool bIsInError = false;
            switch (ConnectorType)
            {
                case PmConnectors.King:
                    try
                    {
                        // Clears the connector's output file before the test call. The path is not
                        // restored afterwards, so later GetSaldiBalans calls on this instance also
                        // run with it null.
                        kingConnector.currentConnProperties.CurrentOutputFile = null;
                        resultaat = (kingConnector.getSaldiBalans(boekjaar, periodeNummer));
                    }
                    catch (Exception ex)
                    {
                        bIsInError = true;
                        returnStr += Environment.NewLine + "Er trad een fout op. Hieronder meer informatie over de fout:" + Environment.NewLine;
                        // Concatenating a null InnerException adds nothing, so in that case only
                        // the message follows the line break.
                        returnStr += ex.Message + Environment.NewLine + ex.InnerException;
                    }
                    // On success the result is the header, a blank line, the success sentence and
                    // the returned XML. On failure only the header and the error text are
                    // returned.
                    returnStr = bIsInError ? returnStr : returnStr + (Environment.NewLine + "Er is geen fout opgetreden het resultaat van de call naar King wordt hieronder als een XML weergegeven: " + Environment.NewLine + resultaat);
                    break;
                case PmConnectors.Afas:
                    try
                    {
                        afasConnector.Properties.CurrentOutputFile = null;
                        resultaat = afasConnector.getSaldiBalans(boekjaar, periodeNummer);
                    }
                    catch (Exception ex)
                    {
                        bIsInError = true;
                        returnStr += Environment.NewLine + "Er trad een fout op. Hieronder meer informatie over de fout:" + Environment.NewLine;
                        returnStr += ex.Message + Environment.NewLine + ex.InnerException;
                    }
                    returnStr = bIsInError ? returnStr : returnStr + (Environment.NewLine + "Er is geen fout opgetreden het resultaat van de call naar Afas wordt hieronder als een XML weergegeven: " + Environment.NewLine + resultaat);
                    break;
                // Only King and Afas are tested. Every other type gets back just the header line.
                default:
                    break;
            }
            return returnStr;
        }


        /// <summary>
        /// Each of these fields is assigned only by InitializeConnector, and only for its own
        /// connector type. The others remain null.
        /// </summary>
        private King.AppLogic.KingConnector kingConnector;
        private Afas.AppLogic.AfasConnector afasConnector;
        private SnelStart.AppLogic.SnelStartConnector snelStartConnector;
    }
}
