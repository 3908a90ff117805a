/*
 * Builds an XML data-transport document in memory and hands out elements for callers to fill it.
 * The constructor copies the report parameters into fields and derives the earlier-period dates
 * and the two scenario members. It then creates the declaration, the root with its namespace
 * declarations, the header and an empty data link. Callers ask GetCommonParent for the data group
 * that fits a period and a set of scenario axes. Groups are created on first request and cached in
 * usedDataGroups: a period's common group (entity, period, filter, unit) goes under the data link,
 * and scenario or connector-filter groups are nested inside it. The public Create helpers return
 * detached elements that callers attach themselves.
 */
using BRANODEX.Services;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;

namespace BRANODEX.SBR
{
    /// <summary>
    /// Member names are written into the output by Enum.GetName after a taxonomy prefix, so
    /// renaming a value changes the XML that is produced.
    /// </summary>
    public enum BasisOfPreparationMember
    {
        CommercialMember, // handelsmember
        FiscalMember // Fiscale grondslagen
    }

    /// <summary>
    /// Names are written verbatim as scenario members or as connector filter text. The constructor
    /// only ever picks SeparateMember, ConsolidatedMember or CombinedMember; the other values can
    /// only come in through the public JaarrekeningTypeMember property.
    /// </summary>
    public enum FinancialStatementsTypeMember
    {
        SeparateMember, // foi-dim:SeparateMember
        ConsolidatedMember, // foi-dim:ConsolidatedMember
        CompoundMember, // foi-dim:CompoundMember
        DAEBActivitiesMember, // foi-dim:DAEBActivitiesMember
        NonDAEBActivitiesMember, // foi-dim:NonDAEBActivitiesMember
        CombinedMember, // foi-dim:Combined {2019_v2.1}
        CompoundNonDAEBActivitiesMember // foi-dim:CompoundNonDAEBActivities
    }

    /// <summary>
    /// Any value other than Standaard makes GetCommonParent return null for requests without the
    /// financial-statements-type axis. The value is also part of the data-group cache key.
    /// </summary>
    public enum RapportRelatieOnderdeel
    {
        Standaard, // Standaard, geen relatie met andere rapporten
        EnkelvoudigDeelBijConsolidatie, // Enkelvoudig deel van een set van consolidatie jaarrekeningen // RelatieTypeSelectieKey.EnkelvoudigCategorie
        DaebDeel, // DAEB of Niet-DAEB deel van dezelfde jaarrekening // RelatieTypeSelectieKey.DaebCategorie
        NietDaebDeel, // Niet-DAEB of DAEB deel van dezelfde jaarrekening // RelatieTypeSelectieKey.NietDaebCategorie
        VerbindingenDeel // Deel van een verbindingenoverzicht bij niet-DAEB jaarrekening // RelatieTypeSelectieKey.Verbindingen
    }

    /// <summary>
    /// Callers pass these as ints in scenarioTypes, so BasisOfPreparationAxis is 0 and
    /// FinancialStatementsTypeAxis is 1. Reordering the values changes what existing callers ask
    /// for. The names double as dimension local names.
    /// </summary>
    public enum CommonScenarioAxis
    {
        BasisOfPreparationAxis, // grondslag-dim:BasisOfPreparationAxis
        FinancialStatementsTypeAxis, // foi-dim:FinancialStatementsTypeAxis
    }

    /// <summary>
    /// One instance builds one document. The cache and the document only grow, and nothing resets
    /// them.
    /// </summary>
    public class AcceptDataTransportService
    {
        /// <summary>
        /// Cache entry that pairs a created data group with the key it was made for: period,
        /// relation part and which scenario axes it carries.
        /// </summary>
        private class UsedDataGroup
        {
            public XmlElement DataGroup { get; set; }
            public RapportRelatieOnderdeel AdtRelatieOnderdeel { get; set; }
            public bool HasGrondslag { get; set; }
            public bool HasJaarrekeningType { get; set; }
            public int Periode { get; set; }
        }

