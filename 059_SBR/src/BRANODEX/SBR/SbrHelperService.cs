/*
 * Builds the XML of an SBR accept data transport from PmSbrElement definitions and returns it as a
 * string. Create filters the elements by legal form and, for scenario E, by fiscal or statutory
 * basis, groups them into parents with children, and stores everything in an immutable parameters
 * object. GetAcceptDataTransport loads instance values through SbrDataService for the main relatie
 * and writes them into a new AcceptDataTransportService. It then appends optional separate,
 * connections, DAEB and non-DAEB parts, each for its own relatie ID, onto that same service
 * object. GetRechtsvorm is an independent static helper that normalises legal-form text.
 */
using BRANODEX.Domain;
using BRANODEX.Services;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;

namespace BRANODEX.SBR
{
    public class SbrHelperService
    {
        /// <summary>
        /// Joins prefix and element name into a non-connector element id, e.g. prefix "abc" and
        /// name "Revenue" give "abc_Revenue".
        /// </summary>
        private const string sbrElementIdFormat = "{0}_{1}";
        /// <summary>
        /// Builds a qualified dimension name for a scenario member, e.g. prefix "d" and name "Axis"
        /// give "d:Axis".
        /// </summary>
        private const string sbrDimensionFormat = "{0}:{1}";
        private const string sbrMemberFormat = "{0}:{1}";

        /// <summary>
        /// Set once in the private constructor and never null, so every method can read it without
        /// checks.
        /// </summary>
        private SbrHelperServiceParameters Parameters { get; }

        /// <summary>
        /// Immutable snapshot of the already filtered input; it can only be built through Create,
        /// which applies the filters first.
        /// </summary>
        class SbrHelperServiceParameters
        {
            /// <summary>
            /// Null-checks only the three reference arguments; IDs and the connector flag are
            /// stored as passed.
            /// </summary>
            private SbrHelperServiceParameters(List<PmSbrElement> pmSbrElementen, List<PmSbrElement> parentsWithChildren, SbrReportParameters sbrReportParameters, bool isConnectorDataTransport, int gebruikerID, int relatieID, int? relatieEnkelvoudigID = null, int? relatieVerbindingenID = null, int? relatieDaebID = null, int? relatieNietDaebID = null)
            {
                PmSbrElementen = pmSbrElementen ?? throw new ArgumentNullException(nameof(pmSbrElementen));
                ParentsWithChildren = parentsWithChildren ?? throw new ArgumentNullException(nameof(parentsWithChildren));
                SbrReportParameters = sbrReportParameters ?? throw new ArgumentNullException(nameof(sbrReportParameters));

                GebruikerID = gebruikerID;
                RelatieID = relatieID;
                RelatieEnkelvoudigID = relatieEnkelvoudigID;
                RelatieVerbindingenID = relatieVerbindingenID;
                RelatieDaebID = relatieDaebID;
                RelatieNietDaebID = relatieNietDaebID;
                IsConnectorDataTransport = isConnectorDataTransport;
            }

