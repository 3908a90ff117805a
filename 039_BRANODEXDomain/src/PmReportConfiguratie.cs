/*
 * Holds one relation's settings for a PM report: which report parts and sub-parts are switched on,
 * the texts, dates and numbers that go with them, and layout choices such as spelling, headings
 * and colours. Every public property stores its backing field, then calls the private
 * OnPropertyChanged hook, then RaisePropertyChanged with its own name, so the hook can also
 * announce computed properties that read that value. Create builds a configuration by setting the
 * relation and applying ResetPmReportOnderdelen and ResetLayout. Copy transfers part selections
 * and layout from one instance to another, and CheckPmReportOnderdelen switches parts on or off in
 * bulk, falling back to ResetPmReportOnderdelen when switching off.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    /// <summary>
    /// DisplayName gives the type a readable name for components that read System.ComponentModel
    /// attributes, and MetadataType tells DataAnnotations to look for property attributes on the
    /// nested Metadata class. A plain new instance has every field at its C# default (false, 0 or
    /// null); only Create applies the reset defaults, so without it KeuzeInhoud and
    /// RappSubAantalMeerjaren stay 0.
    /// </summary>
    [DisplayName("PM-Report configuratie")]
    [MetadataType(typeof(Metadata))]
    public class PmReportConfiguratie : EntityBase, IEntity
    {
        private int _id;
        /// <summary>
        /// Nullable, and neither Create, Copy nor the reset methods assign it, so null is its
        /// starting state.
        /// </summary>
        private short? _eigenSjabloonId;
        private string _rapportOndSjabloon;
        /// <summary>
        /// Nullable although Create always passes an int; only an instance built without Create or
        /// given null through the setter holds null here.
        /// </summary>
        private int? _relatieId;
        /// <summary>
        /// Each bool from here on starts false. ResetPmReportOnderdelen and ResetLayout turn only a
        /// few of them on, and CheckPmReportOnderdelen writes most of them together.
        /// </summary>
        private bool _isRappBrfAanb;
        private bool _isRappVoorbl;
        private bool _isRappInhoud;
        private bool _isRappOpdr;
        private bool _isRappSamVerkl;
        private bool _isRappFiscPos;
        private bool _isRappFinPos;
        private bool _isRappFinPosGraf;
        private bool _isRappBespRes;
        private bool _isRappBespResGraf;
        private bool _isRappMeerJaar;
        private bool _isRappKenget;
        private bool _isRappDirVersl;
        private bool _isRappBalans;
        private bool _isRappWenV;
        private bool _isRappTekstToel;
        private bool _isRappToelBal;
        private bool _isRappToelWv;
        private bool _isRappKapitaal;
        private bool _isRappNibov;
        private bool _isRappKasstr;
        private bool _isRappOverige;
        private bool _isRappAccVerkl;
        private bool _isRappBeoordVerkl;
        private bool _isRappBtw;
        private bool _isRappAandeelh;
        private bool _isRappOndertekening;
        private bool _isRappBriefBtw;
        private bool _isRappBevest;
        private bool _isRappSubOpdrOndern;
        private bool _isRappSubOpdrKvk;
        private bool _isRappSubOpdrBedrVer;
        private bool _isRappSubOpdrBel;
        private bool _isRappSubOpdrLoonAdm;
        private bool _isRappSubtxtBedrGegTekstvak;
        private bool _isRappSubtxtBedrGegTekstvak2;
        private bool _isRappSubKenOmzet;
        private bool _isRappSubKenRent;
        private bool _isRappSubKenLiq;
        private bool _isRappSubKenSolv;
        private bool _isRappSubKenDeb;
        private bool _isRappSubKenOmlVoorr;
        private bool _isRappSubKenCred;
        private bool _isRappSubKenWerkKap;
        private bool _isRappSubKenIntRatio;
        private bool _isRappSubKenRentEv;
        private bool _isRappSubKenCashFlow;
        private bool _isRappSubKenOmlVerm;
        private bool _isRappSubKenSchema;
        private bool _isRappSubToelWvspecOmzetCat;
        private bool _isRappSubToelWvspecBedrKost;
        private bool _isRappSubToelWvspecSalSoc;
        private bool _isRappSubToelWvspecVp;
        private bool _isRappSubBespResUitg;
        private bool _isRappSubtxtBespResTekstvak;
        private string _toelWvspecOmzet;
        private bool _isRappSubOndertekeningOpdr;
        /// <summary>
        /// The short Keuze fields hold numeric choice codes. The reset methods give their starting
        /// values (KeuzeInhoud 1, KeuzeBalansModel 1, KeuzeValutaKop 3, rubricering and the three
        /// colours 1), and no setter checks a range.
        /// </summary>
        private short _keuzeInhoud;
        /// <summary>
        /// Year count for the multi-year part. Its setter accepts any short; only reading
        /// MeerjarenAantalJaren moves 5 to 4 or 2 to 3, depending on IsRappSubMeerjarenProgn.
        /// </summary>
        private short _rappSubAantalMeerjaren;
        private bool _isRappSubMeerjarenUitg;
        private bool _isRappSubWenVuitg;
        private bool _isRappSubBezoldig;
        private bool _isRappSubBezoldigBest;
        private bool _isRappSubBezoldigComm;
        /// <summary>
        /// _rappSubBezoldigBest and _rappSubBezoldigComm are nullable numbers beside their flags;
        /// Copy transfers the flags but not these numbers.
        /// </summary>
        private int? _rappSubBezoldigBest;
        private int? _rappSubBezoldigComm;
        private bool _keuzeWinstverdelingVoor;
        private short _keuzeBalansModel;
        private bool _isRappSubAva;
        /// <summary>
        /// Date on the report side; CopyDatumVergadering moves it into _aandeelhDatumVerg2 and sets
        /// this back to null.
        /// </summary>
        private DateTime? _rappSubDatumVerg;
        private bool _isRappSubGrondslVv;
        private bool _isRappSubGrondslCompVerl;
        private string _rappSubGrondslCompVerl;
        private bool _isRappSubOverigStat;
        private bool _isRappSubOverigBest;
        private bool _isRappSubOverigGeb;
        private bool _isRappSubOndertekeningBalansWenV;
        private bool _isRappSubDividend;
        private int? _rappSubDividend;
        private bool _isRappSubBtwretourKlant;
        private string _rappSubReferentieBtw;
        /// <summary>
        /// Read by SpellingWenV: true selects the hyphenated heading text, which ResetLayout makes
        /// the default.
        /// </summary>
        private bool _keuzeSpellingWenV;
        private short _keuzeValutaKop;
        private short _keuzeRubricering;
        private bool _keuzeKopNaamLinks;
        private bool _keuzeKopOnderdeelLinks;
        private short _keuzeKleurPagina;
        private short _keuzeKleurTussen;
        private short _keuzeKleurJaar;
        private string _aandeelhVoorzNaam;
        private short? _aandeelhVoorzAanhef;
        private string _aandeelhSecrNaam;
        private short? _aandeelhSecrAanhef;
        private bool _isAandeelhAvaOpdr;
        private string _aandeelhPlaats;
        /// <summary>
        /// Written only by its setter and by CopyDatumVergadering; Copy and the reset methods leave
        /// it as it is.
        /// </summary>
        private DateTime? _aandeelhDatumVerg2;
        private bool _isAandeelhAantalAandeelh;
        /// <summary>
        /// _aandeelhAantalAandeelh and _aandeelhAantalPersonen are counts that
        /// ResetPmReportOnderdelen sets to 1, while Copy transfers only their IsAandeelhAantal
        /// flags.
        /// </summary>
        private short _aandeelhAantalAandeelh;
        private bool _isAandeelhAantalPersonen;
        private short _aandeelhAantalPersonen;
        private string _rappSubBedrGegTekstvak;
        private string _rappSubBedrGegTekstvak2;
        private string _rappSubFiscTekstvak;
        private bool _isRappSubFiscTekstvak;
        private string _rappSubBespResTekstvak;
        private string _rappSubAccVerklToel;
        private bool _isRappSubAccVerklToel;
        /// <summary>
        /// Read by both SpellingNibovKort and SpellingNibovLang, which keeps the short and long
        /// texts in step.
        /// </summary>
        private bool _keuzeSpellingNibov;
        private bool _isRappSubVennPagina;
        private bool _isRappSubSamVerklPm;
        private bool _isRappSubSamVerklAcc;
        private bool _isAandeelhAvaVerlengen;
        private bool _isRappSubGrondslAfwijkingFiscaal;
        private bool _isAandeelhAvaOndertekening;
        private bool _isRappSubOndertekeningLaatsteBladJaarrekening;
        private bool _isRappGraf;
        private bool _isRappSubGrafMeerjaren;
        /// <summary>
        /// Copy transfers this flag, but it is the one graph flag that CheckPmReportOnderdelen
        /// never writes.
        /// </summary>
        private bool _isRappSubGrafMeerjarenLijn;
        private bool _isRappSubMeerjarenProgn;
        private bool _isRappSubNibovApartBlad;
        private bool _isAandeelhAvaTekstvak;
        private string _aandeelhAvaTekstvak;
        private bool _isAandeelhAvaTekstvak2;
        private string _aandeelhAvaTekstvak2;
        private bool _keuzeOndertekeningBedrijfStandaard;
        private bool _isRappSubFiscTeVorderenTonen;
        private string _rappSubFiscTekstTeVorderenNietTonen;
        /// <summary>
        /// Set true by ResetPmReportOnderdelen and copied right after KeuzeBalansModel, the choice
        /// it is reset alongside.
        /// </summary>
        private bool _isRappSubBalansVerticaal;

        /// <summary>
        /// Returns the year counts a user may pick and, as a side effect, moves
        /// RappSubAantalMeerjaren into that set when it holds the one value only the other set
        /// offers. A new list is built on each read, so a caller may change it freely. Because the
        /// adjustment goes through the RappSubAantalMeerjaren setter, merely reading this property
        /// can raise change notifications.
        /// </summary>
        public List<short> MeerjarenAantalJaren
        {
            get
            {
                // With prognosis on the options are 2 to 4. Example: prognosis on and a stored
                // count of 5 gives RappSubAantalMeerjaren 4 and the list {2, 3, 4}; a stored 3 is
                // kept as 3.
                if (IsRappSubMeerjarenProgn)
                {
                    // Only 5 is changed on this branch; any other stored value is left untouched
                    // and the same list is returned.
                    if (RappSubAantalMeerjaren == 5)
                    {
                        RappSubAantalMeerjaren = 4;
                    }
                    return new List<short> { 2, 3, 4 };
                }
                // Without prognosis the options are 3 to 5, so a stored 2, which only the
                // prognosis list offers, becomes 3. Example: prognosis off with count 2 gives
                // RappSubAantalMeerjaren 3 and {3, 4, 5}; counts 4 and 5 pass unchanged.
                if (RappSubAantalMeerjaren == 2)
                {
                    RappSubAantalMeerjaren = 3;
                }
                return new List<short> { 3, 4, 5 };
            }
        }

        /// <summary>
        /// Returns one of two spellings of the same heading, chosen by KeuzeSpellingWenV.
        /// OnPropertyChanged announces this property whenever that flag is set, so anything bound
        /// to the text hears about the change even though nothing assigns it directly.
        /// </summary>
        public string SpellingWenV
        {
            get
            {
                if (KeuzeSpellingWenV)
                {
                    return "Winst-en-verliesrekening";
                }
                return "Winst- en verliesrekening";
            }
        }

        /// <summary>
        /// Short form chosen by KeuzeSpellingNIBOV: true, the value ResetLayout sets, gives NIBOV
        /// and false gives the other abbreviation. OnPropertyChanged announces it together with
        /// SpellingNibovLang.
        /// </summary>
        public string SpellingNibovKort
        {
            get
            {
                if (KeuzeSpellingNIBOV)
                {
                    return "NIBOV";
                }
                return "NUBBV";
            }
        }

        /// <summary>
        /// Long form matching SpellingNibovKort; both test the same flag, so the short and long
        /// texts always come from the same choice.
        /// </summary>
        public string SpellingNibovLang
        {
            get
            {
                if (KeuzeSpellingNIBOV)
                {
                    return "Niet in de balans opgenomen verplichtingen";
                }
                return "Niet uit de balans blijkende verplichtingen";
            }
        }

        /// <summary>
        /// Builds a ready-to-use configuration for a relation. RelatieID is set through its setter,
        /// then part defaults and layout defaults are applied; every flag those two methods do not
        /// name stays false, and ID, templates and texts other than ToelWVSpecOmzet stay null or 0.
        /// </summary>
        public static PmReportConfiguratie Create(int relatieID)
        {
            var c = new PmReportConfiguratie { RelatieID = relatieID };
            // The two resets write disjoint sets of properties, so their order does not matter,
            // but both must run, or codes such as KeuzeInhoud and KeuzeValutaKop stay 0.
            c.ResetPmReportOnderdelen();
            c.ResetLayout();
            return c;
        }

        /// <summary>
        /// Overwrites the target's part selections, their texts and the layout choices with the
        /// source's values, one setter at a time, so the target raises a notification for each. Not
        /// copied: ID, RelatieID, EigenSjabloonID, RapportOndSjabloon, IsRappBriefBTW,
        /// IsRappSubBTWRetourKlant, RappSubReferentieBTW, both RappSubAccVerklToel properties, the
        /// Bezoldig and Dividend numbers, both meeting dates, and the shareholder names,
        /// salutations, place and counts; these keep the target's values.
        /// </summary>
        public static void Copy(PmReportConfiguratie target, PmReportConfiguratie source)
        {
            // A null on either side makes the call return without doing anything and without an
            // exception, so nothing is partly copied.
            if (target == null || source == null) return;
            // rapport onderdelen
            target.IsRappBrfAanb = source.IsRappBrfAanb;
            target.IsRappVoorbl = source.IsRappVoorbl;
            target.IsRappInhoud = source.IsRappInhoud;
            target.IsRappOpdr = source.IsRappOpdr;
            target.IsRappSamVerkl = source.IsRappSamVerkl;
            target.IsRappFiscPos = source.IsRappFiscPos;
            target.IsRappFinPos = source.IsRappFinPos;
            target.IsRappBespRes = source.IsRappBespRes;
            target.IsRappMeerJaar = source.IsRappMeerJaar;
            target.IsRappKenget = source.IsRappKenget;
            target.IsRappGraf = source.IsRappGraf;
            target.IsRappOndertekening = source.IsRappOndertekening;
            target.IsRappDirVersl = source.IsRappDirVersl;
            target.IsRappBalans = source.IsRappBalans;
            target.IsRappWenV = source.IsRappWenV;
            target.IsRappTekstToel = source.IsRappTekstToel;
            target.IsRappToelBal = source.IsRappToelBal;
            target.IsRappToelWV = source.IsRappToelWV;
            target.IsRappKapitaal = source.IsRappKapitaal;
            target.IsRappNIBOV = source.IsRappNIBOV;
            target.IsRappKasstr = source.IsRappKasstr;
            target.IsRappOverige = source.IsRappOverige;
            target.IsRappAccVerkl = source.IsRappAccVerkl;
            target.IsRappBeoordVerkl = source.IsRappBeoordVerkl;
            target.IsRappSubOndertekeningBalansWenV = source.IsRappSubOndertekeningBalansWenV;
            target.IsRappBTW = source.IsRappBTW;
            target.IsRappAandeelh = source.IsRappAandeelh;
            target.IsRappBevest = source.IsRappBevest;
            // KeuzeInhoud is a choice code rather than a flag, yet it travels with the part
            // selections, matching ResetPmReportOnderdelen, which also resets it.
            target.KeuzeInhoud = source.KeuzeInhoud;
            target.IsRappSubOpdrBedrVer = source.IsRappSubOpdrBedrVer;
            target.IsRappSubOpdrBel = source.IsRappSubOpdrBel;
            target.IsRappSubOpdrKvk = source.IsRappSubOpdrKvk;
            target.IsRappSubOpdrLoonAdm = source.IsRappSubOpdrLoonAdm;
            target.IsRappSubOpdrOndern = source.IsRappSubOpdrOndern;
            target.IsRappSubtxtBedrGegTekstvak = source.IsRappSubtxtBedrGegTekstvak;
            // Each text box is copied right after its visibility flag, so the target shows the
            // source's text rather than its own earlier text whenever the flag is on.
            target.RappSubBedrGegTekstvak = source.RappSubBedrGegTekstvak;
            target.IsRappSubtxtBedrGegTekstvak2 = source.IsRappSubtxtBedrGegTekstvak2;
            target.RappSubBedrGegTekstvak2 = source.RappSubBedrGegTekstvak2;
            target.IsRappSubSamVerklAcc = source.IsRappSubSamVerklAcc;
            target.IsRappSubSamVerklPM = source.IsRappSubSamVerklPM;
            target.IsRappSubFiscTeVorderenTonen = source.IsRappSubFiscTeVorderenTonen;
            target.RappSubFiscTekstTeVorderenNietTonen = source.RappSubFiscTekstTeVorderenNietTonen;
            target.IsRappSubFiscTekstvak = source.IsRappSubFiscTekstvak;
            target.RappSubFiscTekstvak = source.RappSubFiscTekstvak;
            target.IsRappSubBespResUitg = source.IsRappSubBespResUitg;
            target.IsRappSubtxtBespResTekstvak = source.IsRappSubtxtBespResTekstvak;
            target.RappSubBespResTekstvak = source.RappSubBespResTekstvak;
            target.IsRappSubMeerjarenUitg = source.IsRappSubMeerjarenUitg;
            // The prognosis flag is copied before the year count, and neither setter adjusts the
            // count, so the source count arrives exactly; any move to the allowed range waits
            // until MeerjarenAantalJaren is read on the target.
            target.IsRappSubMeerjarenProgn = source.IsRappSubMeerjarenProgn;
            target.RappSubAantalMeerjaren = source.RappSubAantalMeerjaren;
            target.IsRappSubKenOmzet = source.IsRappSubKenOmzet;
            target.IsRappSubKenRent = source.IsRappSubKenRent;
            target.IsRappSubKenLiq = source.IsRappSubKenLiq;
            target.IsRappSubKenSolv = source.IsRappSubKenSolv;
            target.IsRappSubKenDeb = source.IsRappSubKenDeb;
            target.IsRappSubKenOmlVoorr = source.IsRappSubKenOmlVoorr;
            target.IsRappSubKenCred = source.IsRappSubKenCred;
            target.IsRappSubKenWerkKap = source.IsRappSubKenWerkKap;
            target.IsRappSubKenIntRatio = source.IsRappSubKenIntRatio;
            target.IsRappSubKenRentEV = source.IsRappSubKenRentEV;
            target.IsRappSubKenCashFlow = source.IsRappSubKenCashFlow;
            target.IsRappSubKenOmlVerm = source.IsRappSubKenOmlVerm;
            target.IsRappSubKenSchema = source.IsRappSubKenSchema;
            target.IsRappFinPosGraf = source.IsRappFinPosGraf;
            target.IsRappBespResGraf = source.IsRappBespResGraf;
            target.IsRappSubGrafMeerjaren = source.IsRappSubGrafMeerjaren;
            target.IsRappSubGrafMeerjarenLijn = source.IsRappSubGrafMeerjarenLijn;
            target.IsRappSubOndertekeningOpdr = source.IsRappSubOndertekeningOpdr;
            target.IsRappSubAVA = source.IsRappSubAVA;
            // KeuzeBalansModel and IsRappSubBalansVerticaal travel as a pair, the same pair
            // ResetPmReportOnderdelen sets to 1 and true.
            target.KeuzeBalansModel = source.KeuzeBalansModel;
            target.IsRappSubBalansVerticaal = source.IsRappSubBalansVerticaal;
            target.KeuzeWinstverdelingVoor = source.KeuzeWinstverdelingVoor;
            target.IsRappSubWenVUitg = source.IsRappSubWenVUitg;
            target.IsRappSubBezoldig = source.IsRappSubBezoldig;
            target.IsRappSubBezoldigBest = source.IsRappSubBezoldigBest;
            target.IsRappSubBezoldigComm = source.IsRappSubBezoldigComm;
            target.IsRappSubGrondslVV = source.IsRappSubGrondslVV;
            target.IsRappSubGrondslAfwijkingFiscaal = source.IsRappSubGrondslAfwijkingFiscaal;
            target.IsRappSubGrondslCompVerl = source.IsRappSubGrondslCompVerl;
            target.RappSubGrondslCompVerl = source.RappSubGrondslCompVerl;
            target.ToelWVSpecOmzet = source.ToelWVSpecOmzet;
            target.IsRappSubToelWVSpecOmzetCat = source.IsRappSubToelWVSpecOmzetCat;
            target.IsRappSubToelWVSpecBedrKost = source.IsRappSubToelWVSpecBedrKost;
            target.IsRappSubToelWVSpecSalSoc = source.IsRappSubToelWVSpecSalSoc;
            target.IsRappSubToelWVSpecVP = source.IsRappSubToelWVSpecVP;
            target.IsRappSubNibovApartBlad = source.IsRappSubNibovApartBlad;
            target.IsRappSubVennPagina = source.IsRappSubVennPagina;
            target.IsRappSubOverigStat = source.IsRappSubOverigStat;
            target.IsRappSubOverigBest = source.IsRappSubOverigBest;
            target.IsRappSubOverigGeb = source.IsRappSubOverigGeb;
            target.IsRappSubDividend = source.IsRappSubDividend;
            target.IsRappSubOndertekeningLaatsteBladJaarrekening = source.IsRappSubOndertekeningLaatsteBladJaarrekening;
            // For the shareholder counts only the IsAandeelhAantal flags are copied;
            // AandeelhAantalAandeelh and AandeelhAantalPersonen keep the target's numbers.
            target.IsAandeelhAantalAandeelh = source.IsAandeelhAantalAandeelh;
            target.IsAandeelhAantalPersonen = source.IsAandeelhAantalPersonen;
            target.IsAandeelhAvaOndertekening = source.IsAandeelhAvaOndertekening;
            target.IsAandeelhAvaOpdr = source.IsAandeelhAvaOpdr;
            target.IsAandeelhAvaVerlengen = source.IsAandeelhAvaVerlengen;
            target.IsAandeelhAvaTekstvak = source.IsAandeelhAvaTekstvak;
            target.AandeelhAvaTekstvak = source.AandeelhAvaTekstvak;
            target.IsAandeelhAvaTekstvak2 = source.IsAandeelhAvaTekstvak2;
            target.AandeelhAvaTekstvak2 = source.AandeelhAvaTekstvak2;
            // layout
            target.KeuzeValutaKop = source.KeuzeValutaKop;
            // The layout block copies exactly the ten properties ResetLayout writes. Copying the
            // two spelling flags also makes the target announce SpellingWenV and both NIBOV texts
            // through OnPropertyChanged.
            target.KeuzeRubricering = source.KeuzeRubricering;
            target.KeuzeSpellingWenV = source.KeuzeSpellingWenV;
            target.KeuzeSpellingNIBOV = source.KeuzeSpellingNIBOV;
            target.KeuzeKopNaamLinks = source.KeuzeKopNaamLinks;
            target.KeuzeKopOnderdeelLinks = source.KeuzeKopOnderdeelLinks;
            target.KeuzeKleurPagina = source.KeuzeKleurPagina;
            target.KeuzeKleurTussen = source.KeuzeKleurTussen;
            target.KeuzeKleurJaar = source.KeuzeKleurJaar;
            // Copied with layout, not with the part flags, matching ResetLayout, which is the
            // method that resets it.
            target.KeuzeOndertekeningBedrijfStandaard = source.KeuzeOndertekeningBedrijfStandaard;
        }

        /// <summary>
        /// Reset de rapportonderdelen naar de standaardwaarden.
        /// </summary>
        public void ResetPmReportOnderdelen()
        {
            // Only the properties listed here are written; every other part flag keeps its current
            // value, so this is not a full clear. CheckPmReportOnderdelen(false) relies on this by
            // clearing flags first and calling this method afterwards to restore the default
            // selection.
            KeuzeInhoud = 1;
            IsRappSubSamVerklAcc = true;

            IsRappSubFiscTeVorderenTonen = true;

            // 3 lies in both option lists of MeerjarenAantalJaren, {2, 3, 4} and {3, 4, 5}, so the
            // getter keeps it whatever the prognosis flag says.
            RappSubAantalMeerjaren = 3;
            IsRappSubMeerjarenUitg = true;

            IsRappSubWenVUitg = true;

            KeuzeWinstverdelingVoor = true;
            KeuzeBalansModel = 1;
            IsRappSubBalansVerticaal = true;
            IsRappSubOndertekeningBalansWenV = true;

            // Replaces any existing ToelWVSpecOmzet text with this fixed default.
            ToelWVSpecOmzet = "Groepen en individuele rekeningen";
            IsAandeelhAvaOpdr = true;
            IsAandeelhAvaVerlengen = true;
            IsAandeelhAvaOndertekening = true;

            // The shareholder counts start again at 1 while their IsAandeelhAantal flags keep
            // their current values.
            AandeelhAantalAandeelh = 1;
            AandeelhAantalPersonen = 1;
        }

        /// <summary>
        /// Reset de layoutonderdelen naar de standaardwaarden.
        /// </summary>
        public void ResetLayout()
        {
            // KeuzeValutaKop starts at 3 and the other short layout codes at 1.
            KeuzeValutaKop = 3;
            KeuzeRubricering = 1;
            // Both spelling flags true select the hyphenated heading and the NIBOV texts;
            // assigning them also announces all three spelling text properties.
            KeuzeSpellingWenV = true;
            KeuzeSpellingNIBOV = true;
            KeuzeKopNaamLinks = true;
            KeuzeKopOnderdeelLinks = true;

            KeuzeKleurPagina = 1;
            KeuzeKleurTussen = 1;
            KeuzeKleurJaar = 1;

            // Written as false explicitly, so a reset also undoes an earlier true value rather
            // than leaving it.
            KeuzeOndertekeningBedrijfStandaard = false;
        }

        /// <summary>
        /// Switches report parts on or off in bulk. A first group is always set to isChecked; a
        /// second group is only cleared, on false, and left as it is on true. After clearing,
        /// ResetPmReportOnderdelen restores its defaults, so deselecting all still leaves some
        /// parts on. Example: Check(false) ends with IsRappSubSamVerklAcc, IsRappSubWenVUitg and
        /// IsAandeelhAvaOpdr true, while Check(true) leaves IsRappOndertekening and IsRappSubAVA
        /// unchanged.
        /// </summary>
        public void CheckPmReportOnderdelen(bool isChecked)
        {
            // IsRappBriefBTW, IsRappSubGrafMeerjarenLijn, IsRappSubBTWRetourKlant and
            // IsRappSubAccVerklToel belong to neither group, so no call of this method changes
            // them; choice codes and texts are touched only through the reset on false.
            IsRappBrfAanb = isChecked;
            IsRappVoorbl = isChecked;
            IsRappInhoud = isChecked;
            IsRappOpdr = isChecked;
            IsRappFiscPos = isChecked;
            IsRappFinPos = isChecked;
            IsRappBespRes = isChecked;
            IsRappMeerJaar = isChecked;
            IsRappKenget = isChecked;
            IsRappGraf = isChecked;
            IsRappDirVersl = isChecked;
            IsRappBalans = isChecked;
            IsRappWenV = isChecked;
            IsRappTekstToel = isChecked;
            IsRappToelBal = isChecked;
            IsRappToelWV = isChecked;
            IsRappKapitaal = isChecked;
            IsRappNIBOV = isChecked;
            IsRappKasstr = isChecked;
            IsRappAccVerkl = isChecked;
            IsRappBeoordVerkl = isChecked;
            // Part of the first group, but on false ResetPmReportOnderdelen turns it back on, so
            // its final value is true in both cases.
            IsRappSubOndertekeningBalansWenV = isChecked;
            IsRappBTW = isChecked;
            IsRappAandeelh = isChecked;
            IsRappBevest = isChecked;
            IsRappSamVerkl = isChecked;
            IsRappSubOpdrBedrVer = isChecked;
            IsRappSubOpdrBel = isChecked;
            IsRappSubOpdrKvk = isChecked;
            IsRappSubOpdrLoonAdm = isChecked;
            IsRappSubOpdrOndern = isChecked;
            IsRappSubtxtBedrGegTekstvak = isChecked;
            IsRappSubtxtBedrGegTekstvak2 = isChecked;
            // IsRappSubSamVerklAcc and IsRappSubFiscTeVorderenTonen likewise end up true after
            // Check(false), because the reset at the end turns them on again.
            IsRappSubSamVerklAcc = isChecked;
            IsRappSubFiscTeVorderenTonen = isChecked;
            IsRappSubFiscTekstvak = isChecked;
            IsRappSubBespResUitg = isChecked;
            IsRappSubtxtBespResTekstvak = isChecked;
            IsRappSubMeerjarenUitg = isChecked;
            IsRappSubKenOmzet = isChecked;
            IsRappSubKenRent = isChecked;
            IsRappSubKenLiq = isChecked;
            IsRappSubKenSolv = isChecked;
            IsRappSubKenDeb = isChecked;
            IsRappSubKenOmlVoorr = isChecked;
            IsRappSubKenCred = isChecked;
            IsRappSubKenWerkKap = isChecked;
            IsRappSubKenIntRatio = isChecked;
            IsRappSubKenRentEV = isChecked;
            IsRappSubKenCashFlow = isChecked;
            IsRappSubKenOmlVerm = isChecked;
            IsRappSubKenSchema = isChecked;
            IsRappFinPosGraf = isChecked;
            IsRappBespResGraf = isChecked;
            IsRappSubGrafMeerjaren = isChecked;
            // IsRappSubBalansVerticaal and IsRappSubWenVUitg also come back as true after
            // Check(false) through the closing reset.
            IsRappSubBalansVerticaal = isChecked;
            IsRappSubWenVUitg = isChecked;
            IsRappSubToelWVSpecBedrKost = isChecked;
            IsRappSubToelWVSpecSalSoc = isChecked;
            IsAandeelhAvaOndertekening = isChecked;
            IsAandeelhAvaOpdr = isChecked;
            IsAandeelhAvaVerlengen = isChecked;
            IsAandeelhAvaTekstvak = isChecked;
            IsAandeelhAvaTekstvak2 = isChecked;

            // The parts below are never switched on in bulk, only cleared, so select-all keeps
            // whatever was chosen for them earlier.
            if (!isChecked)
            {
                IsRappOndertekening = isChecked;
                IsRappOverige = isChecked;
                IsRappSubOverigStat = isChecked;
                IsRappSubOndertekeningOpdr = isChecked;
                IsRappSubSamVerklPM = isChecked;
                IsRappSubAVA = isChecked;
                IsRappSubBezoldig = isChecked;
                IsRappSubBezoldigBest = isChecked;
                IsRappSubBezoldigComm = isChecked;
                IsRappSubOndertekeningLaatsteBladJaarrekening = isChecked;
                IsRappSubGrondslVV = isChecked;
                IsRappSubGrondslAfwijkingFiscaal = isChecked;
                IsRappSubGrondslCompVerl = isChecked;
                IsRappSubToelWVSpecOmzetCat = isChecked;
                IsRappSubToelWVSpecVP = isChecked;
                IsRappSubVennPagina = isChecked;
                IsRappSubDividend = isChecked;
                IsAandeelhAantalAandeelh = isChecked;
                IsAandeelhAantalPersonen = isChecked;

                // Clearing IsRappSubMeerjarenProgn also announces MeerjarenAantalJaren; the reset
                // below then sets the year count to 3, which the non-prognosis list {3, 4, 5}
                // contains.
                IsRappSubMeerjarenProgn = isChecked;
                IsRappSubNibovApartBlad = isChecked;
                IsRappSubOverigBest = isChecked;
                IsRappSubOverigGeb = isChecked;

                // Must run after the clears: called earlier, the clears would switch defaults such
                // as IsRappSubOndertekeningBalansWenV and IsRappSubMeerjarenUitg off again. It
                // also resets KeuzeInhoud, ToelWVSpecOmzet and the counts.
                ResetPmReportOnderdelen();
            }
        }

        /// <summary>
        /// Moves the date from RappSubDatumVerg to AandeelhDatumVerg2 and empties the source. With
        /// no source date it returns at once, so an existing AandeelhDatumVerg2 is not overwritten
        /// with null, and a second call in a row changes nothing.
        /// </summary>
        public void CopyDatumVergadering()
        {
            if (!RappSubDatumVerg.HasValue) return;
            // The copy must happen before the clear; in the reverse order the target would receive
            // null.
            AandeelhDatumVerg2 = RappSubDatumVerg;
            RappSubDatumVerg = null;
        }

        /// <summary>
        /// Returns exactly what the EntityBase implementation returns; the override adds no text of
        /// its own.
        /// </summary>
        public override string ToString()
        {
            return base.ToString();
        }

        /// <summary>
        /// Maps a changed property name to the computed properties that read it and raises
        /// notifications for those. Every setter calls it before raising its own name, so the
        /// computed properties are announced first. Any other name falls through with no effect;
        /// the cases are string literals, so renaming a source property needs the matching case
        /// renamed too.
        /// </summary>
        private void OnPropertyChanged(string propertyName)
        {
            switch(propertyName)
            {
                // MeerjarenAantalJaren depends on this flag, so it is announced whenever the flag
                // is set; a read that follows may adjust RappSubAantalMeerjaren through the
                // getter.
                case "IsRappSubMeerjarenProgn":
                    RaisePropertyChanged("MeerjarenAantalJaren");
                    break;
                case "KeuzeSpellingWenV":
                    RaisePropertyChanged("SpellingWenV");
                    break;
                // One flag drives two texts, so both are announced.
                case "KeuzeSpellingNIBOV":
                    RaisePropertyChanged("SpellingNibovKort");
                    RaisePropertyChanged("SpellingNibovLang");
                    break;
            }
        }

        /// <summary>
        /// Entity key; nothing in this class assigns it besides its setter, and Copy skips it, so
        /// copying never changes the target's identity.
        /// </summary>
        public int ID
        {
            get { return _id; }
            set
            {
                // Every setter follows this order: store the field, call OnPropertyChanged, call
                // RaisePropertyChanged. Storing first lets the computed properties announced by
                // OnPropertyChanged read the new value. No setter compares with the old value, so
                // assigning an equal value still makes both calls.
                _id = value;
                OnPropertyChanged("ID");
                RaisePropertyChanged("ID");
            }
        }

        /// <summary>
        /// Neither Copy nor the reset methods write it; only the setter changes it.
        /// </summary>
        public short? EigenSjabloonID
        {
            get { return _eigenSjabloonId; }
            set
            {
                _eigenSjabloonId = value;
                OnPropertyChanged("EigenSjabloonID");
                RaisePropertyChanged("EigenSjabloonID");
            }
        }

        /// <summary>
        /// Text setting left out of Copy and the reset methods, so each instance keeps its own
        /// value.
        /// </summary>
        public string RapportOndSjabloon
        {
            get { return _rapportOndSjabloon; }
            set
            {
                _rapportOndSjabloon = value;
                OnPropertyChanged("RapportOndSjabloon");
                RaisePropertyChanged("RapportOndSjabloon");
            }
        }

        /// <summary>
        /// Assigned by Create from its int argument; Copy does not transfer it, so a copy stays
        /// tied to the target's relation.
        /// </summary>
        public int? RelatieID
        {
            get { return _relatieId; }
            set
            {
                _relatieId = value;
                OnPropertyChanged("RelatieID");
                RaisePropertyChanged("RelatieID");
            }
        }

        public bool IsRappBrfAanb
        {
            get { return _isRappBrfAanb; }
            set
            {
                _isRappBrfAanb = value;
                OnPropertyChanged("IsRappBrfAanb");
                RaisePropertyChanged("IsRappBrfAanb");
            }
        }

        public bool IsRappVoorbl
        {
            get { return _isRappVoorbl; }
            set
            {
                _isRappVoorbl = value;
                OnPropertyChanged("IsRappVoorbl");
                RaisePropertyChanged("IsRappVoorbl");
            }
        }

        public bool IsRappInhoud
        {
            get { return _isRappInhoud; }
            set
            {
                _isRappInhoud = value;
                OnPropertyChanged("IsRappInhoud");
                RaisePropertyChanged("IsRappInhoud");
            }
        }

        public bool IsRappOpdr
        {
            get { return _isRappOpdr; }
            set
            {
                _isRappOpdr = value;
                OnPropertyChanged("IsRappOpdr");
                RaisePropertyChanged("IsRappOpdr");
            }
        }

        public bool IsRappSamVerkl
        {
            get { return _isRappSamVerkl; }
            set
            {
                _isRappSamVerkl = value;
                OnPropertyChanged("IsRappSamVerkl");
                RaisePropertyChanged("IsRappSamVerkl");
            }
        }

        public bool IsRappFiscPos
        {
            get { return _isRappFiscPos; }
            set
            {
                _isRappFiscPos = value;
                OnPropertyChanged("IsRappFiscPos");
                RaisePropertyChanged("IsRappFiscPos");
            }
        }

        public bool IsRappFinPos
        {
            get { return _isRappFinPos; }
            set
            {
                _isRappFinPos = value;
                OnPropertyChanged("IsRappFinPos");
                RaisePropertyChanged("IsRappFinPos");
            }
        }

        public bool IsRappFinPosGraf
        {
            get { return _isRappFinPosGraf; }
            set
            {
                _isRappFinPosGraf = value;
                OnPropertyChanged("IsRappFinPosGraf");
                RaisePropertyChanged("IsRappFinPosGraf");
            }
        }

        public bool IsRappBespRes
        {
            get { return _isRappBespRes; }
            set
            {
                _isRappBespRes = value;
                OnPropertyChanged("IsRappBespRes");
                RaisePropertyChanged("IsRappBespRes");
            }
        }

        public bool IsRappBespResGraf
        {
            get { return _isRappBespResGraf; }
            set
            {
                _isRappBespResGraf = value;
                OnPropertyChanged("IsRappBespResGraf");
                RaisePropertyChanged("IsRappBespResGraf");
            }
        }

        public bool IsRappMeerJaar
        {
            get { return _isRappMeerJaar; }
            set
            {
                _isRappMeerJaar = value;
                OnPropertyChanged("IsRappMeerJaar");
                RaisePropertyChanged("IsRappMeerJaar");
            }
        }

        public bool IsRappKenget
        {
            get { return _isRappKenget; }
            set
            {
                _isRappKenget = value;
                OnPropertyChanged("IsRappKenget");
                RaisePropertyChanged("IsRappKenget");
            }
        }

        public bool IsRappDirVersl
        {
            get { return _isRappDirVersl; }
            set
            {
                _isRappDirVersl = value;
                OnPropertyChanged("IsRappDirVersl");
                RaisePropertyChanged("IsRappDirVersl");
            }
        }

        public bool IsRappBalans
        {
            get { return _isRappBalans; }
            set
            {
                _isRappBalans = value;
                OnPropertyChanged("IsRappBalans");
                RaisePropertyChanged("IsRappBalans");
            }
        }

        public bool IsRappWenV
        {
            get { return _isRappWenV; }
            set
            {
                _isRappWenV = value;
                OnPropertyChanged("IsRappWenV");
                RaisePropertyChanged("IsRappWenV");
            }
        }

        public bool IsRappTekstToel
        {
            get { return _isRappTekstToel; }
            set
            {
                _isRappTekstToel = value;
                OnPropertyChanged("IsRappTekstToel");
                RaisePropertyChanged("IsRappTekstToel");
            }
        }

        public bool IsRappToelBal
        {
            get { return _isRappToelBal; }
            set
            {
                _isRappToelBal = value;
                OnPropertyChanged("IsRappToelBal");
                RaisePropertyChanged("IsRappToelBal");
            }
        }

        public bool IsRappToelWV
        {
            get { return _isRappToelWv; }
            set
            {
                _isRappToelWv = value;
                OnPropertyChanged("IsRappToelWV");
                RaisePropertyChanged("IsRappToelWV");
            }
        }

        public bool IsRappKapitaal
        {
            get { return _isRappKapitaal; }
            set
            {
                _isRappKapitaal = value;
                OnPropertyChanged("IsRappKapitaal");
                RaisePropertyChanged("IsRappKapitaal");
            }
        }

        public bool IsRappNIBOV
        {
            get { return _isRappNibov; }
            set
            {
                _isRappNibov = value;
                OnPropertyChanged("IsRappNIBOV");
                RaisePropertyChanged("IsRappNIBOV");
            }
        }

        public bool IsRappKasstr
        {
            get { return _isRappKasstr; }
            set
            {
                _isRappKasstr = value;
                OnPropertyChanged("IsRappKasstr");
                RaisePropertyChanged("IsRappKasstr");
            }
        }

        /// <summary>
        /// Among the parts CheckPmReportOnderdelen only clears; select-all leaves it as it was.
        /// </summary>
        public bool IsRappOverige
        {
            get { return _isRappOverige; }
            set
            {
                _isRappOverige = value;
                OnPropertyChanged("IsRappOverige");
                RaisePropertyChanged("IsRappOverige");
            }
        }

        public bool IsRappAccVerkl
        {
            get { return _isRappAccVerkl; }
            set
            {
                _isRappAccVerkl = value;
                OnPropertyChanged("IsRappAccVerkl");
                RaisePropertyChanged("IsRappAccVerkl");
            }
        }

        public bool IsRappBeoordVerkl
        {
            get { return _isRappBeoordVerkl; }
            set
            {
                _isRappBeoordVerkl = value;
                OnPropertyChanged("IsRappBeoordVerkl");
                RaisePropertyChanged("IsRappBeoordVerkl");
            }
        }

        public bool IsRappBTW
        {
            get { return _isRappBtw; }
            set
            {
                _isRappBtw = value;
                OnPropertyChanged("IsRappBTW");
                RaisePropertyChanged("IsRappBTW");
            }
        }

        public bool IsRappAandeelh
        {
            get { return _isRappAandeelh; }
            set
            {
                _isRappAandeelh = value;
                OnPropertyChanged("IsRappAandeelh");
                RaisePropertyChanged("IsRappAandeelh");
            }
        }

        /// <summary>
        /// Only cleared in bulk, never switched on by CheckPmReportOnderdelen(true).
        /// </summary>
        public bool IsRappOndertekening
        {
            get { return _isRappOndertekening; }
            set
            {
                _isRappOndertekening = value;
                OnPropertyChanged("IsRappOndertekening");
                RaisePropertyChanged("IsRappOndertekening");
            }
        }

        /// <summary>
        /// Written by no method here other than its own setter: not by Create, the reset methods,
        /// Copy or CheckPmReportOnderdelen.
        /// </summary>
        public bool IsRappBriefBTW
        {
            get { return _isRappBriefBtw; }
            set
            {
                _isRappBriefBtw = value;
                OnPropertyChanged("IsRappBriefBTW");
                RaisePropertyChanged("IsRappBriefBTW");
            }
        }

        public bool IsRappBevest
        {
            get { return _isRappBevest; }
            set
            {
                _isRappBevest = value;
                OnPropertyChanged("IsRappBevest");
                RaisePropertyChanged("IsRappBevest");
            }
        }

        public bool IsRappSubOpdrOndern
        {
            get { return _isRappSubOpdrOndern; }
            set
            {
                _isRappSubOpdrOndern = value;
                OnPropertyChanged("IsRappSubOpdrOndern");
                RaisePropertyChanged("IsRappSubOpdrOndern");
            }
        }

        public bool IsRappSubOpdrKvk
        {
            get { return _isRappSubOpdrKvk; }
            set
            {
                _isRappSubOpdrKvk = value;
                OnPropertyChanged("IsRappSubOpdrKvk");
                RaisePropertyChanged("IsRappSubOpdrKvk");
            }
        }

        public bool IsRappSubOpdrBedrVer
        {
            get { return _isRappSubOpdrBedrVer; }
            set
            {
                _isRappSubOpdrBedrVer = value;
                OnPropertyChanged("IsRappSubOpdrBedrVer");
                RaisePropertyChanged("IsRappSubOpdrBedrVer");
            }
        }

        public bool IsRappSubOpdrBel
        {
            get { return _isRappSubOpdrBel; }
            set
            {
                _isRappSubOpdrBel = value;
                OnPropertyChanged("IsRappSubOpdrBel");
                RaisePropertyChanged("IsRappSubOpdrBel");
            }
        }

        public bool IsRappSubOpdrLoonAdm
        {
            get { return _isRappSubOpdrLoonAdm; }
            set
            {
                _isRappSubOpdrLoonAdm = value;
                OnPropertyChanged("IsRappSubOpdrLoonAdm");
                RaisePropertyChanged("IsRappSubOpdrLoonAdm");
            }
        }

        public bool IsRappSubtxtBedrGegTekstvak
        {
            get { return _isRappSubtxtBedrGegTekstvak; }
            set
            {
                _isRappSubtxtBedrGegTekstvak = value;
                OnPropertyChanged("IsRappSubtxtBedrGegTekstvak");
                RaisePropertyChanged("IsRappSubtxtBedrGegTekstvak");
            }
        }

        public bool IsRappSubtxtBedrGegTekstvak2
        {
            get { return _isRappSubtxtBedrGegTekstvak2; }
            set
            {
                _isRappSubtxtBedrGegTekstvak2 = value;
                OnPropertyChanged("IsRappSubtxtBedrGegTekstvak2");
                RaisePropertyChanged("IsRappSubtxtBedrGegTekstvak2");
            }
        }

        public bool IsRappSubKenOmzet
        {
            get { return _isRappSubKenOmzet; }
            set
            {
                _isRappSubKenOmzet = value;
                OnPropertyChanged("IsRappSubKenOmzet");
                RaisePropertyChanged("IsRappSubKenOmzet");
            }
        }

        public bool IsRappSubKenRent
        {
            get { return _isRappSubKenRent; }
            set
            {
                _isRappSubKenRent = value;
                OnPropertyChanged("IsRappSubKenRent");
                RaisePropertyChanged("IsRappSubKenRent");
            }
        }

        public bool IsRappSubKenLiq
        {
            get { return _isRappSubKenLiq; }
            set
            {
                _isRappSubKenLiq = value;
                OnPropertyChanged("IsRappSubKenLiq");
                RaisePropertyChanged("IsRappSubKenLiq");
            }
        }

        public bool IsRappSubKenSolv
        {
            get { return _isRappSubKenSolv; }
            set
            {
                _isRappSubKenSolv = value;
                OnPropertyChanged("IsRappSubKenSolv");
                RaisePropertyChanged("IsRappSubKenSolv");
            }
        }

        public bool IsRappSubKenDeb
        {
            get { return _isRappSubKenDeb; }
            set
            {
                _isRappSubKenDeb = value;
                OnPropertyChanged("IsRappSubKenDeb");
                RaisePropertyChanged("IsRappSubKenDeb");
            }
        }

        public bool IsRappSubKenOmlVoorr
        {
            get { return _isRappSubKenOmlVoorr; }
            set
            {
                _isRappSubKenOmlVoorr = value;
                OnPropertyChanged("IsRappSubKenOmlVoorr");
                RaisePropertyChanged("IsRappSubKenOmlVoorr");
            }
        }

        public bool IsRappSubKenCred
        {
            get { return _isRappSubKenCred; }
            set
            {
                _isRappSubKenCred = value;
                OnPropertyChanged("IsRappSubKenCred");
                RaisePropertyChanged("IsRappSubKenCred");
            }
        }

        public bool IsRappSubKenWerkKap
        {
            get { return _isRappSubKenWerkKap; }
            set
            {
                _isRappSubKenWerkKap = value;
                OnPropertyChanged("IsRappSubKenWerkKap");
                RaisePropertyChanged("IsRappSubKenWerkKap");
            }
        }

        public bool IsRappSubKenIntRatio
        {
            get { return _isRappSubKenIntRatio; }
            set
            {
                _isRappSubKenIntRatio = value;
                OnPropertyChanged("IsRappSubKenIntRatio");
                RaisePropertyChanged("IsRappSubKenIntRatio");
            }
        }

        public bool IsRappSubKenRentEV
        {
            get { return _isRappSubKenRentEv; }
            set
            {
                _isRappSubKenRentEv = value;
                OnPropertyChanged("IsRappSubKenRentEV");
                RaisePropertyChanged("IsRappSubKenRentEV");
            }
        }

        public bool IsRappSubKenCashFlow
        {
            get { return _isRappSubKenCashFlow; }
            set
            {
                _isRappSubKenCashFlow = value;
                OnPropertyChanged("IsRappSubKenCashFlow");
                RaisePropertyChanged("IsRappSubKenCashFlow");
            }
        }

        public bool IsRappSubKenOmlVerm
        {
            get { return _isRappSubKenOmlVerm; }
            set
            {
                _isRappSubKenOmlVerm = value;
                OnPropertyChanged("IsRappSubKenOmlVerm");
                RaisePropertyChanged("IsRappSubKenOmlVerm");
            }
        }

        public bool IsRappSubKenSchema
        {
            get { return _isRappSubKenSchema; }
            set
            {
                _isRappSubKenSchema = value;
                OnPropertyChanged("IsRappSubKenSchema");
                RaisePropertyChanged("IsRappSubKenSchema");
            }
        }

        public bool IsRappSubToelWVSpecOmzetCat
        {
            get { return _isRappSubToelWvspecOmzetCat; }
            set
            {
                _isRappSubToelWvspecOmzetCat = value;
                OnPropertyChanged("IsRappSubToelWVSpecOmzetCat");
                RaisePropertyChanged("IsRappSubToelWVSpecOmzetCat");
            }
        }

        public bool IsRappSubToelWVSpecBedrKost
        {
            get { return _isRappSubToelWvspecBedrKost; }
            set
            {
                _isRappSubToelWvspecBedrKost = value;
                OnPropertyChanged("IsRappSubToelWVSpecBedrKost");
                RaisePropertyChanged("IsRappSubToelWVSpecBedrKost");
            }
        }

        public bool IsRappSubToelWVSpecSalSoc
        {
            get { return _isRappSubToelWvspecSalSoc; }
            set
            {
                _isRappSubToelWvspecSalSoc = value;
                OnPropertyChanged("IsRappSubToelWVSpecSalSoc");
                RaisePropertyChanged("IsRappSubToelWVSpecSalSoc");
            }
        }

        public bool IsRappSubToelWVSpecVP
        {
            get { return _isRappSubToelWvspecVp; }
            set
            {
                _isRappSubToelWvspecVp = value;
                OnPropertyChanged("IsRappSubToelWVSpecVP");
                RaisePropertyChanged("IsRappSubToelWVSpecVP");
            }
        }

        public bool IsRappSubBespResUitg
        {
            get { return _isRappSubBespResUitg; }
            set
            {
                _isRappSubBespResUitg = value;
                OnPropertyChanged("IsRappSubBespResUitg");
                RaisePropertyChanged("IsRappSubBespResUitg");
            }
        }

        public bool IsRappSubtxtBespResTekstvak
        {
            get { return _isRappSubtxtBespResTekstvak; }
            set
            {
                _isRappSubtxtBespResTekstvak = value;
                OnPropertyChanged("IsRappSubtxtBespResTekstvak");
                RaisePropertyChanged("IsRappSubtxtBespResTekstvak");
            }
        }

        /// <summary>
        /// Text that ResetPmReportOnderdelen sets to its fixed default and Copy transfers.
        /// </summary>
        public string ToelWVSpecOmzet
        {
            get { return _toelWvspecOmzet; }
            set
            {
                _toelWvspecOmzet = value;
                OnPropertyChanged("ToelWVSpecOmzet");
                RaisePropertyChanged("ToelWVSpecOmzet");
            }
        }

        /// <summary>
        /// Only cleared in bulk; CheckPmReportOnderdelen(true) leaves it unchanged.
        /// </summary>
        public bool IsRappSubOndertekeningOpdr
        {
            get { return _isRappSubOndertekeningOpdr; }
            set
            {
                _isRappSubOndertekeningOpdr = value;
                OnPropertyChanged("IsRappSubOndertekeningOpdr");
                RaisePropertyChanged("IsRappSubOndertekeningOpdr");
            }
        }

        /// <summary>
        /// Choice code set to 1 by ResetPmReportOnderdelen, so CheckPmReportOnderdelen(false) also
        /// returns it to 1.
        /// </summary>
        public short KeuzeInhoud
        {
            get { return _keuzeInhoud; }
            set
            {
                _keuzeInhoud = value;
                OnPropertyChanged("KeuzeInhoud");
                RaisePropertyChanged("KeuzeInhoud");
            }
        }

        /// <summary>
        /// Accepts any short. The two option ranges are applied only when MeerjarenAantalJaren is
        /// read, and that getter calls this setter, so a read can raise notifications for this
        /// property.
        /// </summary>
        public short RappSubAantalMeerjaren
        {
            get { return _rappSubAantalMeerjaren; }
            set
            {
                _rappSubAantalMeerjaren = value;
                OnPropertyChanged("RappSubAantalMeerjaren");
                RaisePropertyChanged("RappSubAantalMeerjaren");
            }
        }

        public bool IsRappSubMeerjarenUitg
        {
            get { return _isRappSubMeerjarenUitg; }
            set
            {
                _isRappSubMeerjarenUitg = value;
                OnPropertyChanged("IsRappSubMeerjarenUitg");
                RaisePropertyChanged("IsRappSubMeerjarenUitg");
            }
        }

        public bool IsRappSubWenVUitg
        {
            get { return _isRappSubWenVuitg; }
            set
            {
                _isRappSubWenVuitg = value;
                OnPropertyChanged("IsRappSubWenVUitg");
                RaisePropertyChanged("IsRappSubWenVUitg");
            }
        }

        /// <summary>
        /// IsRappSubBezoldig and its Best and Comm flags are cleared in bulk but never set in bulk;
        /// Copy transfers all three.
        /// </summary>
        public bool IsRappSubBezoldig
        {
            get { return _isRappSubBezoldig; }
            set
            {
                _isRappSubBezoldig = value;
                OnPropertyChanged("IsRappSubBezoldig");
                RaisePropertyChanged("IsRappSubBezoldig");
            }
        }

        public bool IsRappSubBezoldigBest
        {
            get { return _isRappSubBezoldigBest; }
            set
            {
                _isRappSubBezoldigBest = value;
                OnPropertyChanged("IsRappSubBezoldigBest");
                RaisePropertyChanged("IsRappSubBezoldigBest");
            }
        }

        public bool IsRappSubBezoldigComm
        {
            get { return _isRappSubBezoldigComm; }
            set
            {
                _isRappSubBezoldigComm = value;
                OnPropertyChanged("IsRappSubBezoldigComm");
                RaisePropertyChanged("IsRappSubBezoldigComm");
            }
        }

        /// <summary>
        /// Nullable number that Copy does not transfer, unlike its IsRappSubBezoldigBest flag.
        /// </summary>
        public int? RappSubBezoldigBest
        {
            get { return _rappSubBezoldigBest; }
            set
            {
                _rappSubBezoldigBest = value;
                OnPropertyChanged("RappSubBezoldigBest");
                RaisePropertyChanged("RappSubBezoldigBest");
            }
        }

        public int? RappSubBezoldigComm
        {
            get { return _rappSubBezoldigComm; }
            set
            {
                _rappSubBezoldigComm = value;
                OnPropertyChanged("RappSubBezoldigComm");
                RaisePropertyChanged("RappSubBezoldigComm");
            }
        }

        public bool KeuzeWinstverdelingVoor
        {
            get { return _keuzeWinstverdelingVoor; }
            set
            {
                _keuzeWinstverdelingVoor = value;
                OnPropertyChanged("KeuzeWinstverdelingVoor");
                RaisePropertyChanged("KeuzeWinstverdelingVoor");
            }
        }

        public short KeuzeBalansModel
        {
            get { return _keuzeBalansModel; }
            set
            {
                _keuzeBalansModel = value;
                OnPropertyChanged("KeuzeBalansModel");
                RaisePropertyChanged("KeuzeBalansModel");
            }
        }

        /// <summary>
        /// Only cleared by CheckPmReportOnderdelen; Copy transfers it.
        /// </summary>
        public bool IsRappSubAVA
        {
            get { return _isRappSubAva; }
            set
            {
                _isRappSubAva = value;
                OnPropertyChanged("IsRappSubAVA");
                RaisePropertyChanged("IsRappSubAVA");
            }
        }

        /// <summary>
        /// Source of CopyDatumVergadering, which empties it once the value has moved to
        /// AandeelhDatumVerg2; Copy does not transfer it.
        /// </summary>
        public DateTime? RappSubDatumVerg
        {
            get { return _rappSubDatumVerg; }
            set
            {
                _rappSubDatumVerg = value;
                OnPropertyChanged("RappSubDatumVerg");
                RaisePropertyChanged("RappSubDatumVerg");
            }
        }

        public bool IsRappSubGrondslVV
        {
            get { return _isRappSubGrondslVv; }
            set
            {
                _isRappSubGrondslVv = value;
                OnPropertyChanged("IsRappSubGrondslVV");
                RaisePropertyChanged("IsRappSubGrondslVV");
            }
        }

        public bool IsRappSubGrondslCompVerl
        {
            get { return _isRappSubGrondslCompVerl; }
            set
            {
                _isRappSubGrondslCompVerl = value;
                OnPropertyChanged("IsRappSubGrondslCompVerl");
                RaisePropertyChanged("IsRappSubGrondslCompVerl");
            }
        }

        public string RappSubGrondslCompVerl
        {
            get { return _rappSubGrondslCompVerl; }
            set
            {
                _rappSubGrondslCompVerl = value;
                OnPropertyChanged("RappSubGrondslCompVerl");
                RaisePropertyChanged("RappSubGrondslCompVerl");
            }
        }

        public bool IsRappSubOverigStat
        {
            get { return _isRappSubOverigStat; }
            set
            {
                _isRappSubOverigStat = value;
                OnPropertyChanged("IsRappSubOverigStat");
                RaisePropertyChanged("IsRappSubOverigStat");
            }
        }

        public bool IsRappSubOverigBest
        {
            get { return _isRappSubOverigBest; }
            set
            {
                _isRappSubOverigBest = value;
                OnPropertyChanged("IsRappSubOverigBest");
                RaisePropertyChanged("IsRappSubOverigBest");
            }
        }

        public bool IsRappSubOverigGeb
        {
            get { return _isRappSubOverigGeb; }
            set
            {
                _isRappSubOverigGeb = value;
                OnPropertyChanged("IsRappSubOverigGeb");
                RaisePropertyChanged("IsRappSubOverigGeb");
            }
        }

        public bool IsRappSubOndertekeningBalansWenV
        {
            get { return _isRappSubOndertekeningBalansWenV; }
            set
            {
                _isRappSubOndertekeningBalansWenV = value;
                OnPropertyChanged("IsRappSubOndertekeningBalansWenV");
                RaisePropertyChanged("IsRappSubOndertekeningBalansWenV");
            }
        }

        public bool IsRappSubDividend
        {
            get { return _isRappSubDividend; }
            set
            {
                _isRappSubDividend = value;
                OnPropertyChanged("IsRappSubDividend");
                RaisePropertyChanged("IsRappSubDividend");
            }
        }

        /// <summary>
        /// Nullable number that Copy leaves alone, although it copies IsRappSubDividend.
        /// </summary>
        public int? RappSubDividend
        {
            get { return _rappSubDividend; }
            set
            {
                _rappSubDividend = value;
                OnPropertyChanged("RappSubDividend");
                RaisePropertyChanged("RappSubDividend");
            }
        }

        /// <summary>
        /// Neither copied, reset nor set in bulk; only its setter changes it.
        /// </summary>
        public bool IsRappSubBTWRetourKlant
        {
            get { return _isRappSubBtwretourKlant; }
            set
            {
                _isRappSubBtwretourKlant = value;
                OnPropertyChanged("IsRappSubBTWRetourKlant");
                RaisePropertyChanged("IsRappSubBTWRetourKlant");
            }
        }

        /// <summary>
        /// Text left out of Copy and both reset methods.
        /// </summary>
        public string RappSubReferentieBTW
        {
            get { return _rappSubReferentieBtw; }
            set
            {
                _rappSubReferentieBtw = value;
                OnPropertyChanged("RappSubReferentieBTW");
                RaisePropertyChanged("RappSubReferentieBTW");
            }
        }

        /// <summary>
        /// Assigning it, even to the same value, also announces SpellingWenV through
        /// OnPropertyChanged.
        /// </summary>
        public bool KeuzeSpellingWenV
        {
            get { return _keuzeSpellingWenV; }
            set
            {
                _keuzeSpellingWenV = value;
                OnPropertyChanged("KeuzeSpellingWenV");
                RaisePropertyChanged("KeuzeSpellingWenV");
            }
        }

        /// <summary>
        /// Layout code set to 3 by ResetLayout and copied by Copy; no setter checks its range.
        /// </summary>
        public short KeuzeValutaKop
        {
            get { return _keuzeValutaKop; }
            set
            {
                _keuzeValutaKop = value;
                OnPropertyChanged("KeuzeValutaKop");
                RaisePropertyChanged("KeuzeValutaKop");
            }
        }

        public short KeuzeRubricering
        {
            get { return _keuzeRubricering; }
            set
            {
                _keuzeRubricering = value;
                OnPropertyChanged("KeuzeRubricering");
                RaisePropertyChanged("KeuzeRubricering");
            }
        }

        public bool KeuzeKopNaamLinks
        {
            get { return _keuzeKopNaamLinks; }
            set
            {
                _keuzeKopNaamLinks = value;
                OnPropertyChanged("KeuzeKopNaamLinks");
                RaisePropertyChanged("KeuzeKopNaamLinks");
            }
        }

        public bool KeuzeKopOnderdeelLinks
        {
            get { return _keuzeKopOnderdeelLinks; }
            set
            {
                _keuzeKopOnderdeelLinks = value;
                OnPropertyChanged("KeuzeKopOnderdeelLinks");
                RaisePropertyChanged("KeuzeKopOnderdeelLinks");
            }
        }

        public short KeuzeKleurPagina
        {
            get { return _keuzeKleurPagina; }
            set
            {
                _keuzeKleurPagina = value;
                OnPropertyChanged("KeuzeKleurPagina");
                RaisePropertyChanged("KeuzeKleurPagina");
            }
        }

        public short KeuzeKleurTussen
        {
            get { return _keuzeKleurTussen; }
            set
            {
                _keuzeKleurTussen = value;
                OnPropertyChanged("KeuzeKleurTussen");
                RaisePropertyChanged("KeuzeKleurTussen");
            }
        }

        public short KeuzeKleurJaar
        {
            get { return _keuzeKleurJaar; }
            set
            {
                _keuzeKleurJaar = value;
                OnPropertyChanged("KeuzeKleurJaar");
                RaisePropertyChanged("KeuzeKleurJaar");
            }
        }

        /// <summary>
        /// Shareholder names, salutations and place are written only through their setters; Copy
        /// and the reset methods do not touch them.
        /// </summary>
        public string AandeelhVoorzNaam
        {
            get { return _aandeelhVoorzNaam; }
            set
            {
                _aandeelhVoorzNaam = value;
                OnPropertyChanged("AandeelhVoorzNaam");
                RaisePropertyChanged("AandeelhVoorzNaam");
            }
        }

        public short? AandeelhVoorzAanhef
        {
            get { return _aandeelhVoorzAanhef; }
            set
            {
                _aandeelhVoorzAanhef = value;
                OnPropertyChanged("AandeelhVoorzAanhef");
                RaisePropertyChanged("AandeelhVoorzAanhef");
            }
        }

        public string AandeelhSecrNaam
        {
            get { return _aandeelhSecrNaam; }
            set
            {
                _aandeelhSecrNaam = value;
                OnPropertyChanged("AandeelhSecrNaam");
                RaisePropertyChanged("AandeelhSecrNaam");
            }
        }

        public short? AandeelhSecrAanhef
        {
            get { return _aandeelhSecrAanhef; }
            set
            {
                _aandeelhSecrAanhef = value;
                OnPropertyChanged("AandeelhSecrAanhef");
                RaisePropertyChanged("AandeelhSecrAanhef");
            }
        }

        public bool IsAandeelhAvaOpdr
        {
            get { return _isAandeelhAvaOpdr; }
            set
            {
                _isAandeelhAvaOpdr = value;
                OnPropertyChanged("IsAandeelhAvaOpdr");
                RaisePropertyChanged("IsAandeelhAvaOpdr");
            }
        }

        public string AandeelhPlaats
        {
            get { return _aandeelhPlaats; }
            set
            {
                _aandeelhPlaats = value;
                OnPropertyChanged("AandeelhPlaats");
                RaisePropertyChanged("AandeelhPlaats");
            }
        }

        /// <summary>
        /// Target of CopyDatumVergadering; a call without a source date leaves it unchanged.
        /// </summary>
        public DateTime? AandeelhDatumVerg2
        {
            get { return _aandeelhDatumVerg2; }
            set
            {
                _aandeelhDatumVerg2 = value;
                OnPropertyChanged("AandeelhDatumVerg2");
                RaisePropertyChanged("AandeelhDatumVerg2");
            }
        }

        public bool IsAandeelhAantalAandeelh
        {
            get { return _isAandeelhAantalAandeelh; }
            set
            {
                _isAandeelhAantalAandeelh = value;
                OnPropertyChanged("IsAandeelhAantalAandeelh");
                RaisePropertyChanged("IsAandeelhAantalAandeelh");
            }
        }

        /// <summary>
        /// Set to 1 by ResetPmReportOnderdelen, not transferred by Copy; IsAandeelhAantalAandeelh
        /// is handled separately.
        /// </summary>
        public short AandeelhAantalAandeelh
        {
            get { return _aandeelhAantalAandeelh; }
            set
            {
                _aandeelhAantalAandeelh = value;
                OnPropertyChanged("AandeelhAantalAandeelh");
                RaisePropertyChanged("AandeelhAantalAandeelh");
            }
        }

        public bool IsAandeelhAantalPersonen
        {
            get { return _isAandeelhAantalPersonen; }
            set
            {
                _isAandeelhAantalPersonen = value;
                OnPropertyChanged("IsAandeelhAantalPersonen");
                RaisePropertyChanged("IsAandeelhAantalPersonen");
            }
        }

        public short AandeelhAantalPersonen
        {
            get { return _aandeelhAantalPersonen; }
            set
            {
                _aandeelhAantalPersonen = value;
                OnPropertyChanged("AandeelhAantalPersonen");
                RaisePropertyChanged("AandeelhAantalPersonen");
            }
        }

        public string RappSubBedrGegTekstvak
        {
            get { return _rappSubBedrGegTekstvak; }
            set
            {
                _rappSubBedrGegTekstvak = value;
                OnPropertyChanged("RappSubBedrGegTekstvak");
                RaisePropertyChanged("RappSubBedrGegTekstvak");
            }
        }

        public string RappSubBedrGegTekstvak2
        {
            get { return _rappSubBedrGegTekstvak2; }
            set
            {
                _rappSubBedrGegTekstvak2 = value;
                OnPropertyChanged("RappSubBedrGegTekstvak2");
                RaisePropertyChanged("RappSubBedrGegTekstvak2");
            }
        }

        public string RappSubFiscTekstvak
        {
            get { return _rappSubFiscTekstvak; }
            set
            {
                _rappSubFiscTekstvak = value;
                OnPropertyChanged("RappSubFiscTekstvak");
                RaisePropertyChanged("RappSubFiscTekstvak");
            }
        }

        public bool IsRappSubFiscTekstvak
        {
            get { return _isRappSubFiscTekstvak; }
            set
            {
                _isRappSubFiscTekstvak = value;
                OnPropertyChanged("IsRappSubFiscTekstvak");
                RaisePropertyChanged("IsRappSubFiscTekstvak");
            }
        }

        public string RappSubBespResTekstvak
        {
            get { return _rappSubBespResTekstvak; }
            set
            {
                _rappSubBespResTekstvak = value;
                OnPropertyChanged("RappSubBespResTekstvak");
                RaisePropertyChanged("RappSubBespResTekstvak");
            }
        }

        /// <summary>
        /// RappSubAccVerklToel and IsRappSubAccVerklToel are left out of Copy, the reset methods
        /// and CheckPmReportOnderdelen.
        /// </summary>
        public string RappSubAccVerklToel
        {
            get { return _rappSubAccVerklToel; }
            set
            {
                _rappSubAccVerklToel = value;
                OnPropertyChanged("RappSubAccVerklToel");
                RaisePropertyChanged("RappSubAccVerklToel");
            }
        }

        public bool IsRappSubAccVerklToel
        {
            get { return _isRappSubAccVerklToel; }
            set
            {
                _isRappSubAccVerklToel = value;
                OnPropertyChanged("IsRappSubAccVerklToel");
                RaisePropertyChanged("IsRappSubAccVerklToel");
            }
        }

        /// <summary>
        /// Assigning it also announces SpellingNibovKort and SpellingNibovLang through
        /// OnPropertyChanged.
        /// </summary>
        public bool KeuzeSpellingNIBOV
        {
            get { return _keuzeSpellingNibov; }
            set
            {
                _keuzeSpellingNibov = value;
                OnPropertyChanged("KeuzeSpellingNIBOV");
                RaisePropertyChanged("KeuzeSpellingNIBOV");
            }
        }

        public bool IsRappSubVennPagina
        {
            get { return _isRappSubVennPagina; }
            set
            {
                _isRappSubVennPagina = value;
                OnPropertyChanged("IsRappSubVennPagina");
                RaisePropertyChanged("IsRappSubVennPagina");
            }
        }

        public bool IsRappSubSamVerklPM
        {
            get { return _isRappSubSamVerklPm; }
            set
            {
                _isRappSubSamVerklPm = value;
                OnPropertyChanged("IsRappSubSamVerklPM");
                RaisePropertyChanged("IsRappSubSamVerklPM");
            }
        }

        /// <summary>
        /// Turned on by ResetPmReportOnderdelen, so it is on after Create and after
        /// CheckPmReportOnderdelen(false).
        /// </summary>
        public bool IsRappSubSamVerklAcc
        {
            get { return _isRappSubSamVerklAcc; }
            set
            {
                _isRappSubSamVerklAcc = value;
                OnPropertyChanged("IsRappSubSamVerklAcc");
                RaisePropertyChanged("IsRappSubSamVerklAcc");
            }
        }

        /// <summary>
        /// One of the three Ava flags ResetPmReportOnderdelen turns on; they are also in the group
        /// CheckPmReportOnderdelen sets either way.
        /// </summary>
        public bool IsAandeelhAvaVerlengen
        {
            get { return _isAandeelhAvaVerlengen; }
            set
            {
                _isAandeelhAvaVerlengen = value;
                OnPropertyChanged("IsAandeelhAvaVerlengen");
                RaisePropertyChanged("IsAandeelhAvaVerlengen");
            }
        }

        public bool IsRappSubGrondslAfwijkingFiscaal
        {
            get { return _isRappSubGrondslAfwijkingFiscaal; }
            set
            {
                _isRappSubGrondslAfwijkingFiscaal = value;
                OnPropertyChanged("IsRappSubGrondslAfwijkingFiscaal");
                RaisePropertyChanged("IsRappSubGrondslAfwijkingFiscaal");
            }
        }

        public bool IsAandeelhAvaOndertekening
        {
            get { return _isAandeelhAvaOndertekening; }
            set
            {
                _isAandeelhAvaOndertekening = value;
                OnPropertyChanged("IsAandeelhAvaOndertekening");
                RaisePropertyChanged("IsAandeelhAvaOndertekening");
            }
        }

        public bool IsRappSubOndertekeningLaatsteBladJaarrekening
        {
            get { return _isRappSubOndertekeningLaatsteBladJaarrekening; }
            set
            {
                _isRappSubOndertekeningLaatsteBladJaarrekening = value;
                OnPropertyChanged("IsRappSubOndertekeningLaatsteBladJaarrekening");
                RaisePropertyChanged("IsRappSubOndertekeningLaatsteBladJaarrekening");
            }
        }

        public bool IsRappGraf
        {
            get { return _isRappGraf; }
            set
            {
                _isRappGraf = value;
                OnPropertyChanged("IsRappGraf");
                RaisePropertyChanged("IsRappGraf");
            }
        }

        public bool IsRappSubGrafMeerjaren
        {
            get { return _isRappSubGrafMeerjaren; }
            set
            {
                _isRappSubGrafMeerjaren = value;
                OnPropertyChanged("IsRappSubGrafMeerjaren");
                RaisePropertyChanged("IsRappSubGrafMeerjaren");
            }
        }

        /// <summary>
        /// Copied by Copy but written by neither reset method nor by CheckPmReportOnderdelen.
        /// </summary>
        public bool IsRappSubGrafMeerjarenLijn
        {
            get { return _isRappSubGrafMeerjarenLijn; }
            set
            {
                _isRappSubGrafMeerjarenLijn = value;
                OnPropertyChanged("IsRappSubGrafMeerjarenLijn");
                RaisePropertyChanged("IsRappSubGrafMeerjarenLijn");
            }
        }

        /// <summary>
        /// Assigning it also announces MeerjarenAantalJaren, whose options switch between {2, 3, 4}
        /// and {3, 4, 5}; CheckPmReportOnderdelen only ever clears it.
        /// </summary>
        public bool IsRappSubMeerjarenProgn
        {
            get { return _isRappSubMeerjarenProgn; }
            set
            {
                _isRappSubMeerjarenProgn = value;
                OnPropertyChanged("IsRappSubMeerjarenProgn");
                RaisePropertyChanged("IsRappSubMeerjarenProgn");
            }
        }

        /// <summary>
        /// Only cleared by CheckPmReportOnderdelen, never set in bulk.
        /// </summary>
        public bool IsRappSubNibovApartBlad
        {
            get { return _isRappSubNibovApartBlad; }
            set
            {
                _isRappSubNibovApartBlad = value;
                OnPropertyChanged("IsRappSubNibovApartBlad");
                RaisePropertyChanged("IsRappSubNibovApartBlad");
            }
        }

        /// <summary>
        /// Set either way by CheckPmReportOnderdelen, while its text AandeelhAvaTekstvak is only
        /// copied, never cleared.
        /// </summary>
        public bool IsAandeelhAvaTekstvak
        {
            get { return _isAandeelhAvaTekstvak; }
            set
            {
                _isAandeelhAvaTekstvak = value;
                OnPropertyChanged("IsAandeelhAvaTekstvak");
                RaisePropertyChanged("IsAandeelhAvaTekstvak");
            }
        }

        public string AandeelhAvaTekstvak
        {
            get { return _aandeelhAvaTekstvak; }
            set
            {
                _aandeelhAvaTekstvak = value;
                OnPropertyChanged("AandeelhAvaTekstvak");
                RaisePropertyChanged("AandeelhAvaTekstvak");
            }
        }

        public bool IsAandeelhAvaTekstvak2
        {
            get { return _isAandeelhAvaTekstvak2; }
            set
            {
                _isAandeelhAvaTekstvak2 = value;
                OnPropertyChanged("IsAandeelhAvaTekstvak2");
                RaisePropertyChanged("IsAandeelhAvaTekstvak2");
            }
        }

        public string AandeelhAvaTekstvak2
        {
            get { return _aandeelhAvaTekstvak2; }
            set
            {
                _aandeelhAvaTekstvak2 = value;
                OnPropertyChanged("AandeelhAvaTekstvak2");
                RaisePropertyChanged("AandeelhAvaTekstvak2");
            }
        }

        /// <summary>
        /// Layout choice that ResetLayout sets to false; CheckPmReportOnderdelen does not touch it.
        /// </summary>
        public bool KeuzeOndertekeningBedrijfStandaard
        {
            get { return _keuzeOndertekeningBedrijfStandaard; }
            set
            {
                _keuzeOndertekeningBedrijfStandaard = value;
                OnPropertyChanged("KeuzeOndertekeningBedrijfStandaard");
                RaisePropertyChanged("KeuzeOndertekeningBedrijfStandaard");
            }
        }

        /// <summary>
        /// ResetPmReportOnderdelen turns it on, so it is on after Create and after
        /// CheckPmReportOnderdelen(false).
        /// </summary>
        public bool IsRappSubFiscTeVorderenTonen
        {
            get { return _isRappSubFiscTeVorderenTonen; }
            set
            {
                _isRappSubFiscTeVorderenTonen = value;
                OnPropertyChanged("IsRappSubFiscTeVorderenTonen");
                RaisePropertyChanged("IsRappSubFiscTeVorderenTonen");
            }
        }

        /// <summary>
        /// Text copied together with IsRappSubFiscTeVorderenTonen; no reset clears it.
        /// </summary>
        public string RappSubFiscTekstTeVorderenNietTonen
        {
            get { return _rappSubFiscTekstTeVorderenNietTonen; }
            set
            {
                _rappSubFiscTekstTeVorderenNietTonen = value;
                OnPropertyChanged("RappSubFiscTekstTeVorderenNietTonen");
                RaisePropertyChanged("RappSubFiscTekstTeVorderenNietTonen");
            }
        }

        /// <summary>
        /// Set either way by CheckPmReportOnderdelen, then turned back on by the reset when
        /// switching off.
        /// </summary>
        public bool IsRappSubBalansVerticaal
        {
            get { return _isRappSubBalansVerticaal; }
            set
            {
                _isRappSubBalansVerticaal = value;
                OnPropertyChanged("IsRappSubBalansVerticaal");
                RaisePropertyChanged("IsRappSubBalansVerticaal");
            }
        }

        /// <summary>
        /// Class named by the MetadataType attribute: DataAnnotations reads attributes from its
        /// properties for the matching properties of PmReportConfiguratie, and since it declares
        /// none, it adds no attributes.
        /// </summary>
        public class Metadata
        {
        }
    }
}