        private const string prefixDataTransportName = "dbarc";
        private const string dataTransportName = "dbarc:dataTransport";
        private const string dataLinkName = "dbarc:dataLink";
        private const string dataGroupName = "dbarc:dataGroup";
        private const string periodFilterName = "dbarc:periodFilter";
        private const string dataScenarioName = "dbarc:dataScenario";
        private const string dimensionFilterName = "dbarc:dimensionFilter";
        private const string financialStatementsTypeName = "dbarc:FinancialStatementsType";
        private const string dataKeyName = "dataKey";
        private const string typedMemberName = "dbarc:typedMember";
        private const string explicitMemberName = "dbarc:explicitMember";
        private const string dataElementName = "dbarc:dataElement";
        private const string elementIdName = "dbarc:elementId";
        private const string elementValueName = "dbarc:elementValue";
        private const string commonUrl = "http://www.acc-sbr.nl/sbr/common/v1.1/2019-06-01";
        private const string dataTransportUrl = "http://www.acc-sbr.nl/sbr/dataTransport/v1.1/2019-06-01";
        private const string xsiUrl = "http://www.w3.org/2001/XMLSchema-instance";
        private const string schemeUrl = "http://www.acc-sbr.nl/sbr/dataTransport/v1.1/2019-06-01 http://www.acc.nl/sbr/xsd/2015/accept-datatranport-2019-06-01.xsd";
        private const string kvkEntitySchemeUrl = "http://www.kvk.nl/kvk-id";
        private const string belastingdienstEntitySchemeUrl = "www.belastingdienst.nl/omzetbelastingnummer";
        private const string bankenEntitySchemeUrl = "http://www.bank.nl/bank-id";
        private const string currencyValue = "EUR";
        private const string formatXbrlDatum = "yyyy-MM-dd";

        /// <summary>
        /// Searched with FirstOrDefault in insertion order. A period's common group is always added
        /// before any group nested in it.
        /// </summary>
        private List<UsedDataGroup> usedDataGroups = new List<UsedDataGroup>();

        /// <summary>
        /// Every element appended into this document must be created by it, because XmlDocument
        /// refuses nodes owned by another document; that is why callers use the Create helpers
        /// here.
        /// </summary>
        public XmlDocument AcceptDoc { get; private set; }
        private XmlElement acceptRoot;
        private XmlElement acceptHeader;
        private XmlElement acceptDataLink;

        // Parameterwaarden
        private UitvragendePartij uitvragendePartij;
        private RechtsvormType rechtsvormType;
        private string entrypoint;
        private bool isConnectorDataTransport;
        private string connectionUuid;
        private List<string> filterUuids;
        private string kvkNummer;
        private string omzetbelastingnummer;
        private int taxonomieJaar;
        /// <summary>
        /// Read only when a scenario group is first created. Changing it afterwards does not alter
        /// a group already cached for the same key.
        /// </summary>
        public BasisOfPreparationMember GrondslagMember { get; set; }
        public FinancialStatementsTypeMember JaarrekeningTypeMember { get; set; }
        /// <summary>
        /// Defaults to Standaard, the enum's zero value. It is matched against cached groups, so
        /// switching it between calls yields separate scenario groups under the same common group.
        /// </summary>
        public RapportRelatieOnderdeel AdtRelatieOnderdeel { get; set; }
        /// <summary>
        /// Period 1 dates. The 2 and 3 pairs belong to periods 2 and 3 in CreateCommonDataGroup.
        /// </summary>
        private DateTime begindatum;
        private DateTime einddatum;
        private DateTime begindatum2;
        private DateTime einddatum2;
        private DateTime begindatum3;
        private DateTime einddatum3;
        private string friendlyName;