            /// <summary>
            /// Filtering happens here, once, so every later step works on the reduced list. An
            /// element passes the legal-form filter when the report's RechtsvormType is 0, the
            /// element lists no types, or it lists the report's type. The basis filter only
            /// restricts scenario E elements: a non-fiscal report keeps them when they carry the
            /// statutory basis, a fiscal report when they carry the fiscal basis. For example, a
            /// fiscal report drops a scenario E element whose only basis is StatutairGrondslag.
            /// </summary>
            public static SbrHelperServiceParameters Create(List<PmSbrElement> pmSbrElementen, SbrReportParameters sbrReportParameters, int gebruikerID, int relatieID, int? relatieEnkelvoudigID = null, int? relatieVerbindingenID = null, int? relatieDaebID = null, int? relatieNietDaebID = null)
            {
                if (pmSbrElementen == null) throw new ArgumentNullException(nameof(pmSbrElementen));
                if (sbrReportParameters == null) throw new ArgumentNullException(nameof(sbrReportParameters));

                var sbrReportRechtsvormType = sbrReportParameters.SbrEntrypoint.RechtsvormType;
                Func<PmSbrElement, bool> filterByRechtsvorm = p => sbrReportRechtsvormType == 0 || p.RechtsvormTypes.Count == 0 || p.RechtsvormTypes.Contains(sbrReportRechtsvormType);

                Func<PmSbrElement, bool> filterByFiscaalGrondslag = p =>
                {
                    if (p.ScenarioTypes.Contains((int)ScenarioTypes.E))
                    {
                        if (!sbrReportParameters.IsFiscaal && p.GrondslagTypes.Contains((int)GrondslagType.StatutairGrondslag))
                        {
                            return true;
                        }
                        return sbrReportParameters.IsFiscaal && p.GrondslagTypes.Contains((int)GrondslagType.FiscaalGrondslag);
                    }
                    return true;
                };
                Func<PmSbrElement, bool> filterByFiscaalGrondslagEnRechtsvorm = p => filterByFiscaalGrondslag(p) && filterByRechtsvorm(p);

                // Where plus ToList yields a new list, so the caller's list is left unchanged.
                pmSbrElementen = pmSbrElementen.Where(filterByFiscaalGrondslagEnRechtsvorm).ToList();

                // The groups are built from the filtered list, not from the original input.
                var parentsWithChildren = PmSbrElement.GetPmSbrElementenParentsWithChildren(pmSbrElementen);

                // Connector transport needs settings with a non-empty ConnectionUuid. The flag
                // switches ids to bare element names and enables data keys in key figure blocks.
                bool isConnectorDataTransport = sbrReportParameters.SbrEntrypoint.AcceptConnectorSettings != null && !string.IsNullOrEmpty(sbrReportParameters.SbrEntrypoint.AcceptConnectorSettings.ConnectionUuid);

                return new SbrHelperServiceParameters(pmSbrElementen, parentsWithChildren, sbrReportParameters, isConnectorDataTransport, gebruikerID, relatieID, relatieEnkelvoudigID, relatieVerbindingenID, relatieDaebID, relatieNietDaebID);
            }

            public List<PmSbrElement> ParentsWithChildren { get; }
            public SbrReportParameters SbrReportParameters { get; }
            public int GebruikerID { get; }
            public int RelatieID { get; }
            public int? RelatieEnkelvoudigID { get; }
            public int? RelatieVerbindingenID { get; }
            public int? RelatieDaebID { get; }
            public List<PmSbrElement> PmSbrElementen { get; }
            public int? RelatieNietDaebID { get; }
            public bool IsConnectorDataTransport { get; }
        }

        private SbrHelperService(SbrHelperServiceParameters parameters)
        {
            Parameters = parameters ?? throw new ArgumentNullException(nameof(parameters));
        }

        /// <summary>
        /// The only public way to obtain an instance; argument validation and filtering happen in
        /// the parameters factory.
        /// </summary>
        public static SbrHelperService Create(List<PmSbrElement> pmSbrElementen, SbrReportParameters sbrReportParameters, int gebruikerID, int relatieID, int? relatieEnkelvoudigID = null, int? relatieVerbindingenID = null, int? relatieDaebID = null, int? relatieNietDaebID = null)
        {
            return new SbrHelperService(SbrHelperServiceParameters.Create(pmSbrElementen, sbrReportParameters, gebruikerID, relatieID, relatieEnkelvoudigID, relatieVerbindingenID, relatieDaebID, relatieNietDaebID));
        }

