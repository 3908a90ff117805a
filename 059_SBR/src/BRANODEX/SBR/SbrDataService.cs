namespace BRANODEX.SBR
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.Entity;
    using System.Linq;
    using System.Linq.Expressions;
    using System.Reflection;
    using System.Text;
    using BRANODEX.Configuration;
    using BRANODEX.Domain;
    using BRANODEX.Services;

    /// <summary>
    /// Instances can only be made through Create, because the constructor is private. All state
    /// comes from the immutable Parameters snapshot and the fixed subcode sets below, so results
    /// depend only on what Create loaded and on the accountancy queries made at call time.
    /// </summary>
    public class SbrDataService
    {
        #region Sbr Elementen

        private static string valutaSymbool = "€";
        /// <summary>
        /// Sentence used when no dividend is configured. {0} is "de winst" or "het verlies", {1} is
        /// the absolute result with thousands grouping, {2} is the verb phrase chosen by the
        /// result's sign, and {3} is the reserve name.
        /// </summary>
        private static string bestemmingResultaatGeenDividend = "De directie heeft voorgesteld om {0} na belasting, ad € {1}, {2} {3}.";

        /// <summary>
        /// Used when a positive result exceeds the dividend. {0} is the result, {1} the dividend,
        /// {2} the remainder (result minus dividend) and {3} the reserve that receives it.
        /// </summary>
        private static string bestemmingResultaatDividendMinder = "De directie heeft voorgesteld om van de winst na belasting, ad € {0}, € {1} uit te keren als dividend en het restant, ad € {2}, toe te voegen aan de {3}.";
        /// <summary>
        /// Used when the dividend exceeds the result. {1} is the excess charged to the reserve
        /// named in {2}, and {3} repeats the full dividend amount.
        /// </summary>
        private static string bestemmingResultaatDividendMeer = "De directie heeft voorgesteld om de winst na belasting, ad € {0}, volledig uit te keren als dividend en aanvullend € {1} dividend uit te keren ten laste van de {2} (uit te keren dividend: € {3}).";
        /// <summary>
        /// Used when the dividend exactly equals the result; only the result amount is filled in.
        /// </summary>
        private static string bestemmingResultaatDividendGelijk = "De directie heeft voorgesteld om de winst na belasting, ad € {0}, volledig uit te keren als dividend.";
        /// <summary>
        /// Used for a negative result with a dividend. {1} appears twice because the loss and the
        /// dividend are both charged to the same reserve.
        /// </summary>
        private static string bestemmingResultaatDividendBijVerlies = "De directie heeft voorgesteld om het verlies na belasting, ad € {0}, ten laste te brengen van de {1} en € {2} uit te keren als dividend ten laste van de {1}.";

        /// <summary>
        /// Format used only for the retained-part variant, which states the result minus the
        /// dividend that is added to the reserve.
        /// </summary>
        private static string bestemmingResultaatIngehoudenDeelResultaat = "De directie heeft voorgesteld om € {0} van de winst toe te voegen aan de {1}.";

        // Vaststelling

        private static string vaststellingVastgesteld = "Dit voorstel is{0} vastgesteld door de algemene vergadering{1}{2}.";
        /// <summary>
        /// Returned by GetVaststelling when the meeting has not adopted the proposal and the
        /// configuration chooses the distribution before ("Voor"), or has no configuration at all.
        /// </summary>
        private static string vaststellingNietVastgesteldVoorResultaatverdeling = "Dit voorstel is ter vaststelling voor te leggen aan de algemene vergadering.";
        /// <summary>
        /// Returned when the meeting has not adopted the proposal and the configuration chooses the
        /// distribution after; the text says the proposal is already processed in the accounts.
        /// </summary>
        private static string vaststellingNietVastgesteldNaResultaatverdeling = "Vooruitlopend op een daartoe strekkend besluit van de algemene vergadering is dit voorstel in de jaarrekening verwerkt.";

        /// <summary>
        /// Every date this service emits uses this pattern, whether it comes from entity
        /// properties, specification rules or SQL results. It gives four-digit year, month and day
        /// separated by dashes.
        /// </summary>
        private static string sbrDateFormat = "yyyy-MM-dd";

        #endregion Sbr Elementen

        /// <summary>
        /// Fixed ledger parameter sets returned by GetTordeLixTypeTordeLixParameters for the
        /// matching TordeLixType. Subcodes and SubcodesNegeren are semicolon-separated lists that
        /// are split before they reach Accountancy.GetSaldo. IsCredit true makes GetTordeLixSaldo
        /// multiply the summed amount by -1. This set is also read directly by
        /// IsAlgemeneReserveNegatief.
        /// </summary>
        private TordeLixParameters TordeLixSubcodesAlgemeneReserve = new TordeLixParameters { Subcodes = "300610", IsCredit = true };
        private TordeLixParameters TordeLixSubcodesKorlopendeVorderingen = new TordeLixParameters { Subcodes = "20400;20410;20420;20430;20440;20450;20460;20270;20910;20920;20930;20940;20950;20960", IsCredit = false };
        /// <summary>
        /// SubcodesNegeren is split and passed to GetSaldo as the list of subcodes to leave out of
        /// the balance.
        /// </summary>
        private TordeLixParameters TordeLixSubcodesKorlopendeSchulden = new TordeLixParameters { Subcodes = "300370;300510;20410;20420;20900;20910;20920;20930;20940;20950;20960;20965;20970;704;714;724;734;744;754;764;774;784;794;804;814;824;834;844;904;914;924;934;944;954;964;974;984;994", SubcodesNegeren = "1000", IsCredit = true };
        /// <summary>
        /// Private withdrawals and deposits share the same subcodes and exclusions.
        /// GetTordeLixPriveOpnamesStortingen takes its sign and counting mode from the
        /// TordeLixType, not from the IsCredit here.
        /// </summary>
        private TordeLixParameters TordeLixSubcodesPriveOpnames = new TordeLixParameters { Subcodes = "300700", SubcodesNegeren = "2500;2501;2525;2526;2550;2551;2575;2576;2600;2601;2625;2626;2650;2651;2675;2676;2700;2701;2725;2726", IsCredit = false };
        private TordeLixParameters TordeLixSubcodesPriveStortingen = new TordeLixParameters { Subcodes = "300700", SubcodesNegeren = "2500;2501;2525;2526;2550;2551;2575;2576;2600;2601;2625;2626;2650;2651;2675;2676;2700;2701;2725;2726", IsCredit = true };

        /// <summary>
        /// Pair of (TenBehoeveVanID, SubID) identifying the PmReportSpecificatie used when the
        /// reserve balance is not negative. GetBestemmingResultaat uses it to name the reserve, and
        /// IsOverslaanPmReportSpecificatie uses it to hide that specification's grondslag when the
        /// reserve is negative.
        /// </summary>
        private Tuple<short, short> algemeneReservePositiefID = new Tuple<short, short>(9, 8);
        /// <summary>
        /// Counterpart pair that is used instead of the one above when IsAlgemeneReserveNegatief
        /// returns true.
        /// </summary>
        private Tuple<short, short> algemeneReserveNegatiefID = new Tuple<short, short>(14, 18);

        /// <summary>
        /// Set once in the constructor and never replaced. Every lookup reads relation data,
        /// configuration and accountancy objects from here.
        /// </summary>
        private SbrDataServiceParameters Parameters { get; }

        private SbrDataService(SbrDataServiceParameters parameters)
        {
            if (parameters == null)
                throw new ArgumentNullException("parameters");

            this.Parameters = parameters;
        }

        /// <summary>
        /// Loads all data synchronously before the service exists, so the first call to
        /// GetPmSbrElementenInstance needs no further preparation. Passing
        /// hasRapportPmReportSpecificaties false skips loading report specifications. Toelichting
        /// and grondslag lookups then return null, and the reserve name falls back to "algemene
        /// reserve".
        /// </summary>
        public static SbrDataService Create(int relatieID, int gebruikerID, SbrReportParameters sbrReportParameters, bool hasRapportPmReportSpecificaties = true)
        {
            SbrDataServiceParameters sbrParams = SbrDataServiceParameters.Create(relatieID, gebruikerID, sbrReportParameters, hasRapportPmReportSpecificaties);

            return new SbrDataService(sbrParams);
        }

        /// <summary>
        /// Entry point. Each template is resolved independently and in input order. A template that
        /// yields nothing adds no entry, while a tuple can add several, one per source entity. So
        /// the output count can be smaller or larger than the input count, and an empty input gives
        /// an empty list.
        /// </summary>
        public List<PmSbrElement> GetPmSbrElementenInstance(List<PmSbrElement> pmSbrElementen)
        {
            List<PmSbrElement> PmSbrElementenInstance = new List<PmSbrElement>();

            foreach (PmSbrElement parent in pmSbrElementen)
            {
                switch (parent.SbrType)
                {
                    // Tuples and typed members share one path: one instance is made per matching
                    // entity, each with its own resolved children. Templates without Children are
                    // skipped, because there would be nothing to fill per entity.
                    case SbrType.Tuple:
                    case SbrType.TypedMember:
                        if (parent.Children != null)
                        {
                            List<PmSbrElement> typedMembers = this.GetTuplesTypedMembers(parent);
                            // GetTuplesTypedMembers can return null when a source list such as
                            // subsidiaries or banks is empty, hence the null check before copying.
                            if (typedMembers != null && typedMembers.Count > 0)
                                typedMembers.ForEach(t => PmSbrElementenInstance.Add(t));
                        }
                        break;
                    case SbrType.ExplicitMember:
                        if (parent.Children != null)
                        {
                            // The explicit member is kept only when at least one child resolved to
                            // a value.
                            PmSbrElement explicitMemberInstance = this.GetExplicitMember(parent);
                            if (explicitMemberInstance != null)
                                PmSbrElementenInstance.Add(explicitMemberInstance);
                        }
                        break;
                    case SbrType.Element:
                        // Plain elements carry no children requirement. GetPmSbrElement returns
                        // null when no period has a value.
                        PmSbrElement pmSbrElement = this.GetPmSbrElement(parent);
                        if (pmSbrElement != null)
                            PmSbrElementenInstance.Add(pmSbrElement);
                        break;
                }
            }

            return PmSbrElementenInstance;
        }

        #region Select (Base)Type

        /// <summary>
        /// Resolves one element to values for up to three periods. A fixed value wins over every
        /// lookup. Otherwise the PmType decides the source, and only Base (ledger) and Basis
        /// (loans) are recomputed per period; all other sources are period-independent and copied.
        /// canSubScenarioPeriod2 is passed as true only by GetExplicitMember and enables the shift
        /// of values one period later. Converters are applied last, per period.
        /// </summary>
        private PmSbrElement GetPmSbrElement(PmSbrElement pmSbrElement, bool canSubScenarioPeriod2 = false)
        {
            // A period is active only when the report has it and the template declares it. For
            // example, a two-period report with a template lacking HasPeriod2 gets period 1 only.
            bool hasPeriod2 = this.Parameters.HasRapportPeriode2 && pmSbrElement.HasPeriod2;
            bool hasPeriod3 = this.Parameters.HasRapportPeriode3 && pmSbrElement.HasPeriod3;
            // An empty FixedValue counts as absent. A present one is copied to every active period
            // and skips the whole lookup below.
            string valuePeriod1 = string.IsNullOrEmpty(pmSbrElement.FixedValue) ? null : pmSbrElement.FixedValue;
            string valuePeriod2 = null;
            string valuePeriod3 = null;

            if (hasPeriod2)
                valuePeriod2 = valuePeriod1;

            if (hasPeriod3)
                valuePeriod3 = valuePeriod1;

            if (valuePeriod1 == null)
            {
                object entityObject = null;

                switch (pmSbrElement.PmType)
                {
                    // Ledger balance for period 1, divided by AfrondenOp and formatted as a whole
                    // number; see GetTordeLixValue.
                    case PmType.Base:
                        valuePeriod1 = this.GetTordeLixValue(pmSbrElement.TordeLixParameters, this.Parameters.SbrReportParameters.TordeLixJaar, this.Parameters.SbrReportParameters.TordeLixPeriode, this.Parameters.AccountancyPeriode1, true);
                        break;
                    case PmType.Toelichting:
                        valuePeriod1 = this.GetPmReportSpecificatiesToelichtingValue(pmSbrElement.PmReportSpecificatiesParameters);
                        break;
                    case PmType.Grondslag:
                        valuePeriod1 = this.GetPmReportSpecificatiesGrondslagValue(pmSbrElement.PmReportSpecificatiesParameters);
                        break;
                    case PmType.Basis:
                        // Loan total for period 1 plus the element's own ledger parameters,
                        // rounded the same way as Base values.
                        valuePeriod1 = this.GetLeningSumValue(pmSbrElement.LeningParameters, 1, pmSbrElement.TordeLixParameters, true);
                        break;
                    case PmType.Samengesteld:
                        valuePeriod1 = this.GetSamengesteldeTekstValue(pmSbrElement.SamengesteldeTekstParameters);
                        break;
                    case PmType.SqlQuery:
                        valuePeriod1 = this.GetSqlQueryValue(pmSbrElement.SqlQueryParameters);
                        break;
                    case PmType.Overige:
                        valuePeriod1 = this.GetOverigeValue(pmSbrElement);
                        break;
                    // The cases from here on only pick an entity object. The value is then read
                    // from it by reflection after the switch, through
                    // EntityParameters.PropertyName.
                    case PmType.PmReportConfiguratie:
                        entityObject = this.Parameters.PmReportConfiguratie;
                        break;
                    case PmType.PmReportBasisConfiguratie:
                        entityObject = this.Parameters.PmReportBasisConfiguratie;
                        break;
                    case PmType.Relatie:
                        entityObject = this.Parameters.Relatie;
                        break;
                    case PmType.ContactpersoonRapportage:
                        // Same choice as GetContactpersoonRapportage: for a Client contact type
                        // the customer's contact person is used when one was loaded, otherwise the
                        // staff member chosen in Create.
                        if (this.Parameters.SbrReportParameters.ContactType == ContactType.Client && this.Parameters.ContactpersoonKlant != null)
                            entityObject = this.Parameters.ContactpersoonKlant;
                        else
                            entityObject = this.Parameters.ContactpersoonPersoneel;
                        break;
                    case PmType.RelatiePlaats:
                        entityObject = (this.Parameters.Relatie == null) ? null : this.Parameters.Relatie.Entiteit;
                        break;
                    case PmType.AdresVestiging:
                    case PmType.AdresVestigingBuitenland:
                        entityObject = this.Parameters.Vestigingsadres;
                        // AdresVestiging yields a value only for an address whose Land.Naam is
                        // exactly "Nederland", and AdresVestigingBuitenland only for any other
                        // country. For example, a branch address in "België" leaves the
                        // AdresVestiging element empty and fills the Buitenland element.
                        if (this.Parameters.Vestigingsadres == null || ((this.Parameters.Vestigingsadres.Land.Naam != "Nederland" && pmSbrElement.PmType == PmType.AdresVestiging) || (this.Parameters.Vestigingsadres.Land.Naam == "Nederland" && pmSbrElement.PmType == PmType.AdresVestigingBuitenland)))
                            entityObject = null;
                        break;
                    case PmType.AdresStatutair:
                        entityObject = this.Parameters.StatutairAdres;
                        break;
                    case PmType.KlantPlaats:
                        entityObject = (this.Parameters.Relatie == null) ? null : this.Parameters.Relatie.Klant;
                        break;
                    case PmType.SbrReportParameters:
                        entityObject = this.Parameters.SbrReportParameters;
                        break;
                    // These two types produce nothing as plain elements. They are handled as
                    // tuples in GetTuplesTypedMembers, so here the value stays null and the
                    // element is dropped.
                    case PmType.ContactpersoonFunctie:
                        break;
                    case PmType.Deelnemingen:
                        break;
                }

                // The skip rules for postbus addresses and officer names apply here too, so a
                // street field of a postbus address stays empty.
                if (entityObject != null && !this.IsOverslaanPmSbrElement(entityObject, pmSbrElement))
                    valuePeriod1 = this.GetEntityPropertyValue(entityObject, pmSbrElement.EntityParameters);

                // Only ledger and loan values depend on the period's year, period and Accountancy
                // object. Every other source describes current data and is copied into the later
                // periods unchanged.
                if (hasPeriod2 || hasPeriod3)
                {
                    switch (pmSbrElement.PmType)
                    {
                        case PmType.Base:
                            if (hasPeriod2)
                                valuePeriod2 = this.GetTordeLixValue(pmSbrElement.TordeLixParameters, this.Parameters.SbrReportParameters.TordeLixJaar2, this.Parameters.SbrReportParameters.TordeLixPeriode2, this.Parameters.AccountancyPeriode2, true);

                            if (hasPeriod3)
                                valuePeriod3 = this.GetTordeLixValue(pmSbrElement.TordeLixParameters, this.Parameters.SbrReportParameters.TordeLixJaar3, this.Parameters.SbrReportParameters.TordeLixPeriode3, this.Parameters.AccountancyPeriode3, true);
                            break;
                        case PmType.Basis:
                            if (hasPeriod2)
                                valuePeriod2 = this.GetLeningSumValue(pmSbrElement.LeningParameters, 2, pmSbrElement.TordeLixParameters, true);

                            if (hasPeriod3)
                                valuePeriod3 = this.GetLeningSumValue(pmSbrElement.LeningParameters, 3, pmSbrElement.TordeLixParameters, true);
                            break;
                        default:
                            if (hasPeriod2)
                                valuePeriod2 = valuePeriod1;

                            if (hasPeriod3)
                                valuePeriod3 = valuePeriod1;
                            break;
                    }
                }
            }

            // Shifts values one period later for sub-scenario members. For example, with period 2
            // active and values (A, B, none), the result becomes (none, A, B). Without an active
            // period 2 it becomes (none, A) plus whatever period 3 had. The shift happens before
            // the empty check, so a member whose only value was period 1 still survives as period
            // 2.
            if (canSubScenarioPeriod2 && pmSbrElement.IsSubScenarioPeriod2)
            {
                if (hasPeriod2)
                    valuePeriod3 = valuePeriod2;

                valuePeriod2 = valuePeriod1;
                valuePeriod1 = null;
            }

            // Null tells every caller to leave the element out entirely.
            if (string.IsNullOrEmpty(valuePeriod1) && string.IsNullOrEmpty(valuePeriod2) && string.IsNullOrEmpty(valuePeriod3))
                return null;

            // The copy keeps the template's metadata. Each non-empty period value passes through
            // the template's ValueConverters on its own, and empty ones stay unset.
            PmSbrElement typedMemberInstance = new PmSbrElement(pmSbrElement);
            if (!string.IsNullOrEmpty(valuePeriod1))
                typedMemberInstance.ValuePeriod1 = this.GetConvertedValue(pmSbrElement.ValueConverters, valuePeriod1);

            if (!string.IsNullOrEmpty(valuePeriod2))
                typedMemberInstance.ValuePeriod2 = this.GetConvertedValue(pmSbrElement.ValueConverters, valuePeriod2);

            if (!string.IsNullOrEmpty(valuePeriod3))
                typedMemberInstance.ValuePeriod3 = this.GetConvertedValue(pmSbrElement.ValueConverters, valuePeriod3);

            return typedMemberInstance;
        }

        #endregion Select (Base)Type

        #region Select ExplicitMember

        /// <summary>
        /// Builds one explicit-member instance whose children are the template's children resolved
        /// with sub-scenario shifting allowed. Children without a value are dropped. If none
        /// remain, null is returned and the caller adds nothing.
        /// </summary>
        private PmSbrElement GetExplicitMember(PmSbrElement parent)
        {
            List<PmSbrElement> explicitMembers = new List<PmSbrElement>();
            foreach (PmSbrElement pmSbrElement in parent.Children)
            {
                PmSbrElement explicitMember = this.GetPmSbrElement(pmSbrElement, true);
                if (explicitMember != null)
                    explicitMembers.Add(explicitMember);
            }
            if (explicitMembers == null || explicitMembers.Count == 0)
                return null;

            return new PmSbrElement(parent) { Children = explicitMembers };
        }

        #endregion Select ExplicitMember

        #region Select Tuple(Typed Members) and TypedMember

        /// <summary>
        /// Chooses the entity source for a tuple or typed member from the parent's PmType. A PmType
        /// not listed here yields an empty list. Deelnemingen, ContactpersoonFunctie and Banken can
        /// yield null when their source list is empty, and SbrSpecificatie yields null when no
        /// specification matches.
        /// </summary>
        private List<PmSbrElement> GetTuplesTypedMembers(PmSbrElement parent)
        {
            List<PmSbrElement> tuplesTypedMembers = new List<PmSbrElement>();

            switch (parent.PmType)
            {
                case PmType.Deelnemingen:
                    tuplesTypedMembers = this.GetDeelnemingen(parent);
                    break;
                case PmType.ContactpersoonFunctie:
                    tuplesTypedMembers = this.GetContactpersoonFuncties(parent);
                    break;
                case PmType.Adres:
                case PmType.AdresVestiging:
                case PmType.AdresVestigingBuitenland:
                    PmSbrElement adres = this.GetAdres(parent);
                    if (adres != null)
                        tuplesTypedMembers.Add(adres);
                    break;
                case PmType.ContactpersoonRapportage:
                    PmSbrElement contactpersoon = this.GetContactpersoonRapportage(parent);
                    if (contactpersoon != null)
                        tuplesTypedMembers.Add(contactpersoon);
                    break;
                case PmType.SbrSpecificatie:
                    tuplesTypedMembers = this.GetSbrSpecificaties(parent);
                    break;
                case PmType.Banken:
                    tuplesTypedMembers = this.GetBanken(parent);
                    break;
            }

            return tuplesTypedMembers;
        }

        /// <summary>
        /// Resolves the child templates of a tuple against one entity. A child either reads a
        /// property or specification rule from that entity, or, when it has its own PmType that
        /// differs from the parent's, is resolved independently through GetPmSbrElement using its
        /// period-1 value. The result is null rather than an empty list when no child has a value,
        /// and callers use that null to drop the whole entity.
        /// </summary>
        private List<PmSbrElement> GetTupleTypedMemberChildren(object entityObject, PmSbrElement parent)
        {
            if (parent.Children == null)
                return null;

            bool hasPeriod2 = this.Parameters.HasRapportPeriode2 && parent.HasPeriod2;
            bool hasPeriod3 = this.Parameters.HasRapportPeriode3 && parent.HasPeriod3;
            bool isGeldigPeriode1 = false;
            bool isGeldigPeriode2 = false;

            // For specifications, validity is checked per reporting period against that period's
            // start and end dates. A value is only placed in the periods where the specification
            // is Geldig.
            if (parent.PmType == PmType.SbrSpecificatie)
            {
                SbrSpecificatie sbrSpecificatie = (SbrSpecificatie)entityObject;
                isGeldigPeriode1 = SbrSpecificatieService.GetStatusForPeriod(sbrSpecificatie, this.Parameters.SbrReportParameters.Begindatum, this.Parameters.SbrReportParameters.Einddatum) == SbrSpecificatieStatus.Geldig;
                if (hasPeriod2)
                    isGeldigPeriode2 = SbrSpecificatieService.GetStatusForPeriod(sbrSpecificatie, this.Parameters.SbrReportParameters.Begindatum2, this.Parameters.SbrReportParameters.Einddatum2) == SbrSpecificatieStatus.Geldig;
            }

            List<PmSbrElement> children = new List<PmSbrElement>();
            foreach (PmSbrElement child in parent.Children)
            {
                // The skip rules see the actual entity, so for example a postbus address
                // suppresses its street child before any value is read.
                if (this.IsOverslaanPmSbrElement(entityObject, child))
                    continue;

                string value = string.IsNullOrEmpty(child.FixedValue) ? null : child.FixedValue;
                if (value == null)
                {
                    // Resolved on its own, its ValueConverters are already applied inside
                    // GetPmSbrElement. In the other branch, conversion happens just below.
                    if (child.PmType != PmType.None && child.PmType != parent.PmType)
                    {
                        PmSbrElement childElement = this.GetPmSbrElement(child);
                        if (childElement != null)
                            value = childElement.ValuePeriod1;
                    }
                    else
                    {
                        if (parent.PmType == PmType.SbrSpecificatie)
                            value = this.GetSbrSpecificatieRegelValue((SbrSpecificatie)entityObject, child.SbrSpecificatieParameters);
                        else
                            value = this.GetEntityPropertyValue(entityObject, child.EntityParameters);

                        value = this.GetConvertedValue(child.ValueConverters, value);
                    }
                }

                // Children without a value are dropped individually, and the entity keeps its
                // remaining children.
                if (string.IsNullOrEmpty(value))
                    continue;

                PmSbrElement childInstance = new PmSbrElement(child);
                if (parent.PmType == PmType.SbrSpecificatie)
                {
                    // A sub-scenario child of a specification valid in period 1 moves to period 2
                    // instead. If the specification is also valid in period 2 and the child has
                    // HasPeriod2, period 2 is set to the same value, so the result is the same
                    // either way.
                    if (isGeldigPeriode1)
                    {
                        childInstance.ValuePeriod1 = value;
                        if (child.IsSubScenarioPeriod2)
                        {
                            childInstance.ValuePeriod2 = value;
                            childInstance.ValuePeriod1 = null;
                        }
                    }

                    if (isGeldigPeriode2 && child.HasPeriod2)
                        childInstance.ValuePeriod2 = value;
                }
                else
                {
                    // Entity data is not period-specific, so the same value fills every active
                    // period.
                    childInstance.ValuePeriod1 = value;
                    if (hasPeriod2)
                        childInstance.ValuePeriod2 = value;
                    if (hasPeriod3)
                        childInstance.ValuePeriod3 = value;
                }

                children.Add(childInstance);
            }

            if (children != null && children.Count > 0)
                return children;

            return null;
        }

        /// <summary>
        /// Decides whether a template should be left empty for a given entity. For addresses: a
        /// postbus address hides street, house number suffix, location description and region. A
        /// non-postbus address hides the house number when the element name contains "poboxnumber".
        /// For officer functions with FunctieID 5 or 3, the element
        /// OrganisationNameManagingSupervisoryDirector is hidden when no Vertegenwoordigde is set.
        /// Any other entity type is never skipped.
        /// </summary>
        private bool IsOverslaanPmSbrElement(object entityObject, PmSbrElement pmSbrElement)
        {
            if (entityObject is Adres)
            {
                Adres adres = (Adres)entityObject;
                if (adres == null || pmSbrElement.EntityParameters == null)
                    return false;

                switch (pmSbrElement.EntityParameters.PropertyName)
                {
                    case "Straat":
                    case "Huisnummertoevoeging":
                    case "Locatieomschrijving":
                    case "Regionaam":
                        if (adres.IsPostbus)
                            return true;
                        break;
                    case "Huisnummer":
                        // The name check is case-insensitive through ToLower. For example, an
                        // element name ending in "POBoxNumber" takes the house number only when
                        // the address is a postbus.
                        if (pmSbrElement.ElementName.ToLower().Contains("poboxnumber") && !adres.IsPostbus)
                            return true;
                        break;
                }

                return false;
            }

            if (entityObject is ContactpersoonFunctie)
            {
                ContactpersoonFunctie contactpersoonFunctie = (ContactpersoonFunctie)entityObject;
                if (contactpersoonFunctie == null || pmSbrElement.EntityParameters == null)
                    return false;

                // Only FunctieID 5 and 3 are subject to the organisation-name rule; every other
                // function keeps all its elements.
                if (contactpersoonFunctie.FunctieID != 5 && contactpersoonFunctie.FunctieID != 3)
                    return false;

                if (pmSbrElement.ElementName == "OrganisationNameManagingSupervisoryDirector")
                    return contactpersoonFunctie.Vertegenwoordigde == null;

                return false;
            }

            return false;
        }

        /// <summary>
        /// Maps a value through a list of input/output pairs. Matching is whole-string and
        /// case-insensitive, and the first match wins. For example, with a pair ("true", "Ja"), the
        /// value "True" becomes "Ja". An output that is null or empty makes callers drop the value.
        /// With no converters, no value or no match, the value is returned unchanged.
        /// </summary>
        private string GetConvertedValue(List<ValueConverter> valueConverters, string value)
        {
            if (valueConverters == null || value == null)
                return value;

            foreach (ValueConverter valueConverter in valueConverters)
            {
                if (value.ToLower() == valueConverter.Input.ToLower())
                    return valueConverter.Output;
            }

            return value;
        }

        /// <summary>
        /// One tuple instance per KlantBank of the relation. Its key value is the account number,
        /// or the property named in the parent's EntityParameters when set, and its children come
        /// from the bank entity. A bank is skipped when it has no resolved children or when its
        /// converted key is empty. The result is null only when the relation has no banks at all.
        /// </summary>
        private List<PmSbrElement> GetBanken(PmSbrElement parent)
        {
            if (this.Parameters.Banken.Count == 0)
                return null;

            bool hasPeriod2 = this.Parameters.HasRapportPeriode2 && parent.HasPeriod2;
            bool hasPeriod3 = this.Parameters.HasRapportPeriode3 && parent.HasPeriod3;

            List<PmSbrElement> banken = new List<PmSbrElement>();

            foreach (var bank in this.Parameters.Banken)
            {
                List<PmSbrElement> children = this.GetTupleTypedMemberChildren(bank, parent);
                if (children == null)
                    continue;

                string bankrekeningnummer = null;
                if (parent.EntityParameters == null || parent.EntityParameters.PropertyName == null)
                    bankrekeningnummer = bank.Bankrekeningnummer;
                else
                    bankrekeningnummer = this.GetEntityPropertyValue(bank, parent.EntityParameters);

                bankrekeningnummer = this.GetConvertedValue(parent.ValueConverters, bankrekeningnummer);
                if (string.IsNullOrEmpty(bankrekeningnummer))
                    continue;

                PmSbrElement contactpersoonFunctie = new PmSbrElement(parent);
                contactpersoonFunctie.ValuePeriod1 = bankrekeningnummer;
                contactpersoonFunctie.Children = children;

                banken.Add(contactpersoonFunctie);
            }

            return banken;
        }

        /// <summary>
        /// One tuple instance per requested specification. The key value for council-level (Raad)
        /// specifications is the officer's display text. Otherwise the first TypedMemberSubIDs
        /// entry decides: 0 uses the Volgnummer, and any other number uses the text of the rule
        /// with that SubID. A specification whose key or children come out empty is skipped.
        /// </summary>
        private List<PmSbrElement> GetSbrSpecificaties(PmSbrElement parent)
        {
            List<SbrSpecificatie> sbrSpecificaties = this.GetRequestedSbrSpecificaties(parent);
            if (sbrSpecificaties.Count == 0)
            {
                return null;
            }

            List<PmSbrElement> sbrSpecificatiesList = new List<PmSbrElement>();

            foreach (var sbrSpecificatie in sbrSpecificaties)
            {
                List<PmSbrElement> children = this.GetTupleTypedMemberChildren(sbrSpecificatie, parent);
                if (children == null)
                    continue;

                string value = null;
                if (sbrSpecificatie.Niveau == SbrSpecificatieNiveau.Raad)
                {
                    value = sbrSpecificatie.ContactpersoonFunctie.DisplayTextPersoonOfVertegenwoordigde;
                }
                else
                {
                    // An empty TypedMemberSubIDs gives null here. Null does not take the
                    // Volgnummer branch; instead the code searches for a rule whose SubID equals
                    // null.
                    int? typedMemberSubID = sbrSpecificatie.TypedMemberSubIDs.FirstOrDefault();
                    if (typedMemberSubID != null && typedMemberSubID == 0)
                    {
                        value = sbrSpecificatie.Volgnummer.ToString();
                    }
                    else
                    {
                        // A specification that has no rule for the chosen SubID gets no tuple
                        // instance at all, even when its children have values.
                        var regel = sbrSpecificatie.SbrSpecificatieRegels.FirstOrDefault(r => r.SubID == typedMemberSubID);
                        if (regel == null)
                            continue;

                        value = regel.Tekst;
                    }
                }

                value = this.GetConvertedValue(parent.ValueConverters, value);
                if (string.IsNullOrEmpty(value))
                    continue;

                PmSbrElement contactpersoonFunctie = new PmSbrElement(parent);
                contactpersoonFunctie.ValuePeriod1 = value;

                contactpersoonFunctie.Children = children;

                sbrSpecificatiesList.Add(contactpersoonFunctie);
            }

            return sbrSpecificatiesList;
        }

        /// <summary>
        /// Orders officer functions with a Volgnummer before those without, then by ascending
        /// Volgnummer. The negated comparison puts HasVolgnummer true first, because
        /// true.CompareTo(false) is 1.
        /// </summary>
        private class VolgnummerComparer : IComparer<ContactpersoonFunctie>
        {
            public int Compare(ContactpersoonFunctie cf1, ContactpersoonFunctie cf2)
            {
                if (cf1.HasVolgnummer != cf2.HasVolgnummer)
                    return -cf1.HasVolgnummer.CompareTo(cf2.HasVolgnummer);
                else
                    return cf1.Volgnummer.CompareTo(cf2.Volgnummer);
            }
        }

        /// <summary>
        /// Renders one specification rule as text according to its DataType. Texts are trimmed, and
        /// numbers use "0.00" with the current culture's decimal separator, so 12.5 becomes "12.50"
        /// in a culture that uses a point. Dates use sbrDateFormat, and yes/no values become
        /// lower-case "true" or "false". Null comes back for a missing rule, a missing value or an
        /// unlisted DataType. More than one rule with the same SubID makes SingleOrDefault throw.
        /// </summary>
        private string GetSbrSpecificatieRegelValue(SbrSpecificatie sbrSpecificatie, SbrSpecificatieParameters sbrSpecificatieParameters)
        {
            if (sbrSpecificatie.SbrSpecificatieRegels == null || sbrSpecificatieParameters == null)
                return null;

            var subID = sbrSpecificatieParameters.SubID;
            var regel = sbrSpecificatie.SbrSpecificatieRegels.SingleOrDefault(r => r.SubID == subID);
            if (regel == null)
                return null;

            switch (regel.DataType)
            {
                case SbrSpecificatieRegel.SbrDataType.KorteTekst:
                case SbrSpecificatieRegel.SbrDataType.LangeTekst:
                case SbrSpecificatieRegel.SbrDataType.Keuzelijst:
                    if (regel.Tekst == null)
                        return null;
                    return regel.Tekst.Trim();
                case SbrSpecificatieRegel.SbrDataType.Bedrag:
                case SbrSpecificatieRegel.SbrDataType.Percentage:
                case SbrSpecificatieRegel.SbrDataType.PositiefBedrag:
                case SbrSpecificatieRegel.SbrDataType.Aantal:
                case SbrSpecificatieRegel.SbrDataType.Telling:
                case SbrSpecificatieRegel.SbrDataType.Decimaal:
                case SbrSpecificatieRegel.SbrDataType.PositiefDecimaal:
                    if (regel.Numeriek == null)
                        return null;
                    return regel.Numeriek.Value.ToString("0.00");
                case SbrSpecificatieRegel.SbrDataType.Datum:
                    if (regel.Datum == null)
                        return null;
                    return regel.Datum.Value.ToString(SbrDataService.sbrDateFormat);
                case SbrSpecificatieRegel.SbrDataType.JaNee:
                    return regel.JaNee.ToString().ToLower();
                default:
                    return null;
            }
        }
        /// <summary>
        /// Picks the loaded specifications of the template's TypeID. When the template lists
        /// FunctieIDs, a specification tied to an officer function is kept only if that function's
        /// FunctieID is in the list, while specifications without a function always pass. The
        /// result is ordered by ContactpersoonFunctieID, then Volgnummer. It is never null; an
        /// empty list means nothing matched.
        /// </summary>
        private List<SbrSpecificatie> GetRequestedSbrSpecificaties(PmSbrElement pmSbrElement)
        {
            List<SbrSpecificatie> sbrSpecificaties = new List<SbrSpecificatie>();

            if (pmSbrElement.SbrSpecificatieParameters == null || this.Parameters.SbrSpecificaties.Count() == 0)
                return sbrSpecificaties;

            var typeID = pmSbrElement.SbrSpecificatieParameters.TypeID;
            List<int> explicitFunctieIDs = null;

            if (pmSbrElement.ContactpersoonFunctieParameters != null && pmSbrElement.ContactpersoonFunctieParameters.FunctieIDs != null && pmSbrElement.ContactpersoonFunctieParameters.FunctieIDs.Count > 0)
                explicitFunctieIDs = pmSbrElement.ContactpersoonFunctieParameters.FunctieIDs;

            // Parameters.SbrSpecificaties already holds only specifications that were Geldig over
            // the combined reporting range computed in Create, so this filter only narrows by type
            // and function.
            sbrSpecificaties = this.Parameters.SbrSpecificaties.Where(s => s.TypeID == typeID && (s.ContactpersoonFunctie == null || explicitFunctieIDs == null || explicitFunctieIDs.Contains(s.ContactpersoonFunctie.FunctieID))).OrderBy(s => s.ContactpersoonFunctieID).ThenBy(s => s.Volgnummer).ToList();
            return sbrSpecificaties;
        }
        /// <summary>
        /// Counts the requested specifications that are Geldig in period 1 only. It returns null
        /// when none were requested, but "0" when some exist and none are valid in period 1. "0" is
        /// a non-empty value, so the element is still emitted.
        /// </summary>
        private string GetSbrSpecificatiesAantal(PmSbrElement pmSbrElement)
        {
            var sbrSpecificaties = GetRequestedSbrSpecificaties(pmSbrElement);
            if (sbrSpecificaties == null || sbrSpecificaties.Count == 0)
                return null;

            int count = 0;
            foreach (var sbrSpecificatie in sbrSpecificaties)
            {
                if (SbrSpecificatieService.GetStatusForPeriod(sbrSpecificatie, this.Parameters.SbrReportParameters.Begindatum, this.Parameters.SbrReportParameters.Einddatum) == SbrSpecificatieStatus.Geldig)
                    count++;
            }

            // The count returned is the valid-count tallied in the loop.
            return count.ToString();
        }


        /// <summary>
        /// Selecteert ContactpersoonRapportage met Child-Elementen van TypedMember
        /// </summary>
        private PmSbrElement GetContactpersoonRapportage(PmSbrElement parent)
        {
            object contactpersoonObject = null;

            // A Client report uses the customer's contact person (FunctieID 4 in Create) when one
            // exists. Every other case, or a missing customer contact person, falls back to the
            // staff member chosen in Create.
            if (this.Parameters.SbrReportParameters.ContactType == ContactType.Client && this.Parameters.ContactpersoonKlant != null)
            {
                contactpersoonObject = this.Parameters.ContactpersoonKlant;
            }
            else
            {
                contactpersoonObject = this.Parameters.ContactpersoonPersoneel;
            }

            if (contactpersoonObject == null)
                return null;

            List<PmSbrElement> children = this.GetTupleTypedMemberChildren(contactpersoonObject, parent);
            if (children == null)
                return null;

            return new PmSbrElement(parent) { Children = children };
        }

        /// <summary>
        /// Selecteert ContactpersoonFuncties met Child-Elementen van TypedMember
        /// </summary>
        private List<PmSbrElement> GetContactpersoonFuncties(PmSbrElement parent)
        {
            // One tuple instance per officer function, named after the person, the represented
            // relation or a configured property. The function list comes from the template, or
            // defaults to FunctieIDs 5 and 3 when the template configures none. A configured but
            // empty list matches nothing. Functions without resolved children or without a name
            // are skipped. The result is null only when the relation has no active functions.
            if (this.Parameters.ContactpersoonFuncties.Count == 0)
                return null;

            List<PmSbrElement> contactpersonen = new List<PmSbrElement>();

            bool hasPeriod2 = this.Parameters.HasRapportPeriode2 && parent.HasPeriod2;
            bool hasPeriod3 = this.Parameters.HasRapportPeriode3 && parent.HasPeriod3;

            List<int> functieIDs = null;
            if (parent.ContactpersoonFunctieParameters != null && parent.ContactpersoonFunctieParameters.FunctieIDs != null)
                functieIDs = parent.ContactpersoonFunctieParameters.FunctieIDs;
            else
                functieIDs = new List<int>() { 5, 3 };

            foreach (var cf in this.Parameters.ContactpersoonFuncties.Where(cf => functieIDs.Contains(cf.FunctieID)).ToList())
            {
                List<PmSbrElement> contactpersoonChildren = this.GetTupleTypedMemberChildren(cf, parent);
                if (contactpersoonChildren == null)
                    continue;

                string contactpersoonNaam = null;

                // For taxonomy years before 2019, a function with a Vertegenwoordigde is named
                // after the represented relation. If that relation is not loaded, the name stays
                // null and the function is skipped. From 2019 on, or without a representative, the
                // person's display text or the configured property is used.
                if (this.Parameters.SbrReportParameters.SbrEntrypoint.TaxonomieJaar < 2019 && cf.Vertegenwoordigde != null)
                {
                    if (cf.Vertegenwoordigde.Relatie != null)
                        contactpersoonNaam = cf.Vertegenwoordigde.Relatie.Naam;
                }
                else if (cf.Contactpersoon.Persoon != null)
                {
                    if (parent.EntityParameters == null || parent.EntityParameters.PropertyName == null)
                        contactpersoonNaam = cf.Contactpersoon.Persoon.DisplayText;
                    else
                        contactpersoonNaam = this.GetEntityPropertyValue(cf, parent.EntityParameters);
                }

                contactpersoonNaam = this.GetConvertedValue(parent.ValueConverters, contactpersoonNaam);
                if (string.IsNullOrEmpty(contactpersoonNaam))
                    continue;

                PmSbrElement contactpersoonFunctie = new PmSbrElement(parent);
                contactpersoonFunctie.ValuePeriod1 = contactpersoonNaam;
                contactpersoonFunctie.Children = contactpersoonChildren;

                contactpersonen.Add(contactpersoonFunctie);
            }

            return contactpersonen;
        }

        /// <summary>
        /// Selecteert Adres of Statutair Adres met Child-Elementen van TypedMember
        /// </summary>
        private PmSbrElement GetAdres(PmSbrElement parent)
        {
            bool hasPeriod2 = this.Parameters.HasRapportPeriode2 && parent.HasPeriod2;
            bool hasPeriod3 = this.Parameters.HasRapportPeriode3 && parent.HasPeriod3;

            Adres vestigingsadres = this.Parameters.Vestigingsadres;
            Adres statutairAdres = this.Parameters.StatutairAdres;

            // Overslaan als
            // (1) type adres beide null is
            // (2) adres nederland en AdresVestigingBuitenland
            // (3) adres buitenland en AdresVestiging
            if (vestigingsadres == null && statutairAdres == null)
                return null;

            // Branch addresses are split into a Dutch and a foreign variant by an exact comparison
            // of Land.Naam with "Nederland". The non-matching variant yields nothing.
            if (parent.PmType == PmType.AdresVestiging || parent.PmType == PmType.AdresVestigingBuitenland)
            {
                if (vestigingsadres == null)
                    return null;

                if ((vestigingsadres.Land.Naam != "Nederland" && parent.PmType == PmType.AdresVestiging) || (vestigingsadres.Land.Naam == "Nederland" && parent.PmType == PmType.AdresVestigingBuitenland))
                    return null;
            }

            // PmType.Adres reads the statutory address, which Create already falls back to the
            // branch address when no statutory one exists. The earlier check guarantees at least
            // one of them is set.
            Adres adres = ((parent.PmType == PmType.Adres) ? statutairAdres : vestigingsadres);

            List<PmSbrElement> children = this.GetTupleTypedMemberChildren(adres, parent);
            if (children == null)
                return null;

            return new PmSbrElement(parent) { Children = children };
        }

        /// <summary>
        /// Selecteert Deelnemingen met Child-Elementen van TypedMember
        /// </summary>
        private List<PmSbrElement> GetDeelnemingen(PmSbrElement parent)
        {
            // One tuple instance per participation (RelatieDochter) of the relation. Create loaded
            // only participations with a non-null, non-negative Deelname. The key value is the
            // linked subsidiary relation's name when a foreign key and a loaded Dochter exist,
            // otherwise the participation's own Naam. An empty name or no resolved children skips
            // the participation.
            if (this.Parameters.RelatieDochters.Count == 0)
                return null;

            List<PmSbrElement> deelnemingen = new List<PmSbrElement>();

            foreach (RelatieDochter deelneming in this.Parameters.RelatieDochters)
            {
                bool isRelatieDochter = deelneming.HasDochterForeignKey && deelneming.Dochter != null;
                List<PmSbrElement> deelnemingChildren = this.GetTupleTypedMemberChildren(deelneming, parent);
                if (deelnemingChildren == null)
                    continue;

                string deelnemingNaam = (isRelatieDochter) ? deelneming.Dochter.Naam : deelneming.Naam;
                deelnemingNaam = this.GetConvertedValue(parent.ValueConverters, deelnemingNaam);
                if (string.IsNullOrEmpty(deelnemingNaam))
                    continue;

                PmSbrElement pmSbrElementTypedmember = new PmSbrElement(parent);
                pmSbrElementTypedmember.ValuePeriod1 = deelnemingNaam;

                pmSbrElementTypedmember.Children = deelnemingChildren;

                deelnemingen.Add(pmSbrElementTypedmember);
            }

            return deelnemingen;
        }

        #endregion Select Tuple(Typed Members) and TypedMember

        #region Bepaal SamengesteldeTekstValue, met verwijzing naar verschillende methods

        /// <summary>
        /// Dispatches composed texts: the full result-destination sentence, its retained-part
        /// variant, or the concatenated NIBOV or statutory-provision explanations. An unknown type
        /// or null parameters give null, and the element is then dropped.
        /// </summary>
        private string GetSamengesteldeTekstValue(SamengesteldeTekstParameters s)
        {
            if (s == null)
                return null;

            string samengesteldeTekstValue = null;

            switch (s.SamengesteldeTekstType)
            {
                case SamengesteldeTekstType.BestemmingResultaat:
                    samengesteldeTekstValue = this.GetBestemmingResultaat();
                    break;
                case SamengesteldeTekstType.BestemmingIngehoudenDeelResultaat:
                    samengesteldeTekstValue = this.GetBestemmingResultaat(true);
                    break;
                case SamengesteldeTekstType.NIBOV:
                case SamengesteldeTekstType.StatutaireBepalingen:
                    samengesteldeTekstValue = this.GetNibovStatutaireBepalingen(s.SamengesteldeTekstType);
                    break;
            }

            return samengesteldeTekstValue;
        }

        /// <summary>
        /// Builds the proposed result-destination sentence for period 1 and appends the adoption
        /// sentence from GetVaststelling. The raw year result from GetResultaat is used without
        /// dividing by AfrondenOp. GetResultaat is called directly here, so an exception from it
        /// reaches the caller, unlike in GetTordeLixResultaat. Amounts use "#,##0", so grouping
        /// follows the current culture. The method returns null without a period-1 year, period and
        /// Accountancy object.
        /// </summary>
        private string GetBestemmingResultaat(bool isIngehoudenDeel = false)
        {
            if (!this.Parameters.SbrReportParameters.TordeLixJaar.HasValue || !this.Parameters.SbrReportParameters.TordeLixPeriode.HasValue || this.Parameters.AccountancyPeriode1 == null)
                return null;

            // Which reserve specification names the reserve depends on the sign of the period-1
            // reserve balance. Each call to IsAlgemeneReserveNegatief queries the ledger again.
            var algemeneReserveID = IsAlgemeneReserveNegatief() ? algemeneReserveNegatiefID : algemeneReservePositiefID;
            PmReportSpecificatie pmReportSpecificatie = this.Parameters.PmReportSpecificaties.FirstOrDefault(p => p.TenBehoeveVanID == algemeneReserveID.Item1 && p.SubID == algemeneReserveID.Item2);

            double resultaatJaarSaldo = this.Parameters.AccountancyPeriode1.GetResultaat(this.Parameters.Relatie.ID, this.Parameters.SbrReportParameters.TordeLixJaar.Value, this.Parameters.SbrReportParameters.TordeLixPeriode.Value, this.Parameters.SbrReportParameters.IsFiscaal);
            // The dividend counts only when the configuration exists and IsRappSubDividend is set;
            // otherwise it is 0, which leads to the no-dividend sentence.
            double rappSubDividend = (this.Parameters.PmReportConfiguratie != null && this.Parameters.PmReportConfiguratie.IsRappSubDividend) ? this.Parameters.PmReportConfiguratie.RappSubDividend.GetValueOrDefault() : 0;

            string saldoExclPlus = Math.Abs(resultaatJaarSaldo).ToString("#,##0");
            // Without a matching specification, the default "algemene reserve" is used; otherwise
            // the specification's description in lower case.
            string reserveNaam = (pmReportSpecificatie == null) ? "algemene reserve" : pmReportSpecificatie.Omschrijving.ToLower();

            string bestemming = null;
            if (isIngehoudenDeel)
            {
                // The retained-part text is made only for a positive result larger than the
                // dividend. For example, a result of 1000 with a dividend of 300 gives a retained
                // 700. A loss, or a dividend of at least the result, produces no sentence and the
                // method returns null.
                if (resultaatJaarSaldo > 0 && rappSubDividend < resultaatJaarSaldo)
                {
                    string restantSaldo = (resultaatJaarSaldo - rappSubDividend).ToString("#,##0");

                    bestemming = string.Format(SbrDataService.bestemmingResultaatIngehoudenDeelResultaat, restantSaldo, reserveNaam);
                }
            }
            else if (rappSubDividend > 0)
            {
                // Dividend present: exactly one of the four sentences applies, depending on the
                // result's sign and its comparison with the dividend.
                string rappSubDividendString = rappSubDividend.ToString("#,##0");

                if (resultaatJaarSaldo < 0)
                {
                    // For a loss, saldoExclPlus is the absolute amount, so a result of -500 with a
                    // dividend of 200 reads 500 charged to the reserve plus 200 paid out of it.
                    bestemming = string.Format(SbrDataService.bestemmingResultaatDividendBijVerlies, saldoExclPlus, reserveNaam, rappSubDividendString);
                }
                else if (rappSubDividend == resultaatJaarSaldo)
                {
                    // The equality is an exact double comparison, so a dividend of 1000 matches a
                    // result of 1000 but not one that differs by any fraction.
                    bestemming = string.Format(SbrDataService.bestemmingResultaatDividendGelijk, saldoExclPlus);
                }
                else if (rappSubDividend < resultaatJaarSaldo)
                {
                    // Example: result 1500, dividend 500 gives the sentence amounts 1500, 500 and
                    // remainder 1000 (with the culture's grouping separator).
                    string restantSaldo = (resultaatJaarSaldo - rappSubDividend).ToString("#,##0");

                    bestemming = string.Format(SbrDataService.bestemmingResultaatDividendMinder, saldoExclPlus, rappSubDividendString, restantSaldo, reserveNaam);
                }
                else if (rappSubDividend > resultaatJaarSaldo)
                {
                    // Example: result 400, dividend 1000 gives an extra 600 charged to the
                    // reserve, and the full 1000 repeated as the total dividend.
                    string restantSaldo = (rappSubDividend - resultaatJaarSaldo).ToString("#,##0");

                    bestemming = string.Format(SbrDataService.bestemmingResultaatDividendMeer, saldoExclPlus, restantSaldo, reserveNaam, rappSubDividendString);
                }
            }
            else
            {
                // No dividend: a result of exactly zero is worded as profit ("de winst") added to
                // the reserve.
                string resultaatVerliesString = resultaatJaarSaldo < 0 ? "het verlies" : "de winst";
                string toeVoegenOfTenLasteTeBrengen = resultaatJaarSaldo < 0 ? "ten laste te brengen van de" : "toe te voegen aan de";

                bestemming = string.Format(SbrDataService.bestemmingResultaatGeenDividend, resultaatVerliesString, saldoExclPlus, toeVoegenOfTenLasteTeBrengen, reserveNaam);
            }

            // Only the retained-part path leaves this null, when there is no retained amount to
            // state.
            if (bestemming == null)
                return null;

            string vaststelling = this.GetVaststelling();

            return bestemming + " " + vaststelling;
        }

        /// <summary>
        /// Builds the sentence on adoption by the general meeting. When IsRappSubAVA is set, the
        /// adopted sentence is filled with an optional "in de jaarrekening verwerkt en" part (for
        /// distribution after), the meeting date and the branch address's Plaats when known.
        /// Otherwise one of the two fixed "not adopted" sentences is chosen by
        /// KeuzeWinstverdelingVoor.
        /// </summary>
        private string GetVaststelling()
        {
            // A missing configuration counts as distribution before ("Voor"), the same default
            // that GetTordeLixSaldo applies.
            bool keuzeWinstverdelingVoor = this.Parameters.PmReportConfiguratie == null || this.Parameters.PmReportConfiguratie.KeuzeWinstverdelingVoor;
            if (this.Parameters.PmReportConfiguratie != null && this.Parameters.PmReportConfiguratie.IsRappSubAVA)
            {
                string vaststellingNaResultaatverdeling = keuzeWinstverdelingVoor ? "" : " in de jaarrekening verwerkt en";
                // The "d MMMM yyyy" pattern writes the month name in the current culture's
                // language. A missing date leaves that part out entirely.
                string datumDirecteVergadering = (this.Parameters.PmReportConfiguratie != null && this.Parameters.PmReportConfiguratie.RappSubDatumVerg.HasValue) ? " op " + this.Parameters.PmReportConfiguratie.RappSubDatumVerg.Value.ToString("d MMMM yyyy") : "";
                string plaatsDirecteVergadering = (this.Parameters.Vestigingsadres == null || this.Parameters.Vestigingsadres.Plaats == null) ? "" : " te " + this.Parameters.Vestigingsadres.Plaats;
                string eindbestemmingZin = string.Format(SbrDataService.vaststellingVastgesteld, vaststellingNaResultaatverdeling, datumDirecteVergadering, plaatsDirecteVergadering);

                return eindbestemmingZin;
            }
            else
            {
                bool nietVastgesteld = !keuzeWinstverdelingVoor;
                if (nietVastgesteld)
                    return SbrDataService.vaststellingNietVastgesteldNaResultaatverdeling;
                else
                    return SbrDataService.vaststellingNietVastgesteldVoorResultaatverdeling;
            }
        }

        /// <summary>
        /// Collects the explanations with SubID 1 up to the type's last SubID for TenBehoeveVanID
        /// 12 (NIBOV) or 13 (statutory provisions), and joins them as one text.
        /// GetPmReportSpecificatiesToelichtingValue always treats these two IDs as text boxes,
        /// whatever the entry point's report type. Any other type leaves eindSubID at 0, builds an
        /// empty list and yields null.
        /// </summary>
        private string GetNibovStatutaireBepalingen(SamengesteldeTekstType s)
        {
            int specificatieID = 0;
            int eindSubID = 0;
            switch (s)
            {
                case SamengesteldeTekstType.NIBOV:
                    specificatieID = 12;
                    eindSubID = PmReportSpecificatie.EindSubIdNibov;
                    break;
                case SamengesteldeTekstType.StatutaireBepalingen:
                    specificatieID = 13;
                    eindSubID = PmReportSpecificatie.EindSubIdStatutaireBepalingen;
                    break;
            }

            List<PmReportSpecificatieParameters> pmReportSpecificatiesParameters = new List<PmReportSpecificatieParameters>();
            for(int i = 1; i <= eindSubID; i++)
            {
                PmReportSpecificatieParameters pmReportSpecificatieParameters = new PmReportSpecificatieParameters
                {
                    SubID = i,
                    TenBehoeveVanID = specificatieID
                };
                pmReportSpecificatiesParameters.Add(pmReportSpecificatieParameters);
            }
            string samengesteldeTekst = this.GetPmReportSpecificatiesToelichtingValue(pmReportSpecificatiesParameters);

            return samengesteldeTekst;
        }

        #endregion Bepaal SamengesteldeTekstValue, met verwijzing naar verschillende methods

        #region Bepaal losse Values, met verwijzing naar verschillende methods

        /// <summary>
        /// Only OverigID 1 is supported, giving the number of specifications that are valid in
        /// period 1. Any other ID yields null.
        /// </summary>
        private string GetOverigeValue(PmSbrElement pmSbrElement)
        {
            if (pmSbrElement.OverigParameters == null)
                return null;

            string overigeValue = null;
            if (pmSbrElement.OverigParameters.OverigID == 1)
                overigeValue = this.GetSbrSpecificatiesAantal(pmSbrElement);

            return overigeValue;
        }

        /// <summary>
        /// Reads a property path from an entity and formats it as SBR text. Strings pass unchanged,
        /// dates use sbrDateFormat, and booleans become lower-case "true" or "false". Integer types
        /// become plain digits, so a short 7 gives "7". Fractional types use "0.00" with the
        /// current culture's separator, so 3.456 gives "3.46" in a culture that uses a point.
        /// Everything else uses ToString. A boxed nullable reports its underlying type, so the
        /// non-nullable type checks are the ones that match.
        /// </summary>
        private string GetEntityPropertyValue(object obj, EntityParameters e)
        {
            if (obj == null || e == null)
                return null;

            object propertyValue = this.GetPropertyValue(obj, e.PropertyName);
            if (propertyValue == null)
                return null;

            Type type = propertyValue.GetType();

            if (type == typeof(string))
                return (string)propertyValue;

            if (type == typeof(DateTime) || type == typeof(DateTime?))
                return ((DateTime)propertyValue).ToString(sbrDateFormat);

            if (type == typeof(bool) || type == typeof(bool?))
                return propertyValue.ToString().ToLower();

            if (type == typeof(long) || type == typeof(long?) || type == typeof(int) || type == typeof(int?) || type == typeof(short) || type == typeof(short?))
                return Convert.ToInt64(propertyValue).ToString();

            if (type == typeof(decimal) || type == typeof(decimal?) || type == typeof(double) || type == typeof(double?) || type == typeof(float) || type == typeof(float?))
                return Convert.ToDecimal(propertyValue).ToString("0.00");

            if (type == typeof(byte) || type == typeof(byte?))
                return propertyValue.ToString();

            return propertyValue.ToString();
        }

        /// <summary>
        /// Follows a dot-separated property path. For example, "Klant.Rechtsvorm" on a Relatie
        /// reads Klant, then Rechtsvorm from it. A null along the way or an unknown property name
        /// returns null. When GetUitzonderingValue supplies a value, that value is returned at once
        /// and any remaining path segments are ignored.
        /// </summary>
        private object GetPropertyValue(object obj, string propertyName)
        {
            var propertyNameArray = propertyName.Split('.');

            foreach (var property in propertyNameArray)
            {
                if (obj == null)
                    return null;

                PropertyInfo propertyInfo = obj.GetType().GetProperty(property);
                if (propertyInfo == null)
                    return null;

                // The exception value replaces the normal property read. The property must still
                // exist, because the lookup above returns null first otherwise.
                object value = this.GetUitzonderingValue(obj, property);
                if (value != null)
                {
                    obj = value;
                    break;
                }
                obj = propertyInfo.GetValue(obj, null);
            }
            return obj;
        }

        /// <summary>
        /// Replaces the Achternaam property of staff details and persons with the combined surname
        /// from CalculateAchternaam. This happens unless the requesting party is Accountant; in
        /// that case null is returned, so GetPropertyValue reads the plain Achternaam. Other
        /// objects and properties get null, meaning no exception applies.
        /// </summary>
        private object GetUitzonderingValue(object obj, string propertyName)
        {
            if (obj is PersoneelslidDetails)
            {
                var personeelslidDetails = (PersoneelslidDetails)obj;

                if (propertyName == "Achternaam")
                {
                    if (this.Parameters.SbrReportParameters.UitvragendePartij == UitvragendePartij.Accountant)
                        return null;

                    return this.CalculateAchternaam(personeelslidDetails.Achternaam, personeelslidDetails.Tussenvoegsels);
                }
            }
            else if (obj is Persoon)
            {
                var persoon = (Persoon)obj;

                if (propertyName == "Achternaam")
                {
                    if (this.Parameters.SbrReportParameters.UitvragendePartij == UitvragendePartij.Accountant)
                        return null;

                    return this.CalculateAchternaam(persoon.Achternaam, persoon.Tussenvoegsels);
                }
            }

            return null;
        }

        /// <summary>
        /// Prefixes the surname with its tussenvoegsels, capitalising only their first character.
        /// For example, tussenvoegsels "van der" with achternaam "X" gives "Van der X". Without an
        /// achternaam the result is null, which makes GetPropertyValue fall back to the plain
        /// property.
        /// </summary>
        private string CalculateAchternaam(string achternaam, string tussenvoegsels)
        {
            if (string.IsNullOrEmpty(achternaam))
                return null;

            StringBuilder sb = new StringBuilder("");

            if (!string.IsNullOrEmpty(tussenvoegsels))
            {
                tussenvoegsels = (tussenvoegsels.Length == 1) ? tussenvoegsels.ToUpper() : tussenvoegsels.First().ToString().ToUpper() + tussenvoegsels.Substring(1);

                sb.Append(tussenvoegsels);
                sb.Append(" ");
            }

            sb.Append(achternaam);

            return sb.ToString().Trim();
        }

        /// <summary>
        /// Totals the loan balances of the configured categories for period 1, 2 or 3. Each loan
        /// with a Subcode adds the balance of the subcodes derived from its category and
        /// LeningOnderdeel. Category 6 also adds the subcodes not linked to any loan. The element's
        /// own ledger parameters are added last. A total that is null or exactly zero returns null,
        /// so the element is dropped. Otherwise the total is divided by AfrondenOp and formatted as
        /// a whole number.
        /// </summary>
        private string GetLeningSumValue(LeningParameters leningParameters, int tenBehoeveVanPeriode, TordeLixParameters tordeLixParameters, bool isAfrondenOp)
        {
            if (leningParameters == null)
                return null;

            int? peilJaar = null;
            int? peilPeriode = null;
            Accountancy accountancy = null;

            // A period number other than 1, 2 or 3 leaves every source null and returns null
            // below.
            switch (tenBehoeveVanPeriode)
            {
                case 1:
                    peilJaar = this.Parameters.SbrReportParameters.TordeLixJaar;
                    peilPeriode = this.Parameters.SbrReportParameters.TordeLixPeriode;
                    accountancy = this.Parameters.AccountancyPeriode1;
                    break;
                case 2:
                    peilJaar = this.Parameters.SbrReportParameters.TordeLixJaar2;
                    peilPeriode = this.Parameters.SbrReportParameters.TordeLixPeriode2;
                    accountancy = this.Parameters.AccountancyPeriode2;
                    break;
                case 3:
                    peilJaar = this.Parameters.SbrReportParameters.TordeLixJaar3;
                    peilPeriode = this.Parameters.SbrReportParameters.TordeLixPeriode3;
                    accountancy = this.Parameters.AccountancyPeriode3;
                    break;
            }

            if (peilJaar == null || peilPeriode == null || accountancy == null)
                return null;

            double? leningenStand = null;

            foreach (var categorieID in leningParameters.CategorieIDs)
            {
                // A category ID that is not in the loaded category list is skipped completely,
                // including its restant part.
                Leningcategorie categorie = this.Parameters.Leningcategorieen.Where(l => l.ID == categorieID).FirstOrDefault();
                if (categorie != null)
                {
                    // Loans without a Subcode (SubID 0 or not found in Create) contribute nothing.
                    foreach (Lening lening in this.Parameters.Leningen.Where(l => l.CategorieID == categorieID && l.Subcode != null).ToList())
                    {
                        var leningSubcodeParameters = this.GetLeningTordeLixParameters(lening.Subcode, leningParameters.LeningOnderdeel, categorie.IsLanglopend);
                        double? leningSaldo = this.GetTordeLixSaldo(leningSubcodeParameters, peilJaar.Value, peilPeriode.Value, accountancy);

                        leningenStand = this.TelTordeLixSaldi(leningenStand, leningSaldo);
                    }

                    if (categorieID == 6) // Restant leningen
                    {
                        var restantLeningenTordeLixParameters = this.GetLeningenRestantTordeLixParameters(leningParameters.LeningOnderdeel, categorie.IsLanglopend);
                        double? leningRestantSaldo = this.GetTordeLixSaldo(restantLeningenTordeLixParameters, peilJaar.Value, peilPeriode.Value, accountancy);

                        leningenStand = this.TelTordeLixSaldi(leningenStand, leningRestantSaldo);
                    }
                }
            }

            // The element's own balance parameters are added to the loan total; with null
            // parameters GetTordeLixSaldo returns null and nothing is added.
            double? saldo = this.GetTordeLixSaldo(tordeLixParameters, peilJaar.Value, peilPeriode.Value, accountancy);
            leningenStand = this.TelTordeLixSaldi(leningenStand, saldo);

            if (leningenStand == null || leningenStand == 0)
                return null;

            // Example: a total of 12345 with AfrondenOp 1000 becomes 12.345 and is formatted as
            // "12". With AfrondenOp 1 it stays "12345".
            if (isAfrondenOp)
                leningenStand = leningenStand.Value / this.Parameters.AfrondenOp;
            
            return leningenStand.Value.ToString("0");
        }

        /// <summary>
        /// Derives the ledger subcodes of one loan part from the loan's numeric subcode by a fixed
        /// offset and count. With code 100: LeningNominaal gives "100;101;102;103", LeningLopend
        /// gives "104", OntvangenAfl1Tot5Jaar gives "102" as debit, and OntvangenAflLangerDan5Jaar
        /// gives "101;102" as debit. The code must be numeric text, or Convert.ToInt32 throws. A
        /// loan that is not long-term gets null Subcodes, so GetTordeLixSaldo adds no subcode
        /// balance.
        /// </summary>
        private TordeLixParameters GetLeningTordeLixParameters(Subcode leningSubcode, LeningOnderdeel leningOnderdeel, bool isLanglopend)
        {
            if (leningSubcode == null)
                return null;

            string subcodes = null;
            // Credit is the default. Only the received-instalment parts and VerstrekteLeningLopend
            // switch to debit.
            bool isCredit = true;

            int leningSubcodeNummer = Convert.ToInt32(leningSubcode.Code);
            int subcodeMindering = 0;
            int subcodeMinderingAantal = 0;

            if (isLanglopend)
            {
                switch (leningOnderdeel)
                {
                    case LeningOnderdeel.LeningNominaal:
                        subcodeMindering = leningSubcodeNummer;
                        subcodeMinderingAantal = 4;
                        break;
                    case LeningOnderdeel.LeningLopend:
                        subcodeMindering = leningSubcodeNummer + 4;
                        subcodeMinderingAantal = 1;
                        break;
                    case LeningOnderdeel.VerstrekteLeningNominaal:
                        subcodeMindering = leningSubcodeNummer;
                        subcodeMinderingAantal = 1;
                        break;
                    case LeningOnderdeel.OntvangenAflKleinerDan1Jaar:
                        subcodeMindering = leningSubcodeNummer + 1;
                        subcodeMinderingAantal = 1;
                        isCredit = false;
                        break;
                    case LeningOnderdeel.OntvangenAfl1Tot5Jaar:
                        subcodeMindering = leningSubcodeNummer + 2;
                        subcodeMinderingAantal = 1;
                        isCredit = false;
                        break;
                    case LeningOnderdeel.OntvangenAflLangerDan5Jaar:
                        subcodeMindering = leningSubcodeNummer + 1;
                        subcodeMinderingAantal = 2;
                        isCredit = false;
                        break;
                    case LeningOnderdeel.VerstrekteLeningLopend:
                        subcodeMindering = leningSubcodeNummer;
                        subcodeMinderingAantal = 1;
                        isCredit = false;
                        break;
                }

                // Joins consecutive subcode numbers with semicolons, the separator
                // GetTordeLixSaldo splits on. A count of 0, for an unlisted part, leaves Subcodes
                // null.
                for (int i = 0; i < subcodeMinderingAantal; i++)
                {
                    if (!string.IsNullOrEmpty(subcodes))
                        subcodes += ";";

                    subcodes += (subcodeMindering + i).ToString();
                }
            }

            return new TordeLixParameters { Subcodes = subcodes, IsCredit = isCredit };
        }

        /// <summary>
        /// Same subcode offsets as GetLeningTordeLixParameters, applied to every loan subcode
        /// not linked to any Lening, joined into one list.
        /// </summary>
        private TordeLixParameters GetLeningenRestantTordeLixParameters(LeningOnderdeel leningOnderdeel, bool isLanglopend)
        {
            string subcodes = null;
            bool isCredit = true;

            if (isLanglopend)
            {
                // No loan subcodes at all gives null parameters, and GetTordeLixSaldo returns null
                // for those.
                if (this.Parameters.AlleLeningSubcodes.Count == 0)
                    return null;

                var leningen = this.Parameters.Leningen.Where(l => l.Subcode != null).ToList();
                foreach (Subcode subcode in this.Parameters.AlleLeningSubcodes)
                {
                    // Only subcodes that no loan of the relation uses are collected, so their
                    // balances are not counted twice next to the per-loan totals.
                    if (leningen.Where(l => l.Subcode.ID == subcode.ID).FirstOrDefault() == null)
                    {
                        int leningSubcode = Convert.ToInt32(subcode.Code);
                        int subcodeMindering = 0;
                        int subcodeMinderingAantal = 0;

                        switch (leningOnderdeel)
                        {
                            case LeningOnderdeel.LeningNominaal:
                                subcodeMindering = leningSubcode;
                                subcodeMinderingAantal = 4;
                                break;
                            case LeningOnderdeel.LeningLopend:
                                subcodeMindering = leningSubcode + 4;
                                subcodeMinderingAantal = 1;
                                break;
                            case LeningOnderdeel.VerstrekteLeningNominaal:
                                subcodeMindering = leningSubcode;
                                subcodeMinderingAantal = 1;
                                break;
                            case LeningOnderdeel.OntvangenAflKleinerDan1Jaar:
                                subcodeMindering = leningSubcode + 1;
                                subcodeMinderingAantal = 1;
                                isCredit = false;
                                break;
                            case LeningOnderdeel.OntvangenAfl1Tot5Jaar:
                                subcodeMindering = leningSubcode + 2;
                                subcodeMinderingAantal = 1;
                                isCredit = false;
                                break;
                            case LeningOnderdeel.OntvangenAflLangerDan5Jaar:
                                subcodeMindering = leningSubcode + 1;
                                subcodeMinderingAantal = 2;
                                isCredit = false;
                                break;
                            case LeningOnderdeel.VerstrekteLeningLopend:
                                subcodeMindering = leningSubcode;
                                subcodeMinderingAantal = 1;
                                isCredit = false;
                                break;
                        }

                        // Subcodes of all unused loan subcodes go into one list. The IsCredit set
                        // by the switch is the same for every subcode, because it depends only on
                        // the LeningOnderdeel.
                        for (int i = 0; i < subcodeMinderingAantal; i++)
                        {
                            if (!string.IsNullOrEmpty(subcodes))
                                subcodes += ";";

                            subcodes += (subcodeMindering + i).ToString();
                        }
                    }
                }
            }

            return new TordeLixParameters { Subcodes = subcodes, IsCredit = isCredit };
        }

        /// <summary>
        /// Joins the explanation texts (toelichting) of the listed specifications in list order.
        /// Each entry uses the first loaded specification with HasToelichting and the same
        /// TenBehoeveVanID and SubID, and passes it through the skip rules. Whether its Tekstvak
        /// counts depends on the entry point's ToelichtingRapportType (1, 2 or 3; any other value
        /// counts none), except for IDs 12 and 13. Texts are separated by a blank line, prefixed
        /// with the description when HasTitel is set, and trimmed at the end.
        /// </summary>
        private string GetPmReportSpecificatiesToelichtingValue(List<PmReportSpecificatieParameters> pmReportSpecificatiesParameters)
        {
            if (this.Parameters.PmReportSpecificaties.Count == 0)
                return null;

            if (pmReportSpecificatiesParameters == null || pmReportSpecificatiesParameters.Count == 0)
                return null;

            string pmReportSpecificatieTekstvakValue = null;
            foreach (PmReportSpecificatieParameters parameters in pmReportSpecificatiesParameters)
            {
                PmReportSpecificatie pmReportSpecificatie = this.Parameters.PmReportSpecificaties.FirstOrDefault(p => p.HasToelichting && p.TenBehoeveVanID == parameters.TenBehoeveVanID && p.SubID == parameters.SubID);
                if (pmReportSpecificatie == null || this.IsOverslaanPmReportSpecificatie(pmReportSpecificatie, PmType.Toelichting))
                    continue;

                bool isTekstvak = false;
                if (parameters.TenBehoeveVanID == 12 || parameters.TenBehoeveVanID == 13) // Forceer NIBOV en StatutaireBepalingen toelichting
                {
                    isTekstvak = true;
                }
                else
                {
                    switch (this.Parameters.SbrReportParameters.SbrEntrypoint.ToelichtingRapportType)
                    {
                        case 1:
                            isTekstvak = pmReportSpecificatie.IsTekstvak;
                            break;
                        case 2:
                            isTekstvak = pmReportSpecificatie.IsTekstvakPublicatiestukken;
                            break;
                        case 3:
                            isTekstvak = pmReportSpecificatie.IsTekstvakBanken;
                            break;
                    }
                }

                if (isTekstvak)
                {
                    string tekst = pmReportSpecificatie.Tekstvak;
                    if (string.IsNullOrEmpty(tekst))
                        continue;

                    // Two Environment.NewLine values go between entries, so each text starts after
                    // an empty line; the final Trim removes leading or trailing whitespace.
                    if (!string.IsNullOrEmpty(pmReportSpecificatieTekstvakValue))
                        pmReportSpecificatieTekstvakValue += Environment.NewLine + Environment.NewLine;

                    string titel = (pmReportSpecificatie.HasTitel) ? pmReportSpecificatie.Omschrijving + Environment.NewLine : null;
                    if (!string.IsNullOrEmpty(titel))
                        pmReportSpecificatieTekstvakValue += titel;

                    pmReportSpecificatieTekstvakValue += tekst;
                }
            }

            if (pmReportSpecificatieTekstvakValue == null)
                return null;

            return pmReportSpecificatieTekstvakValue.Trim();
        }

        /// <summary>
        /// Joins the valuation principle texts (grondslag) of the listed specifications, using the
        /// same matching, skipping, separators and titles as the explanation texts. Only
        /// specifications with IsGrondslagAanwezig count. An afwijkend specification supplies its
        /// own fiscal or commercial text, chosen by IsFiscaal; otherwise the fiscal or commercial
        /// template text is used.
        /// </summary>
        private string GetPmReportSpecificatiesGrondslagValue(List<PmReportSpecificatieParameters> pmReportSpecificatiesParameters)
        {
            if (this.Parameters.PmReportSpecificaties.Count == 0)
                return null;

            if (pmReportSpecificatiesParameters == null || pmReportSpecificatiesParameters.Count == 0)
                return null;

            string pmReportSpecificatieGrondslagValue = null;
            foreach (PmReportSpecificatieParameters parameters in pmReportSpecificatiesParameters)
            {
                PmReportSpecificatie pmReportSpecificatie = this.Parameters.PmReportSpecificaties.FirstOrDefault(p => p.HasGrondslag && p.TenBehoeveVanID == parameters.TenBehoeveVanID && p.SubID == parameters.SubID);
                if (pmReportSpecificatie == null || !pmReportSpecificatie.IsGrondslagAanwezig || this.IsOverslaanPmReportSpecificatie(pmReportSpecificatie, PmType.Grondslag))
                    continue;

                string grondslag = null;
                if (pmReportSpecificatie.IsGrondslagAfwijkend)
                    grondslag = this.Parameters.SbrReportParameters.IsFiscaal ? pmReportSpecificatie.GrondslagFiscaal : pmReportSpecificatie.GrondslagCommercieel;
                else
                    grondslag = this.Parameters.SbrReportParameters.IsFiscaal ? pmReportSpecificatie.GrondslagFiscaalSjabloon : pmReportSpecificatie.GrondslagCommercieelSjabloon;

                if (string.IsNullOrEmpty(grondslag))
                    continue;

                if (!string.IsNullOrEmpty(pmReportSpecificatieGrondslagValue))
                    pmReportSpecificatieGrondslagValue += Environment.NewLine + Environment.NewLine;

                string titel = (pmReportSpecificatie.HasTitel) ? pmReportSpecificatie.Omschrijving + Environment.NewLine : null;
                if (!string.IsNullOrEmpty(titel))
                    pmReportSpecificatieGrondslagValue += titel;

                pmReportSpecificatieGrondslagValue += grondslag;
            }

            if (pmReportSpecificatieGrondslagValue == null)
                return null;

            return pmReportSpecificatieGrondslagValue.Trim();
        }

        /// <summary>
        /// Decides whether a report specification is left out. Of the two reserve specifications,
        /// only the one matching the reserve's sign keeps its grondslag, and explanations are never
        /// hidden by that rule. TenBehoeveVanID 11 with SubID 1–4 or 69–72 appears only when
        /// IsOnzekerheidContinuiteit is set. Its SubID 8 keeps its grondslag only in consolidated
        /// reports. TenBehoeveVanID 14 SubID 3 appears only in fiscal reports without fiscal
        /// deviation, and SubID 4 only in fiscal reports with it.
        /// </summary>
        private bool IsOverslaanPmReportSpecificatie(PmReportSpecificatie pmReportSpecificatie, PmType pmType)
        {
            if (pmReportSpecificatie.TenBehoeveVanID == algemeneReservePositiefID.Item1 && pmReportSpecificatie.SubID == algemeneReservePositiefID.Item2) // Algemene/Wettelijke reserve positief
            {
                return IsAlgemeneReserveNegatief() && pmType == PmType.Grondslag;
            }
            else if (pmReportSpecificatie.TenBehoeveVanID == algemeneReserveNegatiefID.Item1 && pmReportSpecificatie.SubID == algemeneReserveNegatiefID.Item2) // Algemene/Wettelijke reserve negatief
            {
                return !IsAlgemeneReserveNegatief() && pmType == PmType.Grondslag;
            }
            else
            {
                switch (pmReportSpecificatie.TenBehoeveVanID)
                {
                    case 11:
                        switch (pmReportSpecificatie.SubID)
                        {
                            case 1:
                            case 2:
                            case 3:
                            case 4:
                            case 69:
                            case 70:
                            case 71:
                            case 72:
                                return !this.Parameters.IsOnzekerheidContinuiteit;
                            case 8:
                                return !this.Parameters.SbrReportParameters.IsGeconsolideerd && pmType == PmType.Grondslag;
                        }
                        break;
                    case 14:
                        switch (pmReportSpecificatie.SubID)
                        {
                            case 3:
                                return !this.Parameters.SbrReportParameters.IsFiscaal || this.Parameters.IsAfwijkingFiscaal;
                            case 4:
                                return !this.Parameters.SbrReportParameters.IsFiscaal || !this.Parameters.IsAfwijkingFiscaal;
                        }
                        break;
                }
            }

            return false;
        }

        private bool IsAlgemeneReserveNegatief()
        {
            string tordeLixValue = this.GetTordeLixValue(TordeLixSubcodesAlgemeneReserve, this.Parameters.SbrReportParameters.TordeLixJaar, this.Parameters.SbrReportParameters.TordeLixPeriode, this.Parameters.AccountancyPeriode1, false);
            if (tordeLixValue == null)
                return false;

            return Convert.ToDouble(tordeLixValue) < 0;
        }

        /// <summary>
        /// Returns a ledger balance as whole-number text. Missing parameters, relation, year,
        /// period or Accountancy object give null, as does a balance that cannot be determined.
        /// Example: a balance of -2499 gives "-2499" with AfrondenOp 1, and -2.499 rounded to "-2"
        /// with AfrondenOp 1000.
        /// </summary>
        private string GetTordeLixValue(TordeLixParameters b, int? jaar, int? periode, Accountancy accountancy, bool isAfrondenOp)
        {
            if (b == null || this.Parameters.Relatie == null || jaar == null || periode == null || accountancy == null)
                return null;

            double? saldo = this.GetTordeLixSaldo(b, jaar.Value, periode.Value, accountancy);

            if (saldo == null)
                return null;

            if (isAfrondenOp)
                saldo = saldo.Value / this.Parameters.AfrondenOp;
            
            return saldo.Value.ToString("0");
        }

        /// <summary>
        /// Computes a ledger balance in two parts: a type-based amount chosen by TordeLixType, plus
        /// the summed balance of the parameters' own Subcodes. TelTordeLixSaldi adds the two while
        /// ignoring a missing part. Failed accountancy queries are swallowed and count as missing,
        /// so null means no usable data rather than zero.
        /// </summary>
        private double? GetTordeLixSaldo(TordeLixParameters b, int jaar, int periode, Accountancy accountancy)
        {
            if (b == null || this.Parameters.Relatie == null || accountancy == null)
                return null;

            double? saldo = null;

            switch (b.TordeLixType)
            {
                case TordeLixType.ResultaatVerlies:
                case TordeLixType.ResultaatMutatieReserveVerlies:
                    // A missing configuration counts as distribution before, matching
                    // GetVaststelling.
                    bool keuzeWinstverdelingVoor = this.Parameters.PmReportConfiguratie == null || this.Parameters.PmReportConfiguratie.KeuzeWinstverdelingVoor;
                    if (b.TordeLixType == TordeLixType.ResultaatVerlies)
                    {
                        // ResultaatVerlies returns at once, ignoring any Subcodes: the year result
                        // when the distribution is before, and null (no value) when it is after.
                        if (!keuzeWinstverdelingVoor)
                            return null;
                        return this.GetTordeLixResultaat(jaar, periode, accountancy);
                    }
                    else if (b.TordeLixType == TordeLixType.ResultaatMutatieReserveVerlies)
                    {
                        // The reserve balance is taken from the fixed reserve subcode set. When
                        // the distribution is after, the year result is added to it, so the
                        // reserve includes the result.
                        TordeLixParameters tordeLixParameters = this.GetTordeLixTypeTordeLixParameters(b.TordeLixType);
                        saldo = this.GetTordeLixSaldo(tordeLixParameters, jaar, periode, accountancy);
                        if(!keuzeWinstverdelingVoor)
                        {
                            double? resultaat = this.GetTordeLixResultaat(jaar, periode, accountancy);
                            saldo = this.TelTordeLixSaldi(saldo, resultaat);
                        }
                    }
                    break;
                case TordeLixType.Resultaat:
                    saldo = this.GetTordeLixResultaat(jaar, periode, accountancy);
                    break;
                case TordeLixType.PriveOpnames:
                case TordeLixType.PriveStortingen:
                    saldo = this.GetTordeLixPriveOpnamesStortingen(b.TordeLixType, jaar, periode, accountancy);
                    break;
                // Subcode type: no type-based amount, only the Subcodes below count.
                case TordeLixType.Subcode:
                    break;
                default:
                    // Types with a fixed subcode set (short-term debts and receivables) resolve
                    // through that set. An unmapped type gets null parameters, and the recursive
                    // call returns null.
                    TordeLixParameters tordeLixTypeParameters = this.GetTordeLixTypeTordeLixParameters(b.TordeLixType);
                    saldo = this.GetTordeLixSaldo(tordeLixTypeParameters, jaar, periode, accountancy);
                    break;
            }

            // When the parameters carry no subcodes, the saldo computed from the TordeLixType
            // alone is the answer; otherwise the subcode total is added to it further down.
            if (string.IsNullOrEmpty(b.Subcodes))
                return saldo;

            double? saldoSubcode = null;
            double saldoSubcodeBedrag = 0;
            // Credit parameters flip the sign of the summed subcode amount. For example, an amount
            // of 500 from GetSaldo becomes -500.
            int saldoSubcodeMultiplier = (b.IsCredit) ? -1 : 1;

            bool isAfwijkendeSubcodesAanwezig = false;
            string[] subcodes = b.Subcodes.Split(new char[] { ';' });
            string[] subcodesNegerenArray = (string.IsNullOrEmpty(b.SubcodesNegeren)) ? null : b.SubcodesNegeren.Split(new char[] { ';' });

            // If any subcode needs special counting (listed in Accountancy.AfwijkendeSubcodes),
            // every subcode is queried separately below; otherwise one query covers all of them.
            foreach(string subcode in subcodes)
            {
                if (Accountancy.AfwijkendeSubcodes.Contains(subcode))
                {
                    isAfwijkendeSubcodesAanwezig = true;
                    break;
                }
            }
                    

            if (isAfwijkendeSubcodesAanwezig)
            {
                // The accountancy object's dtDetails table is disposed and set to null before
                // these per-subcode queries, which pass true as their last argument.
                if (accountancy.dtDetails != null)
                {
                    accountancy.dtDetails.Dispose();
                    accountancy.dtDetails = null;
                }

                saldoSubcodeBedrag = 0;
                int subcodesCounter = 0;

                foreach (string subcode in subcodes)
                {
                    if (Accountancy.AfwijkendeSubcodes.Contains(subcode))
                    {
                        Accountancy.SoortTelling soortTelling = Accountancy.SoortTelling.NVT;

                        // Special subcodes are counted either as a whole group or per individual
                        // subcode, as the Accountancy lists decide. IsCredit selects the negative
                        // or positive variant. Any other special subcode keeps SoortTelling.NVT.
                        if (Accountancy.AfwijkendeSubcodesHeleGroepDebetOfCredit.Contains(subcode))
                            soortTelling = b.IsCredit ? Accountancy.SoortTelling.NegatiefGroep : Accountancy.SoortTelling.PositiefGroep;
                        else if (Accountancy.AfwijkendeSubcodesIndividueleSubcodeDebetOfCredit.Contains(subcode))
                            soortTelling = b.IsCredit ? Accountancy.SoortTelling.NegatiefIndividueel : Accountancy.SoortTelling.PositiefIndividueel;

                        try
                        {
                            saldoSubcodeBedrag += accountancy.GetSaldo(this.Parameters.Relatie.ID, jaar, periode, new string[] { subcode }, subcodesNegerenArray, Accountancy.RBE.Real, this.Parameters.SbrReportParameters.IsFiscaal, 0, soortTelling, true);
                            
                            // The counter rises only while the running total is non-zero after the
                            // query. If every special query leaves the total at zero and nothing
                            // else succeeds, saldoSubcode stays null.
                            if (saldoSubcodeBedrag != 0)
                                subcodesCounter++;
                        }
                        catch (BRANODEX.Accountancy.NoDataException)
                        {
                        }
                        catch (Exception)
                        {
                        }
                    }
                    else
                    {
                        try
                        {
                            saldoSubcodeBedrag += accountancy.GetSaldo(this.Parameters.Relatie.ID, jaar, periode, new string[] { subcode }, subcodesNegerenArray, Accountancy.RBE.Real, this.Parameters.SbrReportParameters.IsFiscaal, 0, Accountancy.SoortTelling.NVT, true);
                            // Ordinary subcodes count as found whenever their query succeeds, even
                            // with a zero balance.
                            subcodesCounter++;
                        }
                        catch (BRANODEX.Accountancy.NoDataException)
                        {
                        }
                        catch (Exception)
                        {
                        }
                    }
                }

                // With no counted subcode, the subcode part stays null, and only the type-based
                // amount is returned.
                if (subcodesCounter != 0)
                    saldoSubcode = saldoSubcodeBedrag * saldoSubcodeMultiplier;
            }
            else
            {
                // Single query for all subcodes with NVT counting. A failure leaves the subcode
                // part null; success always sets it, even to 0.
                try
                {
                    saldoSubcodeBedrag = accountancy.GetSaldo(this.Parameters.Relatie.ID, jaar, periode, b.Subcodes.Split(new char[] { ';' }), subcodesNegerenArray, Accountancy.RBE.Real, this.Parameters.SbrReportParameters.IsFiscaal, 0, Accountancy.SoortTelling.NVT, false);
                    saldoSubcode = saldoSubcodeBedrag * saldoSubcodeMultiplier;
                }
                catch (BRANODEX.Accountancy.NoDataException)
                {
                }
                catch (Exception)
                {
                }
            }

            return this.TelTordeLixSaldi(saldoSubcode, saldo);
        }


        /// <summary>
        /// Maps a TordeLixType to its fixed subcode set. Any other type returns null, which
        /// GetTordeLixSaldo treats as no value.
        /// </summary>
        private TordeLixParameters GetTordeLixTypeTordeLixParameters(TordeLixType tordeLixType)
        {
            switch (tordeLixType)
            {
                case TordeLixType.ResultaatMutatieReserveVerlies:
                    return this.TordeLixSubcodesAlgemeneReserve;
                case TordeLixType.KorlopendeSchulden:
                    return this.TordeLixSubcodesKorlopendeSchulden;
                case TordeLixType.KorlopendeVorderingen:
                    return this.TordeLixSubcodesKorlopendeVorderingen;
                case TordeLixType.PriveOpnames:
                    return TordeLixSubcodesPriveOpnames;
                case TordeLixType.PriveStortingen:
                    return this.TordeLixSubcodesPriveStortingen;
                default:
                    return null;
            }
        }

        /// <summary>
        /// Reads the year result from the period's Accountancy object. Any exception, including
        /// NoDataException, is swallowed and leaves the result at 0, which then comes back as null.
        /// </summary>
        private double? GetTordeLixResultaat(int jaar, int periode, Accountancy accountancy)
        {
            double resultaatSaldo = 0;

            try
            {
                resultaatSaldo = accountancy.GetResultaat(this.Parameters.Relatie.ID, jaar, periode, this.Parameters.SbrReportParameters.IsFiscaal);
            }
            catch (BRANODEX.Accountancy.NoDataException)
            {
            }
            catch (Exception)
            {
            }

            // A zero result is returned as null, so callers cannot tell a zero result from missing
            // data or a swallowed exception; TelTordeLixSaldi then simply skips it.
            return resultaatSaldo != 0 ? resultaatSaldo : new double?();
        }

        /// <summary>
        /// Private withdrawals are counted per positive individual subcode and kept as positive
        /// amounts. Private deposits are counted per negative individual subcode and multiplied by
        /// -1. Both use the same subcodes and exclusions, and any other type returns null. A query
        /// that fails or totals zero yields null.
        /// </summary>
        private double? GetTordeLixPriveOpnamesStortingen(TordeLixType tordeLixType, int jaar, int periode, Accountancy accountancy)
        {
            TordeLixParameters tordeLixParameters = this.GetTordeLixTypeTordeLixParameters(tordeLixType);

            string[] subcodes = tordeLixParameters.Subcodes.Split(new char[] { ';' });
            string[] subcodesNegerenArray = (string.IsNullOrEmpty(tordeLixParameters.SubcodesNegeren)) ? null : tordeLixParameters.SubcodesNegeren.Split(new char[] { ';' });
            Accountancy.SoortTelling soortTelling;
            int saldoSubcodeMultiplier;
            switch (tordeLixType)
            {
                case TordeLixType.PriveOpnames:
                    soortTelling = Accountancy.SoortTelling.PositiefIndividueel;
                    saldoSubcodeMultiplier = 1;
                    break;
                case TordeLixType.PriveStortingen:
                    soortTelling = Accountancy.SoortTelling.NegatiefIndividueel;
                    saldoSubcodeMultiplier = -1;
                    break;
                default:
                    return null;
            }

            double? saldoSubcode = null;
            double saldoSubcodeBedrag = 0;
            int subcodesCounter = 0;

            // The accountancy object's dtDetails table is disposed and set to null before
            // querying, as in the per-subcode path of GetTordeLixSaldo.
            if (accountancy.dtDetails != null)
            {
                accountancy.dtDetails.Dispose();
                accountancy.dtDetails = null;
            }

            try
            {
                saldoSubcodeBedrag += accountancy.GetSaldo(this.Parameters.Relatie.ID, jaar, periode, subcodes, subcodesNegerenArray, Accountancy.RBE.Real, this.Parameters.SbrReportParameters.IsFiscaal, 0, soortTelling, true);

                if (saldoSubcodeBedrag != 0)
                    subcodesCounter++;
            }
            catch (BRANODEX.Accountancy.NoDataException)
            {
            }
            catch (Exception)
            {
            }

            if (subcodesCounter != 0)
                saldoSubcode = saldoSubcodeBedrag * saldoSubcodeMultiplier;

            return saldoSubcode;
        }

        /// <summary>
        /// Adds two optional balances, treating a missing one as absent rather than zero. For
        /// example, null and 5 give 5, null and null give null, and 3 and -3 give 0, which is not
        /// null.
        /// </summary>
        private double? TelTordeLixSaldi(double? saldo1, double? saldo2)
        {
            if (saldo2 == null)
                return saldo1;

            if (saldo1 == null)
                return saldo2;

            return (double)saldo1 + (double)saldo2;
        }

        #endregion Bepaal losse Values, met verwijzing naar verschillende methods

        /// <summary>
        /// Reads one column value for the relation straight from the SQL database. The query
        /// selects Kolom from Tabel, optionally joined to Tabel2, and filters on RelatieID plus
        /// ExtraWhere when set. The column's data type is first looked up in INFORMATION_SCHEMA by
        /// the exact Kolom and Tabel names; no metadata row means null. The first result row is
        /// then read with the matching CLR type and formatted like entity properties.
        /// </summary>
        private string GetSqlQueryValue(SqlQueryParameters s)
        {
            if (s == null)
                return null;

            string sqlDataTypeQuery = @" 
SELECT DATA_TYPE AS DataType, CHARACTER_MAXIMUM_LENGTH AS MaxLength, IS_NULLABLE AS IsNullable
FROM INFORMATION_SCHEMA.COLUMNS WHERE COLUMN_NAME = @p0 AND TABLE_NAME = @p1";

            string sqlQuery;
            // With a foreign key, the join reads T1.ForeignKey = T2.Kolom2, and the relation
            // filter applies to the joined table. For example, Tabel "A", Tabel2 "B", ForeignKey
            // "BID", Kolom2 "ID" and relation 42 produce "... FROM A INNER JOIN B ON A.BID = B.ID
            // WHERE B.RelatieID = 42".
            if (s.ForeignKey != null)
                sqlQuery = string.Format(@"
SELECT {0} FROM {1} INNER JOIN {2} ON {1}.{4} = {2}.{3} WHERE {2}.RelatieID = {5}"
                    , s.Kolom, s.Tabel, s.Tabel2, s.Kolom2, s.ForeignKey, this.Parameters.Relatie.ID);
            else
                sqlQuery = string.Format(@"
SELECT {0} FROM {1} WHERE RelatieID = {2}"
                    , s.Kolom, s.Tabel, this.Parameters.Relatie.ID);

            // ExtraWhere is appended after the relation filter with AND, so it can only narrow the
            // selection.
            if (s.ExtraWhere != null)
                sqlQuery += " AND " + s.ExtraWhere;
            
            string value = null;
            using (var dbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                IEnumerable<SqlDataTypeView> sqlDataTypeViews = dbContext.Database.SqlQuery<SqlDataTypeView>(sqlDataTypeQuery, (object)s.Kolom ?? DBNull.Value, (object)s.Tabel ?? DBNull.Value);
                if (sqlDataTypeViews == null || sqlDataTypeViews.Count() <= 0)
                    return null;

                SqlDataTypeView sqlDataTypeView = sqlDataTypeViews.FirstOrDefault();
                Type dataType = this.GetDataType(sqlDataTypeView);

                // Each branch reads the first row as the column's CLR type. For a non-nullable
                // type with no rows, FirstOrDefault yields the type's default, so an int column
                // gives "0" and a DateTime column gives "0001-01-01". Nullable types give null
                // instead. Types with no branch here, such as Guid or byte arrays, leave the value
                // null.
                if (dataType == typeof(string))
                {
                    IEnumerable<string> strings = this.GetSqlData<string>(dbContext, sqlQuery);
                    if (strings == null)
                        return null;
                    value = strings.FirstOrDefault();
                }
                else if (dataType == typeof(Nullable<DateTime>))
                {
                    IEnumerable<Nullable<DateTime>> dateTimes = this.GetSqlData<Nullable<DateTime>>(dbContext, sqlQuery);
                    if (dateTimes == null)
                        return null;
                    Nullable<DateTime> dateTime = dateTimes.FirstOrDefault();
                    value = (dateTime == null) ? null : dateTime.Value.ToString(SbrDataService.sbrDateFormat);
                }
                else if (dataType == typeof(DateTime))
                {
                    IEnumerable<DateTime> dateTimes = this.GetSqlData<DateTime>(dbContext, sqlQuery);
                    if (dateTimes == null)
                        return null;
                    value = dateTimes.FirstOrDefault().ToString(SbrDataService.sbrDateFormat);
                }
                else if (dataType == typeof(Nullable<bool>))
                {
                    IEnumerable<Nullable<bool>> bools = this.GetSqlData<Nullable<bool>>(dbContext, sqlQuery);
                    if (bools == null)
                        return null;
                    Nullable<bool> @bool = bools.FirstOrDefault();
                    // Boolean results return straight from here as lower-case "true" or "false",
                    // just like the other branches would after falling through.
                    return (@bool == null) ? null : @bool.ToString().ToLower();
                }
                else if (dataType == typeof(bool))
                {
                    IEnumerable<bool> bools = this.GetSqlData<bool>(dbContext, sqlQuery);
                    if (bools == null)
                        return null;
                    return bools.FirstOrDefault().ToString().ToLower();
                }
                else if (dataType == typeof(int))
                {
                    IEnumerable<int> ints = this.GetSqlData<int>(dbContext, sqlQuery);
                    if (ints == null)
                        return null;
                    value = ints.FirstOrDefault().ToString();
                }
                else if (dataType == typeof(Nullable<int>))
                {
                    IEnumerable<Nullable<int>> ints = this.GetSqlData<Nullable<int>>(dbContext, sqlQuery);
                    if (ints == null)
                        return null;
                    Nullable<int> @int = ints.FirstOrDefault();
                    value = (@int == null) ? null : @int.ToString();
                }
                else if (dataType == typeof(double))
                {
                    IEnumerable<double> doubles = this.GetSqlData<double>(dbContext, sqlQuery);
                    if (doubles == null)
                        return null;
                    double @double = doubles.FirstOrDefault();
                    // Fractional results use "0.00" with the current culture's decimal separator,
                    // as in GetEntityPropertyValue.
                    value = @double.ToString("0.00");
                }
                else if (dataType == typeof(Nullable<double>))
                {
                    IEnumerable<Nullable<double>> doubles = this.GetSqlData<Nullable<double>>(dbContext, sqlQuery);
                    if (doubles == null)
                        return null;
                    Nullable<double> @double = doubles.FirstOrDefault();
                    value = (@double == null) ? null : @double.Value.ToString("0.00");
                }
                else if (dataType == typeof(decimal))
                {
                    IEnumerable<decimal> decimals = this.GetSqlData<decimal>(dbContext, sqlQuery);
                    if (decimals == null)
                        return null;
                    decimal @decimal = decimals.FirstOrDefault();
                    value = @decimal.ToString("0.00");
                }
                else if (dataType == typeof(Nullable<decimal>))
                {
                    IEnumerable<Nullable<decimal>> decimals = this.GetSqlData<Nullable<decimal>>(dbContext, sqlQuery);
                    if (decimals == null)
                        return null;
                    Nullable<decimal> @decimal = decimals.FirstOrDefault();
                    value = (@decimal == null) ? null : @decimal.Value.ToString("0.00");
                }
                else if (dataType == typeof(short))
                {
                    IEnumerable<short> shorts = this.GetSqlData<short>(dbContext, sqlQuery);
                    if (shorts == null)
                        return null;
                    value = shorts.FirstOrDefault().ToString();
                }
                else if (dataType == typeof(Nullable<short>))
                {
                    IEnumerable<Nullable<short>> shorts = this.GetSqlData<Nullable<short>>(dbContext, sqlQuery);
                    if (shorts == null)
                        return null;
                    Nullable<short> @short = shorts.FirstOrDefault();
                    value = (@short == null) ? null : @short.ToString();
                }
                else if (dataType == typeof(long))
                {
                    IEnumerable<long> longs = this.GetSqlData<long>(dbContext, sqlQuery);
                    if (longs == null)
                        return null;
                    value = longs.FirstOrDefault().ToString();
                }
                else if (dataType == typeof(Nullable<long>))
                {
                    IEnumerable<Nullable<long>> longs = this.GetSqlData<Nullable<long>>(dbContext, sqlQuery);
                    if (longs == null)
                        return null;
                    Nullable<long> @long = longs.FirstOrDefault();
                    value = (@long == null) ? null : @long.ToString();
                }
                else if (dataType == typeof(byte))
                {
                    IEnumerable<byte> bytes = this.GetSqlData<byte>(dbContext, sqlQuery);
                    if (bytes == null)
                        return null;
                    value = bytes.FirstOrDefault().ToString();
                }
                else if (dataType == typeof(Nullable<byte>))
                {
                    IEnumerable<Nullable<byte>> bytes = this.GetSqlData<Nullable<byte>>(dbContext, sqlQuery);
                    if (bytes == null)
                        return null;
                    Nullable<byte> @byte = bytes.FirstOrDefault();
                    value = (@byte == null) ? null : @byte.ToString();
                }
                else if (dataType == typeof(float))
                {
                    IEnumerable<float> floats = this.GetSqlData<float>(dbContext, sqlQuery);
                    if (floats == null)
                        return null;
                    float @float = floats.FirstOrDefault();
                    value = @float.ToString("0.00");
                }
                else if (dataType == typeof(Nullable<float>))
                {
                    IEnumerable<Nullable<float>> floats = this.GetSqlData<Nullable<float>>(dbContext, sqlQuery);
                    if (floats == null)
                        return null;
                    Nullable<float> @float = floats.FirstOrDefault();
                    value = (@float == null) ? null : @float.Value.ToString("0.00");
                }
            }

            return value;
        }

        /// <summary>
        /// Receives one INFORMATION_SCHEMA.COLUMNS row. The SELECT aliases DataType, MaxLength and
        /// IsNullable match these property names so that SqlQuery can fill them.
        /// </summary>
        private class SqlDataTypeView
        {
            public string DataType { get; set; }
            public int? MaxLength { get; set; }
            public string IsNullable { get; set; }
        }

        /// <summary>
        /// Runs the raw query and maps each row to T. For scalar T, the first column of the result
        /// is used.
        /// </summary>
        private IEnumerable<T> GetSqlData<T>(Entities dbContext, string query)
        {
            return dbContext.Database.SqlQuery<T>(query);
        }

        /// <summary>
        /// Maps the INFORMATION_SCHEMA type name to a CLR type, nullable when the column allows
        /// NULL; an unknown name gives string.
        /// </summary>
        private Type GetDataType(SqlDataTypeView sqlDataTypeView)
        {
            if (sqlDataTypeView == null || sqlDataTypeView.DataType == null)
                return typeof(string);

            // Only the exact text "YES" counts as nullable; anything else gives the non-nullable
            // CLR type.
            bool isNullable = (sqlDataTypeView.IsNullable == "YES") ? true : false;
            SqlDbType dbType = new SqlDbType();
            // The parse ignores case, so "nvarchar" becomes NVarChar and "datetime2" becomes
            // DateTime2. A type name that is not an SqlDbType member, such as "numeric", falls
            // back to string.
            bool isSucceeded = Enum.TryParse<SqlDbType>(sqlDataTypeView.DataType, true, out dbType);
            if (!isSucceeded)
                return typeof(String);
            switch (dbType)
            {
                case SqlDbType.BigInt:   // System.Int64
                    if (!isNullable)
                        return typeof(Int64);
                    return typeof(Int64?);
                case SqlDbType.Binary:   // System.Byte[]
                case SqlDbType.Image:   // System.Byte[]
                case SqlDbType.Timestamp:   // System.Byte[]
                case SqlDbType.VarBinary:   // System.Byte[]
                    return typeof(Byte[]);
                case SqlDbType.Bit:   // System.Boolean
                    if (!isNullable)
                        return typeof(Boolean);
                    return typeof(Boolean?);
                case SqlDbType.Char:   // System.String
                case SqlDbType.NChar:   // System.String
                case SqlDbType.NText:   // System.String
                case SqlDbType.NVarChar:   // System.String
                case SqlDbType.Text:   // System.String
                case SqlDbType.VarChar:   // System.String
                case SqlDbType.Xml:   // System.String
                    return typeof(String);
                case SqlDbType.DateTime:   // System.DateTime 
                case SqlDbType.SmallDateTime:   // System.DateTime
                case SqlDbType.Date:   // System.DateTime
                case SqlDbType.Time:   // System.TimeSpan 
                case SqlDbType.DateTime2:
                    if (!isNullable)
                        return typeof(DateTime);
                    return typeof(DateTime?);
                case SqlDbType.Decimal:   // System.Decimal
                case SqlDbType.Money:   // System.Decimal
                case SqlDbType.SmallMoney:   // System.Decimal
                    if (!isNullable)
                        return typeof(Decimal);
                    return typeof(Decimal?);
                case SqlDbType.Float:   // System.Double
                    if (!isNullable)
                        return typeof(Double);
                    return typeof(Double?);
                case SqlDbType.Int:   // System.Int32
                    if (!isNullable)
                        return typeof(Int32);
                    return typeof(Int32?);
                case SqlDbType.Real:   // System.Single
                    if (!isNullable)
                        return typeof(Single);
                    return typeof(Single?);
                case SqlDbType.UniqueIdentifier:   // System.Guid
                    if (!isNullable)
                        return typeof(Guid);
                    return typeof(Guid?);
                case SqlDbType.SmallInt:   // System.Int16
                    if (!isNullable)
                        return typeof(Int16);
                    return typeof(Int16?);
                case SqlDbType.TinyInt:   // System.Byte
                    if (!isNullable)
                        return typeof(Byte);
                    return typeof(Byte?);
                case SqlDbType.Variant:   // System.Object
                case SqlDbType.Udt:   // System.Object
                    return typeof(Object);
                case SqlDbType.Structured:   // System.Data.DataTable
                    return typeof(DataTable);
                case SqlDbType.DateTimeOffset:
                    if (!isNullable)
                        return typeof(DateTimeOffset);
                    return typeof(DateTimeOffset?);
                default:
                    return typeof(String);
            }
        }

        /// <summary>
        /// Immutable snapshot of everything the service reads. Create fills it from the database
        /// inside one context, and the getters never change afterwards. The constructor is private,
        /// so Create is the only way to build one.
        /// </summary>
        private class SbrDataServiceParameters
        {
            private SbrDataServiceParameters(SbrReportParameters sbrReportParameters, bool hasRapportPeriode2, bool hasRapportPeriode3, Accountancy accountancyPeriode1, Accountancy accountancyPeriode2, Accountancy accountancyPeriode3, Relatie relatie, Adres vestigingsadres, Adres statutairAdres, Personeelslid gebruiker, List<PmReportSpecificatie> pmReportSpecificaties, bool isAfwijkingFiscaal, List<Lening> leningen, List<Leningcategorie> leningcategorieen, List<Subcode> alleLeningSubcodes, List<RelatieDochter> relatieDochters, PmReportBasisConfiguratie pmReportBasisConfiguratie, PmReportConfiguratie pmReportConfiguratie, int afrondenOp, bool isOnzekerheidContinuiteit, List<ContactpersoonFunctie> contactpersoonFuncties, PersoneelslidDetails contactpersoonPersoneel, Persoon contactpersoonKlant, List<SbrSpecificatie> sbrSpecificaties, List<KlantBank> banken)
            {
                // These lists must be non-null, because the service reads them without null
                // checks. Create always supplies at least empty lists.
                if (sbrReportParameters == null)
                    throw new ArgumentNullException("sbrReportParameters");
                if (relatie == null)
                    throw new ArgumentNullException("relatie");
                if (relatieDochters == null)
                    throw new ArgumentNullException("relatieDochters");
                if (pmReportSpecificaties == null)
                    throw new ArgumentNullException("pmReportSpecificaties");
                if (contactpersoonFuncties == null)
                    throw new ArgumentNullException("contactpersoonFuncties");
                if (sbrSpecificaties == null)
                    throw new ArgumentNullException("sbrSpecificaties");
                if (banken == null)
                    throw new ArgumentNullException("banken");

                this.SbrReportParameters = sbrReportParameters;
                this.Relatie = relatie;
                this.RelatieDochters = relatieDochters;
                this.PmReportSpecificaties = pmReportSpecificaties;
                this.ContactpersoonFuncties = contactpersoonFuncties;
                this.SbrSpecificaties = sbrSpecificaties;
                this.Banken = banken;
                this.HasRapportPeriode2 = hasRapportPeriode2;
                this.HasRapportPeriode3 = hasRapportPeriode3;
                this.AccountancyPeriode1 = accountancyPeriode1;
                this.AccountancyPeriode2 = accountancyPeriode2;
                this.AccountancyPeriode3 = accountancyPeriode3;
                this.Vestigingsadres = vestigingsadres;
                this.StatutairAdres = statutairAdres;
                this.Gebruiker = gebruiker;
                this.IsAfwijkingFiscaal = isAfwijkingFiscaal;
                this.Leningen = leningen;
                this.Leningcategorieen = leningcategorieen;
                this.AlleLeningSubcodes = alleLeningSubcodes;
                this.PmReportBasisConfiguratie = pmReportBasisConfiguratie;
                this.PmReportConfiguratie = pmReportConfiguratie;
                // A rounding unit of 0 is replaced by 1 so that later divisions stay defined. For
                // example, 0 becomes 1, and amounts are then reported unrounded.
                this.AfrondenOp = afrondenOp == 0 ? 1 : afrondenOp;
                this.IsOnzekerheidContinuiteit = isOnzekerheidContinuiteit;
                this.ContactpersoonPersoneel = contactpersoonPersoneel;
                this.ContactpersoonKlant = contactpersoonKlant;
            }

            /// <summary>
            /// Loads, in order: accounting connections per active period, the relation with
            /// customer, addresses and contacts, the user, report specifications, loans and their
            /// subcodes, participations, report configurations, active officer functions, the
            /// contact persons derived from them, specifications valid over the reporting range,
            /// and banks. All reads are non-tracking.
            /// </summary>
            public static SbrDataServiceParameters Create(int relatieID, int gebruikerID, SbrReportParameters sbrReportParameters, bool hasRapportPmReportSpecificaties = true)
            {
                if (sbrReportParameters == null)
                    throw new ArgumentNullException("sbrReportParameters");

                // A later period is active only when the report declares enough periods and both
                // its start and end dates are set. For example, AantalPerioden 2 without
                // Einddatum2 gives a single-period report.
                bool hasRapportPeriode2 = sbrReportParameters.AantalPerioden > 1 && sbrReportParameters.Begindatum2.HasValue && sbrReportParameters.Einddatum2.HasValue;
                bool hasRapportPeriode3 = sbrReportParameters.AantalPerioden > 2 && sbrReportParameters.Begindatum3.HasValue && sbrReportParameters.Einddatum3.HasValue;

                Accountancy accountancyPeriode1 = null;
                Accountancy accountancyPeriode2 = null;
                Accountancy accountancyPeriode3 = null;

                // Each period gets its own Accountancy object with its own DataBase, and only when
                // that period's year and period are both known. Otherwise ledger values for that
                // period resolve to null.
                if (sbrReportParameters.TordeLixJaar.HasValue && sbrReportParameters.TordeLixPeriode.HasValue)
                    accountancyPeriode1 = new Accountancy(new DataBase(ConfigService.Current.OdbcConnectionString));

                if (hasRapportPeriode2 && sbrReportParameters.TordeLixJaar2.HasValue && sbrReportParameters.TordeLixPeriode2.HasValue)
                    accountancyPeriode2 = new Accountancy(new DataBase(ConfigService.Current.OdbcConnectionString));

                if (hasRapportPeriode3 && sbrReportParameters.TordeLixJaar3.HasValue && sbrReportParameters.TordeLixPeriode3.HasValue)
                    accountancyPeriode3 = new Accountancy(new DataBase(ConfigService.Current.OdbcConnectionString));

                Relatie relatie;
                Adres vestigingsadres;
                Adres statutairAdres;
                Personeelslid gebruiker;
                bool isAfwijkingFiscaal;
                PmReportBasisConfiguratie pmReportBasisConfiguratie;
                PmReportConfiguratie pmReportConfiguratie;
                int afrondenOp;
                bool isOnzekerheidContinuiteit;
                PersoneelslidDetails contactpersoonPersoneel;
                Persoon contactpersoonKlant;

                List<PmReportSpecificatie> pmReportSpecificaties = new List<PmReportSpecificatie>();
                List<Lening> leningen = new List<Lening>();
                List<Leningcategorie> leningcategorieen = new List<Leningcategorie>();
                List<Subcode> alleLeningSubcodes = new List<Subcode>();
                List<RelatieDochter> relatieDochters = new List<RelatieDochter>();
                List<ContactpersoonFunctie> contactpersoonFuncties = new List<ContactpersoonFunctie>();
                List<SbrSpecificatie> sbrSpecificaties = new List<SbrSpecificatie>();
                List<KlantBank> banken = new List<KlantBank>();

                using (var dbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
                {
                    // Change detection is switched off because everything is read with
                    // AsNoTracking and nothing is saved.
                    dbContext.Configuration.AutoDetectChangesEnabled = false;

                    relatie = dbContext.Relaties
                        .Where(r => r.ID == relatieID)
                        .Include(r => r.Entiteit)
                        .Include(r => r.Klant)
                        .Include(r => r.Klant.Rechtsvorm)
                        .Include(r => r.Klant.SbiCode)
                        .Include(r => r.Klant.Clientbegeleider.Details)
                        .Include(r => r.Klant.FiscaalAdviseur.Details)
                        .Include(r => r.RelatieContactpersonen)
                        .Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
                        .AsNoTracking()
                        .SingleOrDefault();

                    // A missing relation, or a relation without a Klant, stops creation with
                    // ArgumentNullException, so the service always has a relation with customer
                    // data.
                    if (relatie == null || relatie.Klant == null)
                        throw new ArgumentNullException("relatie");

                    // SingleOrDefault throws when a relation has more than one branch address or
                    // more than one statutory address.
                    RelatieAdres vestigingsRelatieAdres = relatie.RelatieAdressen.Where(r => r.AdresType == AdresType.Vestiging).SingleOrDefault();
                    vestigingsadres = (vestigingsRelatieAdres == null || vestigingsRelatieAdres.Adres == null) ? null : vestigingsRelatieAdres.Adres;

                    RelatieAdres statutairRelatieAdres = relatie.RelatieAdressen.Where(r => r.AdresType == AdresType.Statutair).SingleOrDefault();
                    // Without its own statutory address, the branch address is used, so
                    // PmType.Adres and AdresStatutair still get a value when only a branch address
                    // exists.
                    statutairAdres = (statutairRelatieAdres == null || statutairRelatieAdres.Adres == null) ? vestigingsadres : statutairRelatieAdres.Adres;

                    gebruiker = dbContext.Personeel.Include(p => p.Details).AsNoTracking().FirstOrDefault(p => p.ID == gebruikerID);

                    if (hasRapportPmReportSpecificaties)
                    {
                        // Sorted by TenBehoeveVanID and SubID; LoadMetadata then runs on the
                        // loaded list. When the flag is false the list stays empty, and
                        // specification-based lookups return null.
                        pmReportSpecificaties = dbContext.PmReportSpecificaties.Where(p => p.RelatieID == relatie.ID).AsNoTracking().OrderBy(p => p.TenBehoeveVanID).ThenBy(p => p.SubID).ToList();
                        new PmReportService(dbContext, relatie.ID, true).LoadMetadata(pmReportSpecificaties);
                    }

                    PmReportSpecificatie grondslagBelasting = pmReportSpecificaties.FirstOrDefault(p => p.TenBehoeveVanID == 14 && p.SubID == 4);
                    // Fiscal deviation is read from specification (14, 4) with IsGrondslag. It
                    // decides which of specifications 14/3 and 14/4 is shown in fiscal reports.
                    isAfwijkingFiscaal = grondslagBelasting != null && grondslagBelasting.IsGrondslag;

                    leningen = dbContext.Leningen.Where(l => l.RelatieID == relatie.ID && !l.IsVervallen).Include(l => l.Categorie).AsNoTracking().ToList();
                    if (leningen.Count() > 0)
                    {
                        List<Subcode> leningSubcodes = new SubcodeService(dbContext).GetSubcodesForLening(relatie.ID).ToList();
                        foreach (Lening lening in leningen)
                            lening.Subcode = lening.SubID > 0 ? leningSubcodes.FirstOrDefault(s => s.ID == lening.SubID) : null;
                    }

                    leningcategorieen = dbContext.Leningcategorieen.AsNoTracking().OrderBy(l => l.ID).ToList();

                    var subcodeViews = dbContext.Database.SqlQuery<SubcodeService.SubcodeView>(@"
SELECT tblLeningenSubcode.SubID AS ID, tblLeningenSubcode.Subcode AS Code, CAST(tblLeningenSubcode.iTBV AS integer) AS TypeID
FROM tblLeningenSubcode WHERE tblLeningenSubcode.iTBV = {0}
ORDER BY tblLeningenSubcode.SubID", SubcodeType.Lening);
                    // GroupBy removes duplicate rows that have the same ID, code and type, so
                    // every loan subcode appears only once.
                    if (subcodeViews != null)
                        alleLeningSubcodes = subcodeViews.GroupBy(s => new { s.ID, s.Code, s.TypeID }).Select(g => new Subcode { ID = g.Key.ID, Code = g.Key.Code, TypeID = g.Key.TypeID }).ToList();

                    relatieDochters = dbContext.RelatieDochters
                        .Where(r => r.RelatieID == relatie.ID && r.Deelname != null && r.Deelname >= 0)
                        .Include(r => r.Dochter.Klant)
                        .Include(r => r.Dochter.RelatieAdressen.Select(ra => ra.Adres.Land))
                        .AsNoTracking()
                        .ToList();

                    pmReportBasisConfiguratie = dbContext.PmReportBasisConfiguraties.AsNoTracking().FirstOrDefault(p => p.RelatieID == relatie.ID);
                    pmReportConfiguratie = dbContext.PmReportConfiguraties.AsNoTracking().FirstOrDefault(p => p.RelatieID == relatie.ID);

                    afrondenOp = (pmReportBasisConfiguratie != null && pmReportBasisConfiguratie.Afronden.HasValue) ? pmReportBasisConfiguratie.Afronden.Value : 1;
                    isOnzekerheidContinuiteit = pmReportBasisConfiguratie != null && pmReportBasisConfiguratie.IsOnzekerheidContinuiteit;

                    DateTime today = DateTime.Today;
                    // Only functions active today are kept: a start date after today or an end
                    // date before today excludes a function, and missing dates do not. They are
                    // ordered by FunctieID descending, then Volgnummer, and this order is kept in
                    // the officer tuples.
                    contactpersoonFuncties = dbContext.ContactpersoonFuncties
                        .Where(cf => cf.Contactpersoon.RelatieID == relatie.ID && !(cf.Startdatum.HasValue && cf.Startdatum > today) && !(cf.Einddatum.HasValue && cf.Einddatum < today))
                        .Include(cf => cf.Contactpersoon.Persoon)
                        .Include(cf => cf.Vertegenwoordigde.Relatie)
                        .Include(cf => cf.Vertegenwoordigde.Relatie.Klant)
                        .OrderByDescending(cf => cf.FunctieID)
                        .ThenBy(cf => cf.Volgnummer)
                        .AsNoTracking()
                        .ToList();

                    // The first function with FunctieID 4 supplies the customer contact person.
                    // Without it, or without a linked Persoon, Client reports fall back to the
                    // staff contact.
                    ContactpersoonFunctie contactpersoonFunctieKlant = contactpersoonFuncties.FirstOrDefault(cf => cf.FunctieID == 4);
                    contactpersoonKlant = (contactpersoonFunctieKlant == null || contactpersoonFunctieKlant.Contactpersoon.Persoon == null) ? null : contactpersoonFunctieKlant.Contactpersoon.Persoon;

                    // Staff contact precedence, from lowest to highest: the user's details, then
                    // the customer's Clientbegeleider, then, for Belastingdienst reports only, the
                    // FiscaalAdviseur. For example, a Belastingdienst report for a customer with
                    // both advisers uses the fiscal adviser.
                    contactpersoonPersoneel = (gebruiker != null) ? gebruiker.Details : null;
                    if (relatie.Klant.Clientbegeleider != null)
                        contactpersoonPersoneel = relatie.Klant.Clientbegeleider.Details;

                    if (sbrReportParameters.UitvragendePartij == UitvragendePartij.Belastingdienst && relatie.Klant.FiscaalAdviseur != null)
                        contactpersoonPersoneel = relatie.Klant.FiscaalAdviseur.Details;

                    List<SbrSpecificatie> alleSbrSpecificaties = dbContext.SbrSpecificaties
                        .Where(s => s.RelatieID == relatie.ID)
                        .Include(s => s.SbrSpecificatieRegels)
                        .Include(s => s.ContactpersoonFunctie)
                        .Include(s => s.ContactpersoonFunctie.Contactpersoon.Persoon)
                        .Include(s => s.ContactpersoonFunctie.Functie)
                        .Include(s => s.ContactpersoonFunctie.Vertegenwoordigde.Relatie)
                        .AsNoTracking()
                        .ToList();

                    // Statuses are computed from period 2's start (when active) to period 1's end,
                    // so specifications valid in either period survive this filter.
                    // GetTupleTypedMemberChildren and GetSbrSpecificatiesAantal then recheck
                    // validity per period.
                    DateTime begindatum = hasRapportPeriode2 ? sbrReportParameters.Begindatum2.Value : sbrReportParameters.Begindatum;
                    DateTime einddatum = sbrReportParameters.Einddatum;
                    SbrSpecificatieService.SetStatussen(alleSbrSpecificaties, begindatum, einddatum);
                    // Sorted by TypeID here; GetRequestedSbrSpecificaties applies its own order by
                    // function and Volgnummer after filtering.
                    sbrSpecificaties = alleSbrSpecificaties.Where(s => s.Status == SbrSpecificatieStatus.Geldig).OrderBy(s => s.TypeID).ToList();

                    banken = dbContext.KlantBanken.Where(b => b.RelatieID == relatie.ID).Include(b => b.Bank).AsNoTracking().ToList();
                }

                return new SbrDataServiceParameters(sbrReportParameters, hasRapportPeriode2, hasRapportPeriode3, accountancyPeriode1, accountancyPeriode2, accountancyPeriode3, relatie, vestigingsadres, statutairAdres, gebruiker, pmReportSpecificaties, isAfwijkingFiscaal, leningen, leningcategorieen, alleLeningSubcodes, relatieDochters, pmReportBasisConfiguratie, pmReportConfiguratie, afrondenOp, isOnzekerheidContinuiteit, contactpersoonFuncties, contactpersoonPersoneel, contactpersoonKlant, sbrSpecificaties, banken);
            }

            public SbrReportParameters SbrReportParameters { get; }
            public Personeelslid Gebruiker { get; }
            public bool HasRapportPeriode2 { get; }
            public bool HasRapportPeriode3 { get; }
            public Relatie Relatie { get; }
            public Adres Vestigingsadres { get; }
            public Adres StatutairAdres { get; }
            public Accountancy AccountancyPeriode1 { get; }
            public Accountancy AccountancyPeriode2 { get; }
            public Accountancy AccountancyPeriode3 { get; }
            public List<PmReportSpecificatie> PmReportSpecificaties { get; }
            public List<Lening> Leningen { get; }
            public List<Leningcategorie> Leningcategorieen { get; }
            public List<Subcode> AlleLeningSubcodes { get; }
            public List<RelatieDochter> RelatieDochters { get; }
            public PmReportBasisConfiguratie PmReportBasisConfiguratie { get; }
            public PmReportConfiguratie PmReportConfiguratie { get; }
            public bool IsOnzekerheidContinuiteit { get; }
            public bool IsAfwijkingFiscaal { get; }
            public int AfrondenOp { get; }
            public List<ContactpersoonFunctie> ContactpersoonFuncties { get; }
            public PersoneelslidDetails ContactpersoonPersoneel { get; }
            public Persoon ContactpersoonKlant { get; }
            public List<SbrSpecificatie> SbrSpecificaties { get; }
            public List<KlantBank> Banken { get; }
        }
    }
}