        // Constructor gebruikt in WCF AcceptDataService (voor connector)
        public AcceptDataTransportService(SbrReportParameters sbrReportParameters)
        {
            uitvragendePartij = sbrReportParameters.UitvragendePartij;
            // The entrypoint carries its legal-form type as a value that is cast to
            // RechtsvormType; it is needed for the Combined choice below.
            rechtsvormType = (RechtsvormType)sbrReportParameters.SbrEntrypoint.RechtsvormType;
            entrypoint = sbrReportParameters.SbrEntrypoint.Entrypoint;
            friendlyName = sbrReportParameters.SbrEntrypoint.FriendlyName;
            taxonomieJaar = sbrReportParameters.SbrEntrypoint.TaxonomieJaar;
            kvkNummer = sbrReportParameters.KvkNummer;
            omzetbelastingnummer = sbrReportParameters.Omzetbelastingnummer;
            this.begindatum = sbrReportParameters.Begindatum;
            this.einddatum = sbrReportParameters.Einddatum;
            // If either date of the second pair is missing, both are derived from period 1 minus
            // one year. For example, a period 1 running over a whole calendar year gives the same
            // span one year earlier. AddYears maps 29 February to 28 February.
            if (!sbrReportParameters.Begindatum2.HasValue || !sbrReportParameters.Einddatum2.HasValue)
            {
                this.begindatum2 = this.begindatum.AddYears(-1);
                this.einddatum2 = this.einddatum.AddYears(-1);
            }
            else
            {
                this.begindatum2 = sbrReportParameters.Begindatum2.Value;
                this.einddatum2 = sbrReportParameters.Einddatum2.Value;
            }
            // Same rule for period 3, shifted two years back from period 1, not from period 2.
            if (!sbrReportParameters.Begindatum3.HasValue || !sbrReportParameters.Einddatum3.HasValue)
            {
                this.begindatum3 = this.begindatum.AddYears(-2);
                this.einddatum3 = this.einddatum.AddYears(-2);
            }
            else
            {
                this.begindatum3 = sbrReportParameters.Begindatum3.Value;
                this.einddatum3 = sbrReportParameters.Einddatum3.Value;
            }
            GrondslagMember = sbrReportParameters.IsFiscaal ? BasisOfPreparationMember.FiscalMember : BasisOfPreparationMember.CommercialMember;
            // Consolidated maps to CombinedMember only for Corporatie with
            // RechtspersoonMetVolledigVermogen, and to ConsolidatedMember otherwise.
            // Non-consolidated always maps to SeparateMember.
            if (sbrReportParameters.IsGeconsolideerd)
            {
                if (uitvragendePartij == UitvragendePartij.Corporatie && rechtsvormType == RechtsvormType.RechtspersoonMetVolledigVermogen) // SBR_Taxonomie2020_Ticke75004.1-Release
                {
                    JaarrekeningTypeMember = FinancialStatementsTypeMember.CombinedMember;
                }
                else
                {
                    JaarrekeningTypeMember = FinancialStatementsTypeMember.ConsolidatedMember;
                }
            }
            else
            {
                JaarrekeningTypeMember = FinancialStatementsTypeMember.SeparateMember;
            }

            // Connector mode needs both settings and a non-empty ConnectionUuid. Without settings,
            // the flag stays false and filterUuids stays null.
            if (sbrReportParameters.SbrEntrypoint.AcceptConnectorSettings != null)
            {
                this.isConnectorDataTransport = !string.IsNullOrEmpty(sbrReportParameters.SbrEntrypoint.AcceptConnectorSettings.ConnectionUuid);
                this.connectionUuid = sbrReportParameters.SbrEntrypoint.AcceptConnectorSettings.ConnectionUuid;
                this.filterUuids = sbrReportParameters.SbrEntrypoint.AcceptConnectorSettings.FilterUuids;
            }

            // Must run last, because the header reads friendlyName, entrypoint and the connector
            // fields assigned above.
            CreateAcceptDoc();
        }

        /// <summary>
        /// Order matters: the declaration must be the document's first node, the header and data
        /// link are appended to acceptRoot, and calling header before data link fixes their element
        /// order under the root.
        /// </summary>
        private void CreateAcceptDoc()
        {
            AcceptDoc = new XmlDocument();

            CreateAcceptDeclaration();
            CreateAcceptRoot();
            CreateAcceptHeader();
            CreateAcceptDataLink();
        }

        private void CreateAcceptDeclaration()
        {
            // A null standalone argument leaves the standalone attribute out of the declaration.
            var xmlDeclaration = AcceptDoc.CreateXmlDeclaration("1.0", "UTF-8", null);
            AcceptDoc.AppendChild(xmlDeclaration);
        }

        private void CreateAcceptRoot()
        {
            XmlAttribute xmlAttribute = null;

            acceptRoot = AcceptDoc.CreateElement(dataTransportName, dataTransportUrl);
            AcceptDoc.AppendChild(acceptRoot);

            // Declaring the xsi, common and dbarc prefixes on the root lets descendant elements in
            // these namespaces be written without repeating namespace declarations.
            xmlAttribute = AcceptDoc.CreateAttribute("xmlns:xsi");
            xmlAttribute.Value = xsiUrl;
            acceptRoot.Attributes.Append(xmlAttribute);

            xmlAttribute = AcceptDoc.CreateAttribute("xmlns:common");
            xmlAttribute.Value = commonUrl;
            acceptRoot.Attributes.Append(xmlAttribute);

            xmlAttribute = AcceptDoc.CreateAttribute("xmlns:dbarc");
            xmlAttribute.Value = dataTransportUrl;
            acceptRoot.Attributes.Append(xmlAttribute);

            // Creates an attribute with local name schemaLocation in the xsi namespace. On output
            // its prefix resolves to the xsi declaration added just above.
            xmlAttribute = AcceptDoc.CreateAttribute("schemaLocation", xsiUrl);
            xmlAttribute.Value = schemeUrl;
            acceptRoot.Attributes.Append(xmlAttribute);
        }