        /// <summary>
        /// Returns null when filtering left no elements or when the main part produced no document.
        /// </summary>
        public string GetAcceptDataTransport()
        {
            if (Parameters.PmSbrElementen.Count() == 0)
            {
                return null;
            }

            // Elements flagged IsSeparateOnlyWhenConsolidated are left out of the main part only
            // when a separate relatie ID is set and the report is consolidated; otherwise every
            // element passes.
            Func<PmSbrElement, bool> filterGeconsolideerd = p =>
            {
                return !Parameters.RelatieEnkelvoudigID.HasValue ||
                    !Parameters.SbrReportParameters.IsGeconsolideerd ||
                    !p.IsSeparateOnlyWhenConsolidated;
            };

            // Scenario J elements are kept only when their statement types match the report mode:
            // ConsolidatedMember for a consolidated report, SeparateMember otherwise. Elements of
            // other scenarios always pass.
            Func<PmSbrElement, bool> filterByJaarrekeningType = p =>
            {
                if (p.ScenarioTypes.Contains((int)ScenarioTypes.J))
                {
                    if (Parameters.SbrReportParameters.IsGeconsolideerd && p.JaarrekeningTypes.Contains((int)FinancialStatementsTypeMember.ConsolidatedMember))
                    {
                        return true;
                    }
                    return !Parameters.SbrReportParameters.IsGeconsolideerd && p.JaarrekeningTypes.Contains((int)FinancialStatementsTypeMember.SeparateMember);
                }
                return true;
            };

            // The flag passed to SbrDataService tells whether any retained element has report
            // specification parameters. It uses the same two filters as the groups requested, so
            // both describe the same element set.
            var pmSbrElementenInstance = SbrDataService.Create(
                Parameters.RelatieID,
                Parameters.GebruikerID,
                Parameters.SbrReportParameters,
                Parameters.PmSbrElementen.Any(p => p.PmReportSpecificatiesParameters != null && filterByJaarrekeningType(p) && filterGeconsolideerd(p))
            ).GetPmSbrElementenInstance(Parameters.ParentsWithChildren.Where(p => filterByJaarrekeningType(p) && filterGeconsolideerd(p)).ToList());

            // The main part uses the default Standaard part, so a new AcceptDataTransportService
            // is created.
            var adt = GenerateAcceptDataTransport(pmSbrElementenInstance);

            // When the main part yields nothing, the method returns here, so no extra part is
            // generated even if its relatie ID is set.
            if (adt == null || adt.AcceptDoc == null)
            {
                return null;
            }

            // Each extra part reuses and mutates the same adt, overwriting AdtRelatieOnderdeel and
            // JaarrekeningTypeMember. The order separate, connections, DAEB, non-DAEB is the order
            // in which their nodes are appended.
            if (Parameters.SbrReportParameters.IsGeconsolideerd)
            {
                if (Parameters.RelatieEnkelvoudigID.HasValue)
                {
                    adt = GetAdtJaarrekeningType(adt, Parameters.RelatieEnkelvoudigID.Value, FinancialStatementsTypeMember.SeparateMember, RapportRelatieOnderdeel.EnkelvoudigDeelBijConsolidatie);
                }
            }

            // The entrypoint flag and the relatie ID must both be present before the connections
            // part is added.
            if (Parameters.SbrReportParameters.SbrEntrypoint.HasRelatieVerbindingen)
            {
                if (Parameters.RelatieVerbindingenID.HasValue)
                {
                    adt = GetAdtJaarrekeningType(adt, Parameters.RelatieVerbindingenID.Value, FinancialStatementsTypeMember.CompoundMember, RapportRelatieOnderdeel.VerbindingenDeel);
                }
            }

            // The DAEB and non-DAEB parts are checked independently, so either one can be added
            // alone.
            if (Parameters.SbrReportParameters.SbrEntrypoint.HasRelatieDaebNietDaeb)
            {
                if (Parameters.RelatieDaebID.HasValue)
                {
                    adt = GetAdtJaarrekeningType(adt, Parameters.RelatieDaebID.Value, FinancialStatementsTypeMember.DAEBActivitiesMember, RapportRelatieOnderdeel.DaebDeel);
                }

                if (Parameters.RelatieNietDaebID.HasValue)
                {
                    adt = GetAdtJaarrekeningType(adt, Parameters.RelatieNietDaebID.Value, FinancialStatementsTypeMember.NonDAEBActivitiesMember, RapportRelatieOnderdeel.NietDaebDeel);
                }
            }

            if (adt != null && adt.AcceptDoc != null)
            {
                return adt.AcceptDoc.OuterXml;
            }

            return null;
        }

        /// <summary>
        /// Adds one extra part for another relatie. Only scenario J elements whose statement types
        /// contain the requested member are used. For the separate part, elements flagged
        /// IsConsolidatedOnlyWhenConsolidated are dropped as well. Values are loaded for the given
        /// relatieID rather than the main one.
        /// </summary>
        private AcceptDataTransportService GetAdtJaarrekeningType(AcceptDataTransportService adt, int relatieID, FinancialStatementsTypeMember financialStatementsTypeMember, RapportRelatieOnderdeel rapportRelatieOnderdeel)
        {
            Func<PmSbrElement, bool> filterByJaarrekeningTypeMember = p =>
                p.ScenarioTypes.Contains((int)ScenarioTypes.J) &&
                p.JaarrekeningTypes.Contains((int)financialStatementsTypeMember) &&
                (rapportRelatieOnderdeel != RapportRelatieOnderdeel.EnkelvoudigDeelBijConsolidatie || !p.IsConsolidatedOnlyWhenConsolidated);

            var pmSbrElementenInstance = SbrDataService.Create(
                relatieID,
                Parameters.GebruikerID,
                Parameters.SbrReportParameters,
                Parameters.PmSbrElementen.Any(p => p.PmReportSpecificatiesParameters != null && filterByJaarrekeningTypeMember(p))
            ).GetPmSbrElementenInstance(Parameters.ParentsWithChildren.Where(p => filterByJaarrekeningTypeMember(p)).ToList());

            // Passing the existing adt with a non-standard part makes GenerateAcceptDataTransport
            // append to it instead of creating a new service.
            adt = GenerateAcceptDataTransport(pmSbrElementenInstance, rapportRelatieOnderdeel, adt);
            return adt;
        }

        /// <summary>
        /// With an empty instance list, adtPrevious is returned untouched, which is null for the
        /// main part.
        /// </summary>
        private AcceptDataTransportService GenerateAcceptDataTransport(List<PmSbrElement> pmSbrElementenInstance, RapportRelatieOnderdeel adtRelatieOnderdeel = RapportRelatieOnderdeel.Standaard, AcceptDataTransportService adtPrevious = null)
        {
            if (pmSbrElementenInstance.Count == 0)
            {
                return adtPrevious;
            }

            // Sorteren van pmSbrElementenInstance is nodig om de AcceptDataTransport tuples zonder enige hardcoded logica in de juiste volgorde te krijgen.
            pmSbrElementenInstance = pmSbrElementenInstance.OrderBy(p => p.ScenarioTypes.Sum()).ThenBy(p => p.SubScenario.Count()).ToList();

            AcceptDataTransportService adt;
            // The previous service is reused only for a non-standard part; its type member is set
            // here so that the nodes created afterwards belong to that part.
            if (adtPrevious != null && adtRelatieOnderdeel != RapportRelatieOnderdeel.Standaard)
            {
                adt = adtPrevious;
                adt.AdtRelatieOnderdeel = adtRelatieOnderdeel;
                switch (adtRelatieOnderdeel)
                {
                    case RapportRelatieOnderdeel.EnkelvoudigDeelBijConsolidatie:
                        adt.JaarrekeningTypeMember = FinancialStatementsTypeMember.SeparateMember;
                        break;
                    case RapportRelatieOnderdeel.VerbindingenDeel:
                        // BerichtSoort is stored as text and compared with the enum member names.
                        // These three a440 message kinds use the compound non-DAEB member for the
                        // connections part; all others use CompoundMember.
                        if (
                            Parameters.SbrReportParameters.SbrEntrypoint.BerichtSoort == Enum.GetName(typeof(BerichtSoort), BerichtSoort.behv_subs_a440) ||
                            Parameters.SbrReportParameters.SbrEntrypoint.BerichtSoort == Enum.GetName(typeof(BerichtSoort), BerichtSoort.behv_complex_aansl_rspo_a440) ||
                            Parameters.SbrReportParameters.SbrEntrypoint.BerichtSoort == Enum.GetName(typeof(BerichtSoort), BerichtSoort.behv_complex_kl_rspo_a440))
                        {
                            adt.JaarrekeningTypeMember = FinancialStatementsTypeMember.CompoundNonDAEBActivitiesMember;
                        }
                        else
                        {
                            adt.JaarrekeningTypeMember = FinancialStatementsTypeMember.CompoundMember;
                        }
                        break;
                    case RapportRelatieOnderdeel.DaebDeel:
                        adt.JaarrekeningTypeMember = FinancialStatementsTypeMember.DAEBActivitiesMember;
                        break;
                    case RapportRelatieOnderdeel.NietDaebDeel:
                        adt.JaarrekeningTypeMember = FinancialStatementsTypeMember.NonDAEBActivitiesMember;
                        break;
                }
            }
            else
            {
                adt = new AcceptDataTransportService(Parameters.SbrReportParameters);
            }

            // Decides per element which of the three periods get output. A plain element uses its
            // own values. A group is output for a period when any child has a value for it; a
            // group without children is skipped. For example, a tuple whose only valued child has
            // ValuePeriod2 is written for period 2 only.
            foreach (var p in pmSbrElementenInstance)
            {
                bool isValuePeriod1 = false;
                bool isValuePeriod2 = false;
                bool isValuePeriod3 = false;

                if (p.SbrType == SbrType.Element)
                {
                    isValuePeriod1 = p.ValuePeriod1 != null;
                    isValuePeriod2 = p.ValuePeriod2 != null;
                    isValuePeriod3 = p.ValuePeriod3 != null;
                }
                else
                {
                    if (p.Children == null)
                    {
                        continue;
                    }
                    isValuePeriod1 = p.Children.Any(c => c.ValuePeriod1 != null);
                    isValuePeriod2 = p.Children.Any(c => c.ValuePeriod2 != null);
                    isValuePeriod3 = p.Children.Any(c => c.ValuePeriod3 != null);

                }

                if (!isValuePeriod1 && !isValuePeriod2 && !isValuePeriod3)
                {
                    continue;
                }

                if (isValuePeriod1)
                {
                    GenerateElementForPeriod(1, adt, p);
                }
                if (isValuePeriod2)
                {
                    GenerateElementForPeriod(2, adt, p);
                }
                if (isValuePeriod3)
                {
                    GenerateElementForPeriod(3, adt, p);
                }
            }

            return adt;
        }