        private void CreateAcceptHeader()
        {
            XmlElement xmlElement = null;

            acceptHeader = AcceptDoc.CreateElement("common:header", commonUrl);
            acceptRoot.AppendChild(acceptHeader);

            // Name and entrypoint are written only when non-empty, so either may be absent from
            // the header.
            if (!string.IsNullOrEmpty(friendlyName))
            {
                xmlElement = AcceptDoc.CreateElement("common:name", commonUrl);
                acceptHeader.AppendChild(xmlElement);
                xmlElement.InnerText = friendlyName;
            }

            if (!string.IsNullOrEmpty(entrypoint))
            {
                xmlElement = AcceptDoc.CreateElement("common:entrypoint", commonUrl);
                acceptHeader.AppendChild(xmlElement);
                xmlElement.InnerText = entrypoint;
            }

            // alleen bij connectorDataTransport
            if (isConnectorDataTransport == true)
            { 
                // connection is verplicht
                xmlElement = AcceptDoc.CreateElement("common:connection", commonUrl);
                // The connection element is written whenever connector mode is on; connector mode
                // itself guarantees the UUID is non-empty.
                acceptHeader.AppendChild(xmlElement);
                xmlElement.InnerText = connectionUuid;

                // Writes one filter element per UUID in list order. An empty list writes none, and
                // the list must be non-null in connector mode.
                foreach (var item in filterUuids)
                {
                    xmlElement = AcceptDoc.CreateElement("common:filter", commonUrl);
                    acceptHeader.AppendChild(xmlElement);
                    xmlElement.InnerText = item;
                }
            }
        }

        private void CreateAcceptDataLink()
        {
            // Starts empty. Common groups are appended here lazily, in the order periods are first
            // requested.
            acceptDataLink = AcceptDoc.CreateElement(dataLinkName, dataTransportUrl);
            acceptRoot.AppendChild(acceptDataLink);
        }

        /// <summary>
        /// scenarioTypes holds CommonScenarioAxis values as ints, and any other values are ignored.
        /// Callers must handle a null result. For example, with AdtRelatieOnderdeel set to DaebDeel
        /// and scenarioTypes holding only 0, the basis axis, the result is null. With 1 present, it
        /// is the DaebDeel group carrying the financial-statements-type axis.
        /// </summary>
        public XmlElement GetCommonParent(int periode, List<int> scenarioTypes)
        {
            var hasGrondslag = scenarioTypes.Contains((int)CommonScenarioAxis.BasisOfPreparationAxis);
            var hasJaarrekeningType = scenarioTypes.Contains((int)CommonScenarioAxis.FinancialStatementsTypeAxis);


            // A report part other than Standaard only shares facts that carry the
            // financial-statements-type axis. Everything else is left out by returning null.
            if (AdtRelatieOnderdeel != RapportRelatieOnderdeel.Standaard && hasJaarrekeningType == false)
                return null;

            return GetDataGroupFromUsedDataGroup(periode, hasGrondslag, hasJaarrekeningType);
        }

        private XmlElement GetDataGroupFromUsedDataGroup(int periode, bool hasGrondslag, bool hasJaarrekeningType)
        {
            // connectorDataTransport
            if (this.isConnectorDataTransport == true)
            {
                // In connector mode the basis axis is dropped, so requests with and without it
                // share a group and the key depends only on hasJaarrekeningType.
                hasGrondslag = false;
            }

            // A request without axes matches the period's common group whatever the current
            // relation part. Otherwise the relation part and both flags must all match. Example:
            // period 1 with the type axis under DaebDeel, then again under NietDaebDeel, creates
            // two scenario groups, both nested in the one period 1 common group.
            var usedDataGroup = this.usedDataGroups.Where(d => d.Periode == periode &&
            (
                (!hasGrondslag && !hasJaarrekeningType && d.AdtRelatieOnderdeel == RapportRelatieOnderdeel.Standaard)
                ||
                (d.AdtRelatieOnderdeel == AdtRelatieOnderdeel && d.HasGrondslag == hasGrondslag && d.HasJaarrekeningType == hasJaarrekeningType)
            )
            ).FirstOrDefault();
            if (usedDataGroup == null)
            {
                // For a scenario key, CreateUsedDataGroup calls back into this method with no
                // axes. That may create and cache the common group first, before this entry is
                // added.
                usedDataGroup = CreateUsedDataGroup(periode, hasGrondslag, hasJaarrekeningType);
                this.usedDataGroups.Add(usedDataGroup);
            }

            return usedDataGroup.DataGroup;
        }