        private void GenerateElementForPeriod(int periode, AcceptDataTransportService adt, PmSbrElement p)
        {
            // The container node is looked up per period and scenario set; without one, nothing is
            // written for this element and period.
            var parent = adt.GetCommonParent(periode, p.ScenarioTypes);
            if (parent == null)
            {
                return;
            }

            // Can be null when the element has no name or, outside connector mode, no prefix; it
            // is passed on as is.
            string elementIdValue = GetElementIdValue(p);
            if (p.SbrType == SbrType.Element)
            {
                string elementValue = GetElementValue(periode, p);
                if (elementValue == null)
                {
                    return;
                }
                // A null result from CreateDataElement silently drops the value.
                var element = adt.CreateDataElement(elementIdValue, elementValue, p.Decimals, p.DataType);
                if (element == null)
                {
                    return;
                }

                parent.AppendChild(element);
                return;
            }

            if (p.Children == null)
            {
                return;
            }
            XmlElement elementGroup = null;

            switch (p.SbrType)
            {
                case SbrType.Tuple:
                    elementGroup = adt.CreateTupleDataElement(elementIdValue);
                    break;
                case SbrType.KeyFigureBlock:
                    // fall through
                case SbrType.CrossTuple:
                    elementGroup = adt.CreateDataGroup();
                    // In connector mode, a key figure block is identified by a data key built from
                    // ValuePeriod1, whatever the period, and no scenario is built.
                    if (Parameters.IsConnectorDataTransport && p.SbrType == SbrType.KeyFigureBlock)
                    {
                        var element = adt.CreateDataKey(elementIdValue, p.ValuePeriod1);
                        elementGroup.AppendChild(element);
                        break;
                    }
                    else if (p.SubScenario == null)
                    {
                        return;
                    }

                    var scenario = adt.CreateScenario();
                    // In a key figure block, the first sub-scenario becomes a typed member that
                    // carries ValuePeriod1 and the rest become explicit members. A cross tuple
                    // uses explicit members only.
                    bool isFirstSubScenario = p.SbrType == SbrType.KeyFigureBlock;
                    foreach (var ss in p.SubScenario)
                    {
                        string dimensionName = ss.DimensionName;
                        string dimensionPrefix = ss.DimensionPrefix;
                        string memberName = ss.MemberName;
                        string memberPrefix = ss.MemberPrefix;

                        // One incomplete sub-scenario abandons the whole group; since the group is
                        // not yet attached, the document stays unchanged.
                        if (string.IsNullOrEmpty(dimensionName) ||
                            string.IsNullOrEmpty(dimensionPrefix) ||
                            string.IsNullOrEmpty(memberName) ||
                            string.IsNullOrEmpty(memberPrefix))
                        {
                            return;
                        }

                        string memberValue = string.Format(sbrMemberFormat, memberPrefix, memberName);
                        string dimensionValue = string.Format(sbrDimensionFormat, dimensionPrefix, dimensionName);

                        XmlElement subScenario = null;
                        if (isFirstSubScenario)
                        {
                            subScenario = adt.CreateTypedMember(dimensionValue, memberValue, p.ValuePeriod1);
                            isFirstSubScenario = false;
                        }
                        else
                        {
                            subScenario = adt.CreateExplicitMember(dimensionValue, memberValue);
                        }
                        scenario.AppendChild(subScenario);
                    }

                    elementGroup.AppendChild(scenario);
                    break;
            }

            if (elementGroup == null)
            {
                return;
            }
            // The group is attached before its children are added. Children without a value for
            // this period, or whose node cannot be created, are skipped.
            parent.AppendChild(elementGroup);

            foreach (var c in p.Children)
            {
                string elementChildValue = GetElementValue(periode, c);
                if (elementChildValue == null)
                {
                    continue;
                }
                string elementChildIdValue = GetElementIdValue(c);

                XmlElement child;
                // In a connector key figure block, children flagged IsDataKey become data keys
                // instead of data elements.
                if (Parameters.IsConnectorDataTransport && p.SbrType == SbrType.KeyFigureBlock && c.IsDataKey)
                {
                    child = adt.CreateDataKey(elementChildIdValue, elementChildValue);
                }
                else
                {
                    child = adt.CreateDataElement(elementChildIdValue, elementChildValue, c.Decimals, c.DataType);
                }

                if (child == null)
                {
                    continue;
                }

                elementGroup.AppendChild(child);
            }
        }