        private UsedDataGroup CreateUsedDataGroup(int periode, bool hasGrondslag, bool hasJaarrekeningType)
        {
            XmlElement dataGroup;

            // Groups without axes are the period's common group and sit directly under the data
            // link.
            if (!hasGrondslag && !hasJaarrekeningType)
            {
                dataGroup = CreateCommonDataGroup(periode);
                acceptDataLink.AppendChild(dataGroup);
            }
            else
            {
                if (this.isConnectorDataTransport == true)
                {
                    // Connector mode replaces the scenario with a dimension filter that carries
                    // only the financial statements type.
                    dataGroup = CreateConnectorFinancialStatementsTypeDataGroup();
                }
                else
                {
                    dataGroup = CreateCommonScenarioDataGroup(hasGrondslag, hasJaarrekeningType);
                }
                // Nests the scenario or filter group inside the common group for the same period,
                // creating that common group if it does not exist yet.
                var groupDataGroup = GetDataGroupFromUsedDataGroup(periode, false, false);
                groupDataGroup.AppendChild(dataGroup);
            }

            return new UsedDataGroup()
            {
                DataGroup = dataGroup,
                Periode = periode,
                AdtRelatieOnderdeel = !hasGrondslag && !hasJaarrekeningType ? RapportRelatieOnderdeel.Standaard : this.AdtRelatieOnderdeel,
                HasGrondslag = hasGrondslag,
                HasJaarrekeningType = hasJaarrekeningType
            };
        }

        /// <summary>
        /// Only periods 1, 2 and 3 produce a group; any other value returns null. With hasInstant
        /// false, the instant element is left out.
        /// </summary>
        private XmlElement CreateCommonDataGroup(int periode, bool hasInstant = true)
        {
            string start;
            string end;
            string instant;
            // Example: periode 2 uses begindatum2 and einddatum2 formatted as yyyy-MM-dd, with the
            // filter text PREVIOUS.
            switch (periode)
            {
                case 1:
                    start = this.begindatum.ToString(formatXbrlDatum);
                    end = this.einddatum.ToString(formatXbrlDatum);
                    // The global:: qualifier is required because the local variable periodFilter
                    // declared further down is in scope across the whole method and would hide the
                    // enum type. ToString yields the member name.
                    instant = global::periodFilter.CURRENT.ToString();
                    break;
                case 2:
                    start = this.begindatum2.ToString(formatXbrlDatum);
                    end = this.einddatum2.ToString(formatXbrlDatum);
                    instant = global::periodFilter.PREVIOUS.ToString();
                    break;
                case 3:
                    start = this.begindatum3.ToString(formatXbrlDatum);
                    end = this.einddatum3.ToString(formatXbrlDatum);
                    instant = global::periodFilter.PREPREVIOUS.ToString();
                    break;
                default:
                    return null;
            }

            var dataGroup = CreateDataGroup();

            var entity = AcceptDoc.CreateElement("common:entity", commonUrl);
            // The entity text and its scheme attribute both depend on the requesting party: the
            // Omzetbelasting party uses the VAT number, and other parties use the KvK number.
            entity.InnerText = GetEntitySchemeValue(uitvragendePartij);
            // An empty namespace gives an unprefixed scheme attribute that is in no namespace.
            var entityAttribute = AcceptDoc.CreateAttribute("scheme", "");
            entityAttribute.Value = GetEntitySchemeUrl(uitvragendePartij, taxonomieJaar);
            entity.Attributes.Append(entityAttribute);
            dataGroup.AppendChild(entity);

            var period = AcceptDoc.CreateElement("common:period", commonUrl);
            dataGroup.AppendChild(period);

            var startDate = AcceptDoc.CreateElement("common:startDate", commonUrl);
            startDate.InnerText = start;
            period.AppendChild(startDate);

            var endDate = AcceptDoc.CreateElement("common:endDate", commonUrl);
            endDate.InnerText = end;
            period.AppendChild(endDate);

            if(hasInstant)
            {
                var instantDate = AcceptDoc.CreateElement("common:instant", commonUrl);
                // The instant repeats the period's end date.
                instantDate.InnerText = end;
                period.AppendChild(instantDate);
            }

            var periodFilter = AcceptDoc.CreateElement(periodFilterName, dataTransportUrl);
            periodFilter.InnerText = instant;
            dataGroup.AppendChild(periodFilter);

            // The unit is always currency EUR, whatever the data type of the facts.
            var unit = AcceptDoc.CreateElement("common:unit", commonUrl);
            dataGroup.AppendChild(unit);

            var currency = AcceptDoc.CreateElement("common:currency", commonUrl);
            currency.InnerText = currencyValue;
            unit.AppendChild(currency);

            return dataGroup;
        }