        /// <summary>
        /// Connector mode uses the bare element name. Otherwise the id is prefix and name joined by
        /// an underscore, and it is null when the prefix is empty. An empty name always gives null.
        /// </summary>
        private string GetElementIdValue(PmSbrElement p)
        {
            string elementIdValue = null;

            if (!string.IsNullOrEmpty(p.ElementName))
            {
                if (Parameters.IsConnectorDataTransport)
                {
                    elementIdValue = p.ElementName;
                }
                else
                {
                    elementIdValue = string.IsNullOrEmpty(p.Prefix) ? null : string.Format(sbrElementIdFormat, p.Prefix, p.ElementName);
                }
            }

            return elementIdValue;
        }

        /// <summary>
        /// Maps period 1 to 3 to the matching value; any other number returns null, which callers
        /// treat as no value.
        /// </summary>
        private string GetElementValue(int periode, PmSbrElement p)
        {
            switch (periode)
            {
                case 1: return p.ValuePeriod1;
                case 2: return p.ValuePeriod2;
                case 3: return p.ValuePeriod3;
                default: return null;
            }
        }

        /// <summary>
        /// Removes dots and lowercases, then maps known spellings and abbreviations to a taxonomy
        /// legal-form name; e.g. "B.V." becomes "bv" and returns the besloten vennootschap name.
        /// The value must not be null, because Replace is called on it directly. Surrounding spaces
        /// are not trimmed, so " nv" does not match the naamloze vennootschap entry.
        /// </summary>
        public static string GetRechtsvorm(string value, int taxonomiejaar)
        {
            value = value.Replace(".", "");
            value = value.ToLower();

            if (value == "besloten vennootschap"                     ||
                value == "bv"                                        ||
                value == "besloten vennootschap met beperkte aansprakelijkheid")
            {
                return "Besloten vennootschap met beperkte aansprakelijkheid";
            }
            else if (value == "naamloze vennootschap" ||
                     value == "nv")
            {
                return "Naamloze vennootschap";
            }
            else if (value == "vennootschap onder firma" ||
                     value == "vof")
            {
                return "Vennootschap onder firma";
            }
            else if (value == "coöperatie"                      ||
                     value == "cooperatie"                      ||
                     value == "coöperatieve vereniging"         ||
                     value == "coöperatie met beperkte aansprakelijkheid" ||
                     value == "coöperatie met uitgesloten aansprakelijkheid")
            {
                // Sinds 2020 is de rechtsvorm in de taxonomie aangepast van Coöperatie naar Cooperatie.
                if (taxonomiejaar >= 2020)
                {
                    return "Cooperatie";
                }
                return "Coöperatie";
            }
            else if (value == "vereniging"                           ||
                     value == "vve"                                  ||
                     value == "vereniging van eigenaren")
            {
                return "Vereniging";
            }
            else if (value == "commanditaire vennootschap"           ||
                     value == "cv"                                   ||
                     value == "cvr")
            {
                return "Commanditaire vennootschap";
            }
            else if (value == "eenmanszaak")
            {
                return "Eenmanszaak";
            }
            else if (value == "stichting")
            {
                return "Stichting";
            }
            else if (value == "maatschap"                            ||
                     value == "mts")
            {
                return "Maatschap";
            }
            else if (value == "onderlinge waarborgmaatschappij"      ||
                     value == "owm"                                  ||
                     value == "ow")
            {
                return "Onderlinge waarborgmaatschappij";
            }

            // Text that matches none of the entries falls back to the besloten vennootschap name.
            return "Besloten vennootschap met beperkte aansprakelijkheid";
        }
    }
}