        /// <summary>
        /// Returns null without axes, a case the cache path never reaches. Writes one explicit
        /// member per requested axis, basis first. Example: taxonomy year 2020, fiscal,
        /// consolidated gives dimension jenv-bw2-dim:BasisOfPreparationAxis with member
        /// jenv-bw2-dm:FiscalMember, followed by jenv-bw2-dim:FinancialStatementsTypeAxis with
        /// member jenv-bw2-dm:ConsolidatedMember.
        /// </summary>
        private XmlElement CreateCommonScenarioDataGroup(bool hasGrondslag, bool hasJaarrekeningType)
        {
            if (!hasGrondslag && !hasJaarrekeningType)
                return null;

            var dataGroup = CreateDataGroup();

            var scenario = CreateScenario();
            dataGroup.AppendChild(scenario);

            string dimension;
            string member;
            string prefixDimension;
            string prefixDimensionMember;

            if(hasGrondslag == true)
            {
                GetDimensionPrefixesCommonScenario(out prefixDimension, out prefixDimensionMember, CommonScenarioAxis.BasisOfPreparationAxis);
                dimension = prefixDimension + ":" + Enum.GetName(typeof(CommonScenarioAxis), CommonScenarioAxis.BasisOfPreparationAxis);
                member = prefixDimensionMember + ":" + Enum.GetName(typeof(BasisOfPreparationMember), this.GrondslagMember);
                var explicitMember = CreateExplicitMember(dimension, member);
                scenario.AppendChild(explicitMember);
            }

            if (hasJaarrekeningType == true)
            {
                GetDimensionPrefixesCommonScenario(out prefixDimension, out prefixDimensionMember, CommonScenarioAxis.FinancialStatementsTypeAxis);
                dimension = prefixDimension + ":" + Enum.GetName(typeof(CommonScenarioAxis), CommonScenarioAxis.FinancialStatementsTypeAxis);
                member = prefixDimensionMember + ":" + Enum.GetName(typeof(FinancialStatementsTypeMember), this.JaarrekeningTypeMember);
                var explicitMember = CreateExplicitMember(dimension, member);
                scenario.AppendChild(explicitMember);
            }

            return dataGroup;
        }

        private XmlElement CreateConnectorFinancialStatementsTypeDataGroup()
        {
            var dataGroup = CreateDataGroup();

            var dimensionFilter  = AcceptDoc.CreateElement(dimensionFilterName, dataTransportUrl);
            dataGroup.AppendChild(dimensionFilter);

            var financialStatementsType = AcceptDoc.CreateElement(financialStatementsTypeName, dataTransportUrl);
            // The text is the bare enum name, for example SeparateMember, with no taxonomy prefix.
            // It is not wrapped in a scenario.
            financialStatementsType.InnerText = Enum.GetName(typeof(FinancialStatementsTypeMember), this.JaarrekeningTypeMember);
            dimensionFilter.AppendChild(financialStatementsType);

            return dataGroup;
        }

        /// <summary>
        /// The dimension prefix depends only on the taxonomy year, with the switch at 2019. The
        /// member prefix also depends on the axis and the type member. Example: year 2018 with
        /// NonDAEBActivitiesMember gives bzk-ti-dm and venj-bw2-dim. Year 2020 with CombinedMember
        /// gives frc-dm and jenv-bw2-dim. The basis axis always takes the bw2 member prefix.
        /// </summary>
        private void GetDimensionPrefixesCommonScenario(out string prefixDimension, out string prefixDimensionMember, CommonScenarioAxis commonScenarioAxis)
        {
            if (commonScenarioAxis == CommonScenarioAxis.FinancialStatementsTypeAxis &&
                (this.JaarrekeningTypeMember == FinancialStatementsTypeMember.CompoundMember
                || this.JaarrekeningTypeMember == FinancialStatementsTypeMember.CompoundNonDAEBActivitiesMember
                || this.JaarrekeningTypeMember == FinancialStatementsTypeMember.DAEBActivitiesMember
                || this.JaarrekeningTypeMember == FinancialStatementsTypeMember.NonDAEBActivitiesMember))
            {
                prefixDimensionMember = this.taxonomieJaar < 2019 ? "bzk-ti-dm" : "bzk-ww-dm";
            }
            else if (commonScenarioAxis == CommonScenarioAxis.FinancialStatementsTypeAxis && this.JaarrekeningTypeMember == FinancialStatementsTypeMember.CombinedMember)
            {
                prefixDimensionMember = "frc-dm"; // SBR_Taxonomie2020_Ticke75004.1-Release
            }
            else
            {
                prefixDimensionMember = this.taxonomieJaar < 2019 ? "venj-bw2-dm" : "jenv-bw2-dm";
            }

            prefixDimension = this.taxonomieJaar < 2019 ? "venj-bw2-dim" : "jenv-bw2-dim";
        }

        /// <summary>
        /// Returns null when the id or the value is empty, so callers must skip null. The value is
        /// normalised per data type and then wrapped with its id. Decimals are added as facts only
        /// when given. Data types not listed keep their value unchanged.
        /// </summary>
        public XmlElement CreateDataElement(string elementIdValue, string value, string decimalsValue, DataType dataType)
        {
            if (string.IsNullOrEmpty(elementIdValue) || string.IsNullOrEmpty(value))
            {
                return null;
            }

            switch (dataType)
            {
                case DataType.DataTypeAmounts:
                case DataType.DataTypePercentages:

                    double doubleValue;
                    // Parsing uses the current culture. A value that does not parse is written
                    // exactly as given.
                    if (double.TryParse(value, out doubleValue))
                    {
                        string format = "0";

                        // Percentages are divided by 100 with four decimals and ignore
                        // decimalsValue. For example, 12 becomes 0.1200.
                        if (dataType == DataType.DataTypePercentages)
                        {
                            doubleValue = doubleValue / 100;
                            format = "0.0000";
                        }
                        else if (decimalsValue == "2")
                        {
                            format = "0.00";
                        }

                        // Formatting uses the current culture. Replacing the comma forces a dot
                        // separator, and these formats contain no group separators that the
                        // replace could hit.
                        value = doubleValue.ToString(format).Replace(",", ".");
                    }
                    break;

                case DataType.DataTypeDates:
                    DateTime date = new DateTime();

                    // Only values containing a dash or slash are parsed, so a digit-only value
                    // stays unchanged. A parsed value with a time part is cut to year-month-day.
                    if ((value.IndexOf("-") != -1 || value.IndexOf("/") != -1)
                         && DateTime.TryParse(value, out date))
                    {
                        value = date.ToString(formatXbrlDatum);
                    }
                    break;

                case DataType.DataTypeBooleans:
                    // Convert.ToBoolean accepts only true or false, ignoring case and surrounding
                    // spaces. Any other text throws FormatException instead of returning null.
                    value = (Convert.ToBoolean(value) ? "Ja" : "Nee");
                    break;

                case DataType.DataTypeKvKNumbers:
                    // Strips all spaces so a grouped KvK number is written as a continuous string
                    // of digits.
                    value = value.Replace(" ", "");
                    break;

                case DataType.DataTypeRechtsvormen:
                    // The legal-form text is translated by the helper, which also receives the
                    // taxonomy year.
                    value = SbrHelperService.GetRechtsvorm(value, this.taxonomieJaar);
                    break;
            }

            var dataElement = AcceptDoc.CreateElement(dataElementName, dataTransportUrl);

            var elementId = AcceptDoc.CreateElement(elementIdName, dataTransportUrl);
            elementId.InnerText = elementIdValue;
            dataElement.AppendChild(elementId);

            var elementValue = AcceptDoc.CreateElement(elementValueName, dataTransportUrl);
            elementValue.InnerText = value;
            dataElement.AppendChild(elementValue);

            // A null or empty decimalsValue writes no facts element at all.
            if (!string.IsNullOrEmpty(decimalsValue))
            {
                var facts = AcceptDoc.CreateElement("common:facts", commonUrl);
                dataElement.AppendChild(facts);

                var decimals = AcceptDoc.CreateElement("common:decimals", commonUrl);
                decimals.InnerText = decimalsValue;
                facts.AppendChild(decimals);
            }

            return dataElement;
        }

        /// <summary>
        /// Gives a data element with only an id. The caller appends the tuple's child data
        /// elements. An empty id returns null.
        /// </summary>
        public XmlElement CreateTupleDataElement(string elementIdValue)
        {
            if (string.IsNullOrEmpty(elementIdValue))
            {
                return null;
            }

            var dataElement = AcceptDoc.CreateElement(dataElementName, dataTransportUrl);

            var elementId = AcceptDoc.CreateElement(elementIdName, dataTransportUrl);
            elementId.InnerText = elementIdValue;
            dataElement.AppendChild(elementId);

            return dataElement;
        }

        public XmlElement CreateScenario()
        {
            return AcceptDoc.CreateElement(dataScenarioName, dataTransportUrl);
        }

        public XmlElement CreateDataGroup()
        {
            return AcceptDoc.CreateElement(dataGroupName, dataTransportUrl);
        }

        /// <summary>
        /// Returns null when the id or value is empty.
        /// </summary>
        public XmlElement CreateDataKey(string elementIdValue, string value)
        {
            if (string.IsNullOrEmpty(elementIdValue) || string.IsNullOrEmpty(value))
            {
                return null;
            }

            // The single-argument CreateElement puts dataKey in no namespace, unlike its children,
            // which are in the dbarc namespace.
            var dataKey = AcceptDoc.CreateElement(dataKeyName);

            var elementId = AcceptDoc.CreateElement(elementIdName, dataTransportUrl);
            elementId.InnerText = elementIdValue;
            dataKey.AppendChild(elementId);

            var elementValue = AcceptDoc.CreateElement(elementValueName, dataTransportUrl);
            elementValue.InnerText = value;
            dataKey.AppendChild(elementValue);

            return dataKey;
        }

        /// <summary>
        /// Wraps an existing scenario in a new data group. A null scenario gives null, with no
        /// group created.
        /// </summary>
        public XmlElement CreateScenarioDataGroup(XmlElement scenario)
        {
            if(scenario == null)
            {
                return null;
            }
            var dataGroup = CreateDataGroup();
            dataGroup.AppendChild(scenario);
            return dataGroup;
        }

        /// <summary>
        /// Both the dimension and the member go into unprefixed attributes, and innerText carries
        /// the typed value.
        /// </summary>
        public XmlElement CreateTypedMember(string dimensionValue, string memberValue, string innerText)
        {
            var typedMember = AcceptDoc.CreateElement(typedMemberName, dataTransportUrl);

            var dimension = CreateDimensionAttribute(dimensionValue);
            typedMember.Attributes.Append(dimension);

            var member = CreateMemberAttribute(memberValue);
            typedMember.Attributes.Append(member);

            typedMember.InnerText = innerText;

            return typedMember;
        }

        /// <summary>
        /// Unlike a typed member, the member value becomes the element text, and only the dimension
        /// is an attribute.
        /// </summary>
        public XmlElement CreateExplicitMember(string dimensionValue, string memberValue)
        {
            var explicitMember = AcceptDoc.CreateElement(explicitMemberName, dataTransportUrl);

            var dimension = CreateDimensionAttribute(dimensionValue);
            explicitMember.Attributes.Append(dimension);

            explicitMember.InnerText = memberValue;

            return explicitMember;
        }

        public XmlAttribute CreateDimensionAttribute(string dimensionValue)
        {
            var dimensionAttribute = AcceptDoc.CreateAttribute("dimension", "");
            dimensionAttribute.Value = dimensionValue;
            return dimensionAttribute;
        }

        private XmlAttribute CreateMemberAttribute(string memberValue)
        {
            var memberAttribute = AcceptDoc.CreateAttribute("member", "");
            memberAttribute.Value = memberValue;
            return memberAttribute;
        }

        /// <summary>
        /// The Omzetbelasting party is identified by its VAT number; every other party uses the KvK
        /// number.
        /// </summary>
        private string GetEntitySchemeValue(UitvragendePartij uitvragendePartij)
        {
            if (uitvragendePartij == UitvragendePartij.Omzetbelasting)
            {
                return this.omzetbelastingnummer;
            }
            else
            {
                return this.kvkNummer;
            }
        }

        /// <summary>
        /// Omzetbelasting uses belastingdienstEntitySchemeUrl, Corporatie before taxonomy year 2019
        /// uses bankenEntitySchemeUrl, and everything else uses kvkEntitySchemeUrl. For example,
        /// Corporatie gets the bank scheme for 2018 and the KvK scheme for 2019.
        /// </summary>
        private string GetEntitySchemeUrl(UitvragendePartij uitvragendePartij, int taxonomieJaar)
        {
            if (uitvragendePartij == UitvragendePartij.Omzetbelasting)
            {
                return belastingdienstEntitySchemeUrl;
            }
            else if (this.uitvragendePartij == UitvragendePartij.Corporatie && taxonomieJaar < 2019)
            {
                return bankenEntitySchemeUrl;
            }
            else
            {
                return kvkEntitySchemeUrl;
            }
        }
    }
}
