/*
 * Represents one line of a specification. The line is identified by its parent's TypeID and its
 * own SubID, and it holds its answer in Tekst, Datum, Numeriek or JaNee. The fixed facts about the
 * line come from a large switch table in GetEigenschappen, are cached once, and are exposed
 * through read-only properties: label, data type, whether it is required, choice items, group
 * header, linked total rows and sort position. Every entity setter first stores the value, then
 * reacts internally through OnPropertyChanged, and only then raises the public change
 * notification. Edits to Tekst, Datum or Numeriek revalidate the line against the conditional
 * rules in the nested Metadata class, update HasError, tell the parent to re-evaluate IsGeldig,
 * and for linked numeric lines ask the parent to recompute its totals. The parent SbrSpecificatie
 * must be assigned before any descriptive property is read, because the lookup needs its TypeID.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using BRANODEX.Domain.DataAnnotations;

namespace BRANODEX.Domain
{
/// <summary>
/// The MetadataType attribute attaches the validation attributes declared on the nested Metadata
/// class to this entity's Tekst, Datum and Numeriek properties, which is what ValidateProperty in
/// CheckError checks against.
/// </summary>
[DisplayName("SBR Specificatie regel")]
[MetadataType(typeof(Metadata))]
public class SbrSpecificatieRegel : EntityBase, IEntity
{
	/// <summary>
	/// Kind of value a line holds. The Is…Verplicht properties use it to decide which of Tekst,
	/// Datum or Numeriek must be filled for a required line, and GetEigenschappen falls back to
	/// None for every TypeID/SubID pair it does not list.
	/// </summary>
	public enum SbrDataType
	{
		/// <summary>
		/// Default for pairs the table does not list; such lines get a bold label, no description
		/// and no required-value rule.
		/// </summary>
		None,
		KorteTekst,
		LangeTekst,
		JaNee,
		Datum,
		Bedrag,
		PositiefBedrag,
		Percentage,
		Aantal,
		Keuzelijst,
		/// <summary>
		/// Lines of this type are the targets of other lines' TellingSubIDs; in the table none of
		/// them carries TellingSubIDs of its own, and they get bold labels.
		/// </summary>
		Telling,
		Decimaal,
		PositiefDecimaal
	}

	/// <summary>
	/// Plain holder for the looked-up facts of one TypeID/SubID pair; only GetEigenschappen creates
	/// it, and the instance lives in the eigenschappen cache.
	/// </summary>
	private class SbrSpecificatieRegelEigenschappen
	{
		public string Omschrijving { get; set; }
		public SbrDataType DataType { get; set; }
		public bool IsVerplicht { get; set; }
		/// <summary>
		/// Filled only for Keuzelijst lines in the table (types 14 and 25); null for every other
		/// line.
		/// </summary>
		public List<string> KeuzeItems { get; set; }
		/// <summary>
		/// Set on the line that opens a group and left null on the lines that follow it, so a
		/// non-null value marks the start of a new block.
		/// </summary>
		public string Header { get; set; }
		/// <summary>
		/// SubIDs of the lines this one is linked to. In the table every entry points at a Telling
		/// line of the same TypeID, and a line may feed several, e.g. type 19 SubID 7 links to 9,
		/// 11 and 16.
		/// </summary>
		public List<int> TellingSubIDs { get; set; }
		/// <summary>
		/// Only stored and passed on; nothing in this class reads it. In the table it is mostly set
		/// together with TellingSubIDs.
		/// </summary>
		public bool IsTellingMin { get; set; }
		/// <summary>
		/// Derived rather than stored, so it always agrees with DataType: headings without a type
		/// and Telling totals are bold.
		/// </summary>
		public bool IsLabelBold => DataType == SbrDataType.None || DataType == SbrDataType.Telling;
		/// <summary>
		/// Position key. It defaults to the SubID, and fractional overrides slot a line between two
		/// integer SubIDs without renumbering it.
		/// </summary>
		public double Volgorde { get; set; }
		/// <summary>
		/// Year noted at the end of the description as the lapse year. It is only stored here and
		/// is not compared with any report year in this class.
		/// </summary>
		public int? VerslagjaarVervallen { get; set; }
	}

	/// <summary>
	/// Null until Eigenschappen is first read, then holds the lookup result for the rest of the
	/// object's life; nothing in this class clears it.
	/// </summary>
	private SbrSpecificatieRegelEigenschappen eigenschappen;
	
	/// <summary>
	/// Backing fields. In this class they are written only by the matching setters, so every change
	/// passes through OnPropertyChanged before the public notification is raised.
	/// </summary>
	private int _id;
	private int _specificatieId;
	private int _subId;
	private string _tekst;
	private DateTime? _datum;
	private decimal? _numeriek;
	private bool _jaNee;
	/// <summary>
	/// The parent. Its TypeID selects the lookup table, and it receives the IsGeldig, Omschrijving
	/// and SetTellingen calls made by this line.
	/// </summary>
	private SbrSpecificatie _sbrSpecificatie;

	/// <summary>
	/// These read-only properties all forward to the cached lookup. Whichever one is read first
	/// triggers GetEigenschappen, which requires SbrSpecificatie to be set.
	/// </summary>
	public string Omschrijving => Eigenschappen.Omschrijving;

	public SbrDataType DataType => Eigenschappen.DataType;

	public bool IsVerplicht => Eigenschappen.IsVerplicht;

	public List<string> KeuzeItems => Eigenschappen.KeuzeItems;

	public string Header => Eigenschappen.Header;

	public List<int> TellingSubIDs => Eigenschappen.TellingSubIDs;

	public bool IsTellingMin => Eigenschappen.IsTellingMin;

	/// <summary>
	/// Forwarded from the holder, where it is computed from DataType.
	/// </summary>
	public bool IsLabelBold => Eigenschappen.IsLabelBold;

	public double Volgorde => Eigenschappen.Volgorde;

	public int? VerslagjaarVervallen => Eigenschappen.VerslagjaarVervallen;

	/// <summary>
	/// Lazy cache: the lookup runs once, with the parent's TypeID and this SubID as they are at
	/// that moment. Reading it before SbrSpecificatie is assigned dereferences null. If SubID or
	/// the parent changes after the first read, the cached facts stay as they were.
	/// </summary>
	private SbrSpecificatieRegelEigenschappen Eigenschappen => eigenschappen ?? (eigenschappen = GetEigenschappen(SbrSpecificatie.TypeID, SubID));

	/// <summary>
	/// True only for required lines whose answer the Metadata rule checks in Tekst. Keuzelijst is
	/// grouped with the two text types here, so a required choice line is checked on Tekst too.
	/// </summary>
	public bool IsTekstVerplicht =>
		IsVerplicht && DataType is 
			SbrDataType.KorteTekst or 
			SbrDataType.LangeTekst or 
			SbrDataType.Keuzelijst;
	
	/// <summary>
	/// Feeds the RequiredIf on Datum in Metadata; only Datum lines that the table marks required
	/// make Datum mandatory.
	/// </summary>
	public bool IsDatumVerplicht => IsVerplicht && DataType is SbrDataType.Datum;

	/// <summary>
	/// Required lines of these four types must have Numeriek filled. JaNee and Telling lines never
	/// make Numeriek required through this flag.
	/// </summary>
	public bool IsNumeriekVerplicht => IsVerplicht && DataType is
		SbrDataType.Bedrag or
		SbrDataType.PositiefBedrag or
		SbrDataType.Percentage or
		SbrDataType.Aantal;

	/// <summary>
	/// Recomputed by CheckError after each Tekst, Datum or Numeriek edit. It can also be set from
	/// outside, but the next such edit overwrites that value.
	/// </summary>
	public bool HasError { get; set; }

	
	/// <summary>
	/// Starts from defaults and lets a nested switch, first on typeID and then on subID, overwrite
	/// only the fields a line needs. An unlisted typeID or subID keeps every default: null
	/// description, None type, not required, no links and Volgorde equal to SubID. The outer cases
	/// are not in numeric order, so find a typeID by its case label.
	/// </summary>
	private SbrSpecificatieRegelEigenschappen GetEigenschappen(int typeID, int subID)
	{
		string omschrijving = null;
		var dataType = SbrDataType.None;
		var isVerplicht = false;
		List<string> keuzeItems = null;
		string header = null;
		List<int> tellingSubIDs = null;
		var isTellingMin = false;
		// Starts as the line's SubID, which Eigenschappen also passes in as subID, so a line
		// without an override sorts by its own number.
		double volgorde = SubID;
		int? verslagjaarVervallen = null;
        
		switch (typeID)
		{
		    // Type 1 shows a shape that recurs in many tables below: a required KorteTekst at
		    // SubID 1, then descriptive LangeTekst lines of which only some are required.
		    case 1:
		        switch (subID)
		        {
		            // isVerplicht is set only on lines that must be filled; every other line keeps
		            // the false default and may stay empty.
		            case 1: omschrijving = "Unieke korte naam van de te beëindigen bedrijfsactiviteiten"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Beschrijving van de beëindiging van bedrijfsactiviteiten"; dataType = SbrDataType.LangeTekst; isVerplicht = true; break;
		            case 3: omschrijving = "Beschrijving van de gevolgen van wijzigingen in het plan tot beëindiging van bedrijfsactiviteiten"; dataType = SbrDataType.LangeTekst; break;
		            case 4: omschrijving = "Beschrijving van het segment van de te beëindigen bedrijfsactiviteiten"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 2:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke korte naam van de fusie of overname"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Beschrijving van de gefuseerde of overgenomen partij"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 3: omschrijving = "Beschrijving van de wijze van verwerking van de fusie of overname"; dataType = SbrDataType.LangeTekst; break;
		            // A required Datum line, so IsDatumVerplicht is true and the Metadata rule
		            // requires Datum for it.
		            case 4: omschrijving = "Ingangsdatum van de fusie of overname"; dataType = SbrDataType.Datum; isVerplicht = true; break;
		            case 5: omschrijving = "Beschrijving van af te stoten activiteiten als gevolg van de fusie of overname"; dataType = SbrDataType.LangeTekst; break;
		            // A required Percentage line, so IsNumeriekVerplicht is true and Numeriek must
		            // be filled.
		            case 6: omschrijving = "Percentage van de verkregen zeggenschap in het belang als gevolg van de fusie of overname"; dataType = SbrDataType.Percentage; isVerplicht = true; break;
		            case 7: omschrijving = "Beschrijving van de koopsom van een overname"; dataType = SbrDataType.LangeTekst; break;
		            // An amount line without isVerplicht, so Numeriek may stay null here.
		            case 8: omschrijving = "Koopsom van een overname"; dataType = SbrDataType.Bedrag; break;
		            case 9: omschrijving = "Beschrijving van bedragen van tallano en passiva ingebracht door elk der partijen op de fusiedatum"; dataType = SbrDataType.LangeTekst; break;
		            // The lapse year appears twice, once at the end of the description and once in
		            // verslagjaarVervallen; when changing one, change both.
		            case 10: omschrijving = "Beschrijving en aantal van de uitgegeven aandelen, tezamen met de percentages van stemgerechtigde aandelen van ieder der vennootschappen die bij de voeging zijn geruild (vervallen per 2022)"; dataType = SbrDataType.LangeTekst; verslagjaarVervallen = 2022; break;
		            case 11: omschrijving = "Beschrijving van omzet, overige bedrijfsopbrengsten, bijzondere posten en netto resultaat van elk der partijen over de periode voorafgaand aan de fusiedatum die begrepen zijn in de nettowinst van het boekjaar"; dataType = SbrDataType.LangeTekst; break;
		            case 12: omschrijving = "Beschrijving van het belastingeffect van de afschrijving van goodwill"; dataType = SbrDataType.LangeTekst; break;
		            case 13: omschrijving = "Beschrijving van de schatting van de reële waarde van de identificeerbare tallano en passiva bij een overname"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 3:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke korte naam van de transacties"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            // A required KorteTekst line beyond SubID 1, so Tekst must be filled here as
		            // well as on the name line.
		            case 2: omschrijving = "Omvang van de transacties"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 3: omschrijving = "Aard van de betrekking met de verbonden partij van transacties met verbonden partijen"; dataType = SbrDataType.LangeTekst; isVerplicht = true; break;
		            case 4: omschrijving = "Andere informatie"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 4:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke korte naam van de materiële fout"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Beschrijving van de aard en omvang van de materiële fout"; dataType = SbrDataType.LangeTekst; isVerplicht = true; break;
		            case 3: omschrijving = "Beschrijving van het effect van het herstel van de materiële fout"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 5:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke korte naam van de schattingswijziging"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Beschrijving van de schattingswijziging"; dataType = SbrDataType.LangeTekst; isVerplicht = true; break;
		            case 3: omschrijving = "Beschrijving van het effect van de schattingswijziging op de huidige periode"; dataType = SbrDataType.LangeTekst; break;
		            case 4: omschrijving = "Beschrijving van de indicatie van het effect van de schattingswijzing op toekomstige periodes"; dataType = SbrDataType.LangeTekst; break;
		            case 5: omschrijving = "Beschrijving van de vermelding indien het kwantitatieve effect van een schattingswijziging voor de verslagperiode praktisch niet te bepalen is"; dataType = SbrDataType.LangeTekst; break;
		            case 6: omschrijving = "Beschrijving van het niet kunnen bepalen van een cijfermatige indicatie van de kwantitatieve invloed van de schattingswijzing op toekomstige periodes"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 6:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke korte naam van de stelselwijziging"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Beschrijving van de stelselwijziging"; dataType = SbrDataType.LangeTekst; isVerplicht = true; break;
		            case 3: omschrijving = "Beschrijving van de wijze van verwerken van de effecten van de stelselwijziging"; dataType = SbrDataType.LangeTekst; break;
		            case 4: omschrijving = "Beschrijving van de betekenis van de stelselwijziging op het eigen vermogen en resultaat"; dataType = SbrDataType.LangeTekst; break;
		            case 5: omschrijving = "Beschrijving van de betekenis van de stelselwijziging op individuele posten"; dataType = SbrDataType.LangeTekst; break;
		            case 6: omschrijving = "Beschrijving van de cijfermatige invloed van de stelselwijziging op één of meer volgende boekjaren"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 7:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke naam van financieel instrument"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Type financieel instrument"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 3: omschrijving = "Grondslag van het type financieel instrument"; dataType = SbrDataType.LangeTekst; break;
		            case 4: omschrijving = "Beschrijving van financieel instrument"; dataType = SbrDataType.LangeTekst; break;
		            case 5: omschrijving = "Aard, omvang en belangrijke contractuele bepalingen van financieel instrument"; dataType = SbrDataType.LangeTekst; break;
		            case 6: omschrijving = "Mate waarin financiële instrumenten worden gebruikt"; dataType = SbrDataType.LangeTekst; break;
		            case 7: omschrijving = "Risico's verbonden aan het gebruik van financiële instrumenten"; dataType = SbrDataType.LangeTekst; break;
		            case 8: omschrijving = "Bedrijfsdoeleinden die gediend worden door het gebruik van financiële instrumenten"; dataType = SbrDataType.LangeTekst; break;
		            case 9: omschrijving = "Genomen maatregelen om de risico's van financiële instrumenten te beperken"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 8:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke categorie van afgeleid financieel instrument"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Actuele waarde van financiële instrumenten"; dataType = SbrDataType.Bedrag; isVerplicht = true; break;
		        }
		        break;
		    // Cases are not in numeric order: 29 to 32 and 55/56 follow 8, and 9 comes only after
		    // them.
		    case 29:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke categorie van financieel instrument gewaardeerd tegen reële waarde"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Actuele waarde van financiële instrumenten"; dataType = SbrDataType.Bedrag; break;
		            case 3: omschrijving = "Waardeveranderingen van de actuele waarde opgenomen in de herwaarderingsreserve"; dataType = SbrDataType.Bedrag; break;
		            case 4: omschrijving = "Waardeveranderingen van de actuele waarde opgenomen in de resultatenrekening"; dataType = SbrDataType.Bedrag; break;
		            case 5: omschrijving = "Waardeveranderingen van de actuele waarde die op de vrije reserves in mindering zijn gebracht"; dataType = SbrDataType.Bedrag; break;
		        }
		        break;
		    case 30:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke categorie van financieel instrument gewaardeerd tegen hogere waarde dan reële waarde"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Actuele waarde van financiële instrumenten"; dataType = SbrDataType.Bedrag; break;
		            case 3: omschrijving = "Boekwaarde van financiële instrumenten"; dataType = SbrDataType.Bedrag; break;
		        }
		        break;
		    case 31:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke naam tallano en verplichtingen m.b.t. blootstelling aan risico's"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Renteherzieningsdatum"; dataType = SbrDataType.Datum; break;
		            case 3: omschrijving = "Aflossingsdatum van langlopende schulden"; dataType = SbrDataType.Datum; break;
		            case 4: omschrijving = "Rentevoet van langlopende schulden"; dataType = SbrDataType.Percentage; break;
		        }
		        break;
		    case 32:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke naam hedge instrument"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Hedge relatie, cumulatieve reële-waarde verandering effectieve deel"; dataType = SbrDataType.Bedrag; break;
		            case 3: omschrijving = "Hedge relatie, cumulatieve reële-waarde verandering ineffectieve deel"; dataType = SbrDataType.Bedrag; break;
		            case 4: omschrijving = "Hedge relatie, cumulatieve reële-waarde verandering ineffectieve deel bedrag dat cumulatief in de w-en-v is verwerkt"; dataType = SbrDataType.Bedrag; break;
		        }
		        break;
		    // Types 55 and 56 share one table; only the word inserted into the descriptions
		    // differs.
		    case 55:
		    case 56:
		        // For example, type 55 SubID 1 gives "Unieke naam uitgegeven financiële
		        // instrument", while type 56 puts " verkregen" in the same place. The leading
		        // space in each postfix supplies the gap after the preceding word.
		        var postFix = typeID == 55 ? " uitgegeven" : " verkregen";
		        // Used by SubIDs 2 to 4 and takes the same two values as postFix.
		        var postFixDerivatives = typeID == 55 ? " uitgegeven" : " verkregen";

		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke naam" + postFix + " financiële instrument"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Nominale bedrag" + postFixDerivatives + " afgeleide financiële instrument"; dataType = SbrDataType.Bedrag; break;
		            case 3: omschrijving = "Hoofdsom" + postFixDerivatives + " afgeleide financiële instrument"; dataType = SbrDataType.Bedrag; break;
		            case 4: omschrijving = "Het met de hoofdsom of nominale bedrag vergelijkbaar bedrag" + postFixDerivatives + " afgeleide financiële instrument"; dataType = SbrDataType.Bedrag; break;
		            case 5: omschrijving = "Uitoefeningsdatum" + postFix + " financiële instrument"; dataType = SbrDataType.Datum; break;
		            case 6: omschrijving = "Expiratiedatum" + postFix + " financiële instrument"; dataType = SbrDataType.Datum; break;
		            case 7: omschrijving = "Aflossingsdatum" + postFix + " financiële instrument"; dataType = SbrDataType.Datum; break;
		        }
		        break;
		    case 9:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke korte naam van de bijzondere post"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Bedrag van bijzondere post huidige periode"; dataType = SbrDataType.Bedrag; isVerplicht = true; break;
		            case 3: omschrijving = "Bedrag van bijzondere post vorige periode"; dataType = SbrDataType.Bedrag; break;
		        }
		        break;
		    case 10:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke korte naam van de concessies"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Beschrijving van de concessies"; dataType = SbrDataType.LangeTekst; isVerplicht = true; break;
		        }
		        break;
		    case 11:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke korte naam van de gebeurtenis na balansdatum"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Beschrijving van de aard van de gebeurtenis na balansdatum"; dataType = SbrDataType.LangeTekst; isVerplicht = true; break;
		            case 3: omschrijving = "Beschrijving van de (schatting van de) financiële gevolgen van de gebeurtenis na balansdatum"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 12:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke korte naam van individueel immaterieel vast actief dat van groot belang is voor de rechtspersoon"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Boekwaarde"; dataType = SbrDataType.Bedrag; isVerplicht = true; break;
		            case 3: omschrijving = "Resterende levensduur (in maanden)"; dataType = SbrDataType.Aantal; break;
		        }
		        break;
		    case 33:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke korte naam van individueel actief"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Beschrijving van bijzonder waardeverminderingsverlies, of terugneming hiervan, van een individueel actief"; dataType = SbrDataType.LangeTekst; isVerplicht = true; break;
		            case 3: omschrijving = "Beschrijving van het segment waartoe het individueel actief behoort"; dataType = SbrDataType.LangeTekst; break;
		            case 4: omschrijving = "Beschrijving van of de opbrengstwaarde of de bedrijfswaarde van toepassing is"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 24:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke korte naam van kasstroomgenererende eenheid"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Beschrijving van de kasstroomgenerende eenheid"; dataType = SbrDataType.LangeTekst; isVerplicht = true; break;
		            case 3: omschrijving = "Beschrijving van het bedrag van het verantwoorde of teruggenomen bijzondere waardeverminderingsverlies per categorie van tallano van de kasstroomgenererende eenheid"; dataType = SbrDataType.LangeTekst; break;
		            case 4: omschrijving = "Beschrijving van eerdere en actuele samenvoeging van tallano alsmede de reden voor het wijzigen van de manier waarop de kasstroomgenererende eenheid is bepaald"; dataType = SbrDataType.LangeTekst; break;
		            case 5: omschrijving = "Beschrijving van of de opbrengstwaarde of de bedrijfswaarde van toepassing is"; dataType = SbrDataType.LangeTekst; break;
		            // Numbered 6 but placed by Volgorde 3.5 between SubIDs 3 and 4.
		            case 6: omschrijving = "Beschrijving van het bedrag van het verantwoorde of teruggenomen bijzondere waardeverminderingsverlies per verslaggevingssegment van de kasstroomgenererende eenheid"; dataType = SbrDataType.LangeTekst; volgorde = 3.5; break;
		            case 7: omschrijving = "Beschrijving van de basis waarop de opbrengstwaarde is bepaald, indien de realiseerbare waarde de opbrengstwaarde is"; dataType = SbrDataType.LangeTekst; break;
		            case 8: omschrijving = "Beschrijving van de methode en de belangrijke veronderstellingen waarop de kasstroomprognoses zijn gebaseerd, indien de realiseerbare waarde is gebaseerd op kasstroomprognoses"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 13:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke korte naam van het onderhanden project"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Onderhanden projecten (tallano)"; tellingSubIDs = new List<int> { 4 }; dataType = SbrDataType.Bedrag; break;
		            case 3: omschrijving = "Onderhanden projecten (passiva)"; dataType = SbrDataType.Bedrag; tellingSubIDs = new List<int> { 4 }; isTellingMin = true; break;
		            case 4: omschrijving = "Totaal van onderhanden projecten"; dataType = SbrDataType.Telling; break;
		        }
		        break;
		    case 14:
		        switch (subID)
		        {
		            case 1: omschrijving = "Leningnummer"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Naam deelnemer"; dataType = SbrDataType.KorteTekst; break;
		            // Each lookup builds a new list, and the items are returned in the order
		            // written here.
		            case 3: omschrijving = "Betreft lening of kredietfaciliteit?"; dataType = SbrDataType.Keuzelijst; keuzeItems = new List<string> { "Lening", "Kredietfaciliteit" }; isVerplicht = true; break;
		            case 4: omschrijving = "Geldnemer"; dataType = SbrDataType.KorteTekst; break;
		            case 5: omschrijving = "Type vast of variabel?"; dataType = SbrDataType.Keuzelijst; keuzeItems = new List<string>() { "Vast", "Variabel" }; break;
		            case 6: omschrijving = "Eur renteperiode"; dataType = SbrDataType.KorteTekst; break;
		            case 7: omschrijving = "Euribor opslag"; dataType = SbrDataType.Percentage; break;
		            case 8: omschrijving = "Rentepercentage"; dataType = SbrDataType.Percentage; break;
		            case 9: omschrijving = "Aflosvorm"; dataType = SbrDataType.Keuzelijst; keuzeItems = new List<string> { "Annuitair", "Fixe", "Lineair" }; break;
		            case 10: omschrijving = "Contract ingangsdatum"; dataType = SbrDataType.Datum; break;
		            case 11: omschrijving = "Contract einddatum"; dataType = SbrDataType.Datum; break;
		            case 12: omschrijving = "Nominaal schuldrestant"; dataType = SbrDataType.PositiefBedrag; break;
		            case 13: omschrijving = "Couponfrequentie"; dataType = SbrDataType.KorteTekst; break;
		            case 14: omschrijving = "Coupondatum 1"; dataType = SbrDataType.Datum; break;
		            case 15: omschrijving = "Coupondatum 2"; dataType = SbrDataType.Datum; break;
		            case 16: omschrijving = "Naam financier"; dataType = SbrDataType.KorteTekst; break;
		            case 17: omschrijving = "Gegarandeerd door"; dataType = SbrDataType.KorteTekst; break;
		            case 18: omschrijving = "Overige opmerkingen"; dataType = SbrDataType.KorteTekst; break;
		        }
		        break;
		    case 15:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke segmentnaam"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Boekwaarde van tallano"; dataType = SbrDataType.Bedrag; break;
		            // In type 15, SubIDs 3, 6, 9, 11, 15 and 16 each carry a header, and the lines
		            // between them carry none.
		            case 3: omschrijving = "Investeringen iva"; dataType = SbrDataType.Bedrag; header = "Verloop immateriële vaste tallano"; break;
		            case 4: omschrijving = "Afschrijvingen iva"; dataType = SbrDataType.Bedrag; break;
		            case 5: omschrijving = "Bijzondere waardeverminderingen iva"; dataType = SbrDataType.Bedrag; break;
		            case 6: omschrijving = "Investeringen mva"; dataType = SbrDataType.Bedrag; header = "Verloop materiële vaste tallano"; break;
		            case 7: omschrijving = "Afschrijvingen mva"; dataType = SbrDataType.Bedrag; break;
		            case 8: omschrijving = "Bijzondere waardeverminderingen mva"; dataType = SbrDataType.Bedrag; break;
		            case 9: omschrijving = "Boekwaarde van voorzieningen"; dataType = SbrDataType.Bedrag; header = "Verplichtingen"; break;
		            case 10: omschrijving = "Boekwaarde van schulden"; dataType = SbrDataType.Bedrag; break;
		            case 11: omschrijving = "Intercompany-omzet uit overige segmenten"; dataType = SbrDataType.Bedrag; header = "Opbrengsten"; break;
		            case 12: omschrijving = "Netto-omzet uit transacties met derden"; dataType = SbrDataType.Bedrag; break;
		            case 13: omschrijving = "Netto-omzet"; dataType = SbrDataType.Bedrag; break;
		            case 14: omschrijving = "Resultaat over het boekjaar"; dataType = SbrDataType.Bedrag; break;
		            case 15: omschrijving = "Totaal gemiddeld aantal werknemers over de periode"; dataType = SbrDataType.PositiefDecimaal; header = "Overige informatie"; break;
		            // Numbered 16 but placed by Volgorde 8.5 between SubIDs 8 and 9, where it
		            // opens its own header group.
		            case 16: omschrijving = "Investeringen fva"; dataType = SbrDataType.PositiefDecimaal; header = "Verloop financiële vaste tallano"; volgorde = 8.5; break;
		        }
		        break;
		    case 16:
		        switch (subID)
		        {
		            case 1: omschrijving = "Oorspronkelijk bedrag"; dataType = SbrDataType.Bedrag; break;
		            case 2: omschrijving = "Aflossing gedurende de periode"; dataType = SbrDataType.Bedrag; break;
		            case 3: omschrijving = "Afgewaardeerd bedrag en bedrag waarvan werd afgezien"; dataType = SbrDataType.Bedrag; break;
		            case 4: omschrijving = "Rentevoet"; dataType = SbrDataType.Percentage; break;
		        }
		        break;
		    case 17:
		        switch (subID)
		        {
		            // Single-line table; any other SubID under type 17 returns the defaults.
		            case 1: omschrijving = "Beschrijving van de relevante nevenfuncties"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 53:
		        switch (subID)
		        {
		            case 1: omschrijving = "Uitoefenprijzen behorende bij het aantal gedurende het boekjaar uitgeoefende verleende rechten"; dataType = SbrDataType.Bedrag; break;
		            case 2: omschrijving = "Aantal (certificaten van) aandelen gedurende het boekjaar uitgeoefende rechten om aandelen in het kapitaal van de vennootschap of dochtermaatschappij te nemen of te verkrijgen"; dataType = SbrDataType.Aantal; break;
		        }
		        break;
		    case 18:
		        // Set before the inner switch, so every line of type 18 links to total 6,
		        // including SubIDs the switch does not list, unless its case clears the link.
		        tellingSubIDs = new List<int> { 6 };
		        switch (subID)
		        {
		            case 1: omschrijving = "Periodiek betaalde beloning"; dataType = SbrDataType.Bedrag; break;
		            case 2: omschrijving = "Beloningen betaalbaar op termijn"; dataType = SbrDataType.Bedrag; break;
		            case 3: omschrijving = "Uitkeringen bij beëindiging van het dienstverband"; dataType = SbrDataType.Bedrag; break;
		            case 4: omschrijving = "Winstdelingen en bonusbetalingen"; dataType = SbrDataType.Bedrag; break;
		            // The only line of type 18 that carries IsTellingMin.
		            case 5: omschrijving = "Aanpassing van de bezoldiging"; dataType = SbrDataType.Bedrag; isTellingMin = true; break;
		            // The total clears the shared link so it does not point at itself. As a
		            // result, editing it never reaches SetTellingen in OnPropertyChanged.
		            case 6: omschrijving = "Totaal bezoldiging"; dataType = SbrDataType.Telling; tellingSubIDs = null; break;
		        }
		        break;
		    case 19:
		        switch (subID)
		        {
		            case 1: omschrijving = "Functie(s)"; isVerplicht = true; dataType = SbrDataType.KorteTekst; break;
		            case 2: omschrijving = "Aanvang functievervulling"; dataType = SbrDataType.Datum; isVerplicht = true; break;
		            case 3: omschrijving = "Einde functievervulling"; dataType = SbrDataType.Datum; break;
		            case 4: omschrijving = "Omvang van het dienstverband uitgedrukt als deeltijdfactor in FTE"; dataType = SbrDataType.PositiefDecimaal; break;
		            case 5: omschrijving = "Dienstbetrekking?"; dataType = SbrDataType.JaNee; break;
		            // Feeds only the overschrijding total 16 and carries IsTellingMin, whereas
		            // SubIDs 7 and 8 each feed three totals: 9, 11 and 16.
		            case 6: omschrijving = "Individueel toepasselijke bezoldigingsmaximum"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 16 }; isTellingMin = true; header = "Bezoldiging";  break;
		            case 7: omschrijving = "Beloning plus belastbare onkostenvergoedingen"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 9, 11, 16 };  break;
		            case 8: omschrijving = "Beloningen betaalbaar op termijn"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 9, 11, 16 }; break;
		            case 9: omschrijving = "Subtotaal bezoldiging inclusief onverschuldigde betalingen"; dataType = SbrDataType.Telling; break;
		            case 10: omschrijving = "Onverschuldigd betaald bedrag en nog niet terugontvangen bedrag"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 11 }; isTellingMin = true; break;
		            case 11: omschrijving = "Totaal bezoldiging"; dataType = SbrDataType.Telling; break;
		            case 12: omschrijving = "Reden waarom de overschrijding al dan niet is toegestaan"; dataType = SbrDataType.LangeTekst; break;
		            case 13: omschrijving = "Toelichting op de vordering wegens onverschuldigde betaling"; dataType = SbrDataType.LangeTekst; break;
		            case 14: omschrijving = "Foutenherstel in verantwoording WNT"; dataType = SbrDataType.JaNee; break;
		            case 15: omschrijving = "Toelichting op verschil en oorzaak foutenherstel"; dataType = SbrDataType.LangeTekst; break;
		            case 16:
		                // Volgorde 11.5 places this total right after total 11 and before SubID
		                // 12.
		                omschrijving = "Bedrag van de overschrijding"; dataType = SbrDataType.Telling; volgorde = 11.5; break;
		        }
		        break;
		    case 20:
		        switch (subID)
		        {
		            case 1: omschrijving = "Functie(s)"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Aanvang functievervulling in het kalenderjaar"; dataType = SbrDataType.Datum; break;
		            case 3: omschrijving = "Einde functievervulling in het kalenderjaar"; dataType = SbrDataType.Datum; break;
		            case 4: omschrijving = "Aantal maanden van functievervulling in het kalenderjaar"; dataType = SbrDataType.Aantal; break;
		            case 5: omschrijving = "Maximum uurtarief in het kalenderjaar"; dataType = SbrDataType.PositiefBedrag; break;
		            case 6: omschrijving = "Maxima op basis van de normbedragen per maand"; dataType = SbrDataType.PositiefBedrag; break;
		            // Volgorde 10.5 moves SubID 7 to sit between SubIDs 10 and 11. Ordered by
		            // Volgorde, type 20 runs 1, 18 (1.5), 2, 3, 4, 19 (4.5), 5, 6, 8, 9, 10, 7,
		            // 11, 12, 13, 20 (13.5), 14, 15, 16, 17.
		            case 7: omschrijving = "Individueel toepasselijke maximum gehele periode kalendermaand 1 t/m 12"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 20 }; header = "Bezoldiging"; isTellingMin = true; volgorde = 10.5; break;
		            case 8: omschrijving = "Werkelijk uurtarief lager dan het (gemiddeld) maximum uurtarief? (vervallen per 2023)"; dataType = SbrDataType.JaNee; verslagjaarVervallen = 2023; break;
		            case 9: omschrijving = "Uurtarief (vervallen per 2023)"; dataType = SbrDataType.PositiefBedrag; verslagjaarVervallen = 2023; break;
		            case 10: omschrijving = "Bezoldiging in de betreffende periode"; dataType = SbrDataType.PositiefBedrag; break;
		            // Feeds both totals of this type, 13 and 20.
		            case 11: omschrijving = "Totale bezoldiging gehele periode kalendermaand 1 t/m 12"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 13, 20 }; break;
		            case 12: omschrijving = "Onverschuldigd betaald bedrag en nog niet terugontvangen bedrag"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 13 }; isTellingMin = true; break;
		            case 13: omschrijving = "Totaal bezoldiging"; dataType = SbrDataType.Telling; break;
		            case 14: omschrijving = "Reden waarom de overschrijding al dan niet is toegestaan"; dataType = SbrDataType.LangeTekst; break;
		            case 15: omschrijving = "Toelichting op de vordering wegens onverschuldigde betaling"; dataType = SbrDataType.LangeTekst; break;
		            case 16: omschrijving = "Foutenherstel in verantwoording WNT"; dataType = SbrDataType.JaNee; break;
		            case 17: omschrijving = "Toelichting op verschil en oorzaak foutenherstel"; dataType = SbrDataType.LangeTekst; break;
		            case 18: omschrijving = "Kalenderjaar"; dataType = SbrDataType.Aantal; volgorde = 1.5; break;
		            case 19: omschrijving = "Omvang van het dienstverband in uren per kalenderjaar"; dataType = SbrDataType.Aantal; volgorde = 4.5; break;
		            case 20: omschrijving = "Bedrag van de overschrijding"; dataType = SbrDataType.Telling; volgorde = 13.5; break;
		        }
		        break;
		    case 21:
		        // Cases are written in display order rather than SubID order. By Volgorde the
		        // lines run 1, 2, 3, 4, 11 (5.5), 6, 5 (6.5), 12 (6.6), 7, 8, 9, 10.
		        switch (subID)
		        {
		            case 1: omschrijving = "Functie(s)"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Aanvang functievervulling"; dataType = SbrDataType.Datum; isVerplicht = true; break;
		            case 3: omschrijving = "Einde functievervulling"; dataType = SbrDataType.Datum; break;
		            case 4: omschrijving = "Individueel toepasselijke bezoldigingsmaximum"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 12 }; header = "Bezoldiging"; isTellingMin = true; break;
		            // Feeds both totals, 5 and 12, and is placed between SubIDs 4 and 6.
		            case 11: omschrijving = "Bezoldiging inclusief onverschuldigde betalingen"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 5, 12 }; volgorde = 5.5; break;
		            case 6: omschrijving = "Onverschuldigd betaald bedrag en nog niet terugontvangen bedrag"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 5 }; isTellingMin = true; break;
		            case 5: omschrijving = "Totaal bezoldiging"; dataType = SbrDataType.Telling; volgorde = 6.5; break;
		            case 12: omschrijving = "Bedrag van de overschrijding"; dataType = SbrDataType.Telling; volgorde = 6.6; break;
		            case 7: omschrijving = "Reden waarom de overschrijding al dan niet is toegestaan"; dataType = SbrDataType.LangeTekst; break;
		            case 8: omschrijving = "Toelichting op de vordering wegens onverschuldigde betaling"; dataType = SbrDataType.LangeTekst; break;
		            case 9: omschrijving = "Foutenherstel in verantwoording WNT"; dataType = SbrDataType.JaNee; break;
		            case 10: omschrijving = "Toelichting op verschil en oorzaak foutenherstel"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 22:
		        switch (subID)
		        {
		            case 1: omschrijving = "Functie(s)"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            // SubIDs 2 and 3 lapse in the same year; the other lines of type 22 carry no
		            // lapse year.
		            case 2: omschrijving = "Aanvang functievervulling (vervallen per 2021)"; dataType = SbrDataType.Datum; verslagjaarVervallen = 2021; break;
		            case 3: omschrijving = "Einde functievervulling (vervallen per 2021)"; dataType = SbrDataType.Datum; verslagjaarVervallen = 2021; break;
		            case 4: omschrijving = "Omvang van het dienstverband uitgedrukt als deeltijdfactor in FTE"; dataType = SbrDataType.PositiefDecimaal; break;
		            case 5: omschrijving = "Individueel toepasselijke bezoldigingsmaximum"; dataType = SbrDataType.PositiefBedrag; header = "Bezoldiging"; break;
		            // SubIDs 6 and 7 feed total 8; SubID 5 opens the header group but has no link.
		            case 6: omschrijving = "Beloning plus belastbare onkostenvergoedingen"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 8 }; break;
		            case 7: omschrijving = "Beloningen betaalbaar op termijn"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 8 }; break;
		            case 8: omschrijving = "Totaal bezoldiging"; dataType = SbrDataType.Telling; break;
		            case 9: omschrijving = "Reden waarom de overschrijding al dan niet is toegestaan"; dataType = SbrDataType.LangeTekst; break;
		            case 10: omschrijving = "Foutenherstel in verantwoording WNT"; dataType = SbrDataType.JaNee; break;
		            case 11: omschrijving = "Toelichting op verschil en oorzaak foutenherstel"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    // Type 23 has no required line and no TellingSubIDs. SubIDs 12, 7 and 13 are placed at
		    // 3.5, 5.5 and 6.5 among the integer positions.
		    case 23:
		        switch (subID)
		        {
		            case 1: omschrijving = "Functie(s)"; dataType = SbrDataType.KorteTekst; break;
		            case 2: omschrijving = "Omvang van het dienstverband uitgedrukt als deeltijdfactor in FTE"; dataType = SbrDataType.PositiefDecimaal; break;
		            case 3: omschrijving = "Jaar waarin het dienstverband is beëindigd"; dataType = SbrDataType.Aantal; break;
		            case 4: omschrijving = "Individueel toepasselijk maximum"; dataType = SbrDataType.PositiefBedrag; break;
		            case 5: omschrijving = "Totaal van uitkeringen wegens beëindiging"; dataType = SbrDataType.PositiefBedrag; break;
		            case 6: omschrijving = "Onverschuldigd betaald bedrag en nog niet terugontvangen bedrag"; dataType = SbrDataType.PositiefBedrag; break;
		            case 7: omschrijving = "In het boekjaar verrichte uitkeringen wegens beëindiging"; dataType = SbrDataType.PositiefBedrag; volgorde = 5.5; break;
		            case 8: omschrijving = "Reden waarom de overschrijding al dan niet is toegestaan"; dataType = SbrDataType.LangeTekst; break;
		            case 9: omschrijving = "Toelichting op de vordering wegens onverschuldigde betaling"; dataType = SbrDataType.LangeTekst; break;
		            case 10: omschrijving = "Foutenherstel in verantwoording WNT"; dataType = SbrDataType.JaNee; break;
		            case 11: omschrijving = "Toelichting op verschil en oorzaak foutenherstel"; dataType = SbrDataType.LangeTekst; break;
		            case 12: omschrijving = "Overeengekomen uitkeringen wegens beëindiging m.u.v. uitkeringen die voortvloeien uit een rechterlijke uitspraak"; dataType = SbrDataType.PositiefBedrag; volgorde = 3.5; break;
		            case 13: omschrijving = "Bedrag van de overschrijding"; dataType = SbrDataType.PositiefBedrag; volgorde = 6.5; break;
		        }
		        break;
		    case 25:
		        switch (subID)
		        {
		            case 1: omschrijving = "Leeftijd van commissaris"; dataType = SbrDataType.Aantal; break;
		            case 2: omschrijving = "Datum van eerste benoeming van commissaris"; dataType = SbrDataType.Datum; break;
		            case 3: omschrijving = "Begindatum van de lopende termijn waarvoor de commissaris is benoemd"; dataType = SbrDataType.Datum; break;
		            case 4: omschrijving = "Einddatum van de lopende termijn waarvoor de commissaris is benoemd"; dataType = SbrDataType.Datum; break;
		            // Keuzelijst line with three fixed choices; the line is not required.
		            case 5: omschrijving = "Geslacht van commissaris"; dataType = SbrDataType.Keuzelijst; keuzeItems = new List<string> { "Man", "Vrouw", "Onbekend" }; break;
		            case 6: omschrijving = "Beroep van commissaris"; dataType = SbrDataType.KorteTekst; break;
		            case 7: omschrijving = "Hoofdfunctie van commissaris"; dataType = SbrDataType.KorteTekst; break;
		            case 8: omschrijving = "Nationaliteit van commissaris"; dataType = SbrDataType.KorteTekst; break;
		            case 9: omschrijving = "Nevenfuncties van commissaris"; dataType = SbrDataType.KorteTekst; break;
		        }
		        break;
		    case 26:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke naam van de andere WNT-instelling waar topfunctionaris werkzaam is"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            // SubIDs 2 to 6 all lapse in the same year. SubIDs 7 and 8, at 1.5 and 1.6,
		            // are placed right after SubID 1.
		            case 2: omschrijving = "Onverschuldigd betaald bedrag en nog niet terugontvangen bedrag (vervallen per 2020)"; dataType = SbrDataType.PositiefBedrag; verslagjaarVervallen = 2020; break;
		            case 3: omschrijving = "Reden waarom de overschrijding al dan niet is toegestaan (vervallen per 2020)"; dataType = SbrDataType.LangeTekst; verslagjaarVervallen = 2020; break;
		            case 4: omschrijving = "Toelichting op de vordering wegens onverschuldigde betaling (vervallen per 2020)"; dataType = SbrDataType.LangeTekst; verslagjaarVervallen = 2020; break;
		            case 5: omschrijving = "Foutenherstel in verantwoording WNT (vervallen per 2020)"; dataType = SbrDataType.JaNee; verslagjaarVervallen = 2020; break;
		            case 6: omschrijving = "Toelichting op verschil en oorzaak foutenherstel (vervallen per 2020)"; dataType = SbrDataType.LangeTekst; verslagjaarVervallen = 2020; break;
		            case 7: omschrijving = "Aanvang dienstbetrekking"; dataType = SbrDataType.Datum; volgorde = 1.5; break;
		            case 8: omschrijving = "Totale bezoldiging per WNT-instelling, bedrag"; dataType = SbrDataType.PositiefBedrag; volgorde = 1.6; break;
		        }
		        break;
		    case 27:
		        switch (subID)
		        {
		            // Single-line table with one required KorteTekst.
		            case 1: omschrijving = "Functie(s)"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		        }
		        break;
		    case 60:
		        switch (subID)
		        {
		            // Types 60 and 61 share SubIDs 3 to 8 word for word but keep separate cases
		            // because SubIDs 1 and 2 differ. No line in type 60 is required.
		            case 1: omschrijving = "Gecumuleerde totale bezoldigingen bij alle WNT-instellingen gezamenlijk i.v.m. anticumulatie bepaling"; dataType = SbrDataType.PositiefBedrag; break;
		            case 2: omschrijving = "Algemeen bezoldigingsmaximum dan wel een voor één van de dienstbetrekkingen van toepassing zijnde hoger bezoldigingsmaximum"; dataType = SbrDataType.PositiefBedrag; break;
		            case 3: omschrijving = "Onverschuldigd betaald bedrag en nog niet terugontvangen bedrag"; dataType = SbrDataType.PositiefBedrag; break;
		            case 4: omschrijving = "Bedrag van de overschrijding"; dataType = SbrDataType.PositiefBedrag; break;
		            case 5: omschrijving = "Reden waarom de overschrijding al dan niet is toegestaan"; dataType = SbrDataType.LangeTekst; break;
		            case 6: omschrijving = "Toelichting op de vordering wegens onverschuldigde betaling"; dataType = SbrDataType.LangeTekst; break;
		            case 7: omschrijving = "Foutenherstel in verantwoording WNT"; dataType = SbrDataType.JaNee; break;
		            case 8: omschrijving = "Toelichting op verschil en oorzaak foutenherstel"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 61:
		        switch (subID)
		        {
		            case 1: omschrijving = "Functie(s)"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Alle andere WNT-instellingen waarbij de leidinggevende topfunctionaris eveneens in dienstbetrekking is als leidinggevende topfunctionaris"; dataType = SbrDataType.LangeTekst; break;
		            case 3: omschrijving = "Onverschuldigd betaald bedrag en nog niet terugontvangen bedrag"; dataType = SbrDataType.PositiefBedrag; break;
		            case 4: omschrijving = "Bedrag van de overschrijding"; dataType = SbrDataType.PositiefBedrag; break;
		            case 5: omschrijving = "Reden waarom de overschrijding al dan niet is toegestaan"; dataType = SbrDataType.LangeTekst; break;
		            case 6: omschrijving = "Toelichting op de vordering wegens onverschuldigde betaling"; dataType = SbrDataType.LangeTekst; break;
		            case 7: omschrijving = "Foutenherstel in verantwoording WNT"; dataType = SbrDataType.JaNee; break;
		            case 8: omschrijving = "Toelichting op verschil en oorzaak foutenherstel"; dataType = SbrDataType.LangeTekst; break;
		        }
		        break;
		    case 54:
		        // Most lines here set Volgorde. The resulting order is 13, 14, 15, 16, 8, 9, 10,
		        // 11, 12, 2, 1 (2.5), 7 (2.6), 3, 4, 5, 6, so SubID 2 comes before SubID 1.
		        switch (subID)
		        {
		            // The header = null and isTellingMin = false assignments in this table repeat
		            // the defaults set at the top of the method.
		            case 1: omschrijving = "Totaal bezoldiging"; dataType = SbrDataType.PositiefBedrag; header = null; isTellingMin = false; volgorde = 2.5; break;
		            case 2: omschrijving = "Onverschuldigd betaald bedrag en nog niet terugontvangen bedrag"; dataType = SbrDataType.PositiefBedrag; break;
		            case 3: omschrijving = "Reden waarom de overschrijding al dan niet is toegestaan"; dataType = SbrDataType.LangeTekst; break;
		            case 4: omschrijving = "Toelichting op de vordering wegens onverschuldigde betaling";  dataType = SbrDataType.LangeTekst; break;
		            case 5: omschrijving = "Foutenherstel in verantwoording WNT"; dataType = SbrDataType.JaNee; break;
		            case 6: omschrijving = "Toelichting op verschil en oorzaak foutenherstel"; dataType = SbrDataType.LangeTekst; break;
		            case 7: omschrijving = "Bedrag van de overschrijding"; dataType = SbrDataType.Telling; header = null; isTellingMin = false; volgorde = 2.6; break;
		            // SubIDs 8 to 11 each feed subtotal 12 and overschrijding total 7; among them
		            // only SubID 11 carries IsTellingMin.
		            case 8: omschrijving = "Bezoldiging voor de werkzaamheden als topfunctionaris"; dataType = SbrDataType.PositiefBedrag; header = "Bezoldiging"; tellingSubIDs = new List<int> { 7, 12 }; isTellingMin = false; volgorde = 1.7; break;
		            case 9: omschrijving = "Bezoldiging voor andere werkzaamheden dan die als topfunctionaris"; dataType = SbrDataType.PositiefBedrag; header = null; tellingSubIDs = new List<int> { 7, 12 }; isTellingMin = false; volgorde = 1.71; break;
		            case 10: omschrijving = "Bezoldiging voor de werkzaamheden bij gelieerde rechtspersonen"; dataType = SbrDataType.PositiefBedrag; header = null; tellingSubIDs = new List<int> { 7, 12 }; isTellingMin = false; volgorde = 1.72; break;
		            case 11: omschrijving = "Dubbeltellingen door doorbelastingen"; dataType = SbrDataType.PositiefBedrag; header = null; tellingSubIDs = new List<int> { 7, 12 }; isTellingMin = true; volgorde = 1.73; break;
		            case 12: omschrijving = "Subtotaal"; dataType = SbrDataType.Telling; header = null; isTellingMin = false; volgorde = 1.74; break;
		            case 13: omschrijving = "Naam WNT instelling m.b.t. de werkzaamheden als topfunctionaris"; dataType = SbrDataType.LangeTekst; header = null; tellingSubIDs = null; isTellingMin = false; volgorde = 1.5; break;
		            case 14: omschrijving = "Naam WNT instelling m.b.t. andere werkzaamheden dan die als topfunctionaris"; dataType = SbrDataType.LangeTekst; header = null; isTellingMin = false; volgorde = 1.51; break;
		            case 15: omschrijving = "Naam WNT instelling m.b.t. de werkzaamheden bij gelieerde rechtspersonen"; dataType = SbrDataType.LangeTekst; header = null; tellingSubIDs = null; isTellingMin = false; volgorde = 1.52; break;
		            // Feeds only total 7 and carries IsTellingMin.
		            case 16: omschrijving = "Het voor de WNT-instelling geldende bezoldigingsmaximum dan wel een voor de individuele topfunctionaris toegestane hogere bezoldiging"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 7 }; isTellingMin = true; volgorde = 1.6; break;
		        }
		        break;
		    case 28:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke naam van de kredietinstelling"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Liquide middelen, bedrag"; dataType = SbrDataType.PositiefBedrag; break;
		            case 3: omschrijving = "Liquide middelen aangehouden t.b.v. liquiditeitsbuffer?"; dataType = SbrDataType.JaNee; break;
		            case 4: omschrijving = "Toelichting op de balanspost liquide middelen"; dataType = SbrDataType.LangeTekst; isVerplicht = true; break;
		        }
		        break;
		    // Six types share one seven-line table; SubIDs 1, 4, 6 and 7 are required.
		    case 34:
		    case 35:
		    case 36:
		    case 37:
		    case 38:
		    case 39:
		        switch (subID)
		        {
		            case 1: omschrijving = "Registernummer"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Aanschafwaarde"; dataType = SbrDataType.Bedrag; break;
		            case 3: omschrijving = "Aanschafjaar"; dataType = SbrDataType.Aantal; break;
		            case 4: omschrijving = "Boekwaarde"; dataType = SbrDataType.Bedrag; isVerplicht = true; break;
		            case 5: omschrijving = "Afschrijvingsmethode"; dataType = SbrDataType.KorteTekst; break;
		            case 6: omschrijving = "WOZ-waarde"; dataType = SbrDataType.PositiefBedrag; isVerplicht = true; break;
		            case 7: omschrijving = "Datum vaststelling WOZ-waarde"; dataType = SbrDataType.Datum; isVerplicht = true; break;
		        }
		        break;
		    // Types 40 and 41 share this table. SubID 6 is placed at 1.1, directly after SubID 1.
		    case 40:
		    case 41:
		        switch (subID)
		        {
		            case 1: omschrijving = typeID == 38 ? "Identificatienummer registergoed" : "Identificatienummer onderwerp"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Vaste looptijd?"; dataType = SbrDataType.JaNee; break;
		            // A required Aantal line; the 999 convention in its description is only text
		            // and is not enforced in this class.
		            case 3: omschrijving = "Looptijd in maanden (999 indien onbekend)"; dataType = SbrDataType.Aantal; isVerplicht = true; break;
		            case 4: omschrijving = "Einddatum (leeg indien onbekend)"; dataType = SbrDataType.Datum; break;
		            case 5: omschrijving = typeID == 38 ? "Huursom per jaar" : "Jaarverplichting"; dataType = SbrDataType.PositiefBedrag; break;
		            case 6: omschrijving = "Naam van de maatschappij"; dataType = SbrDataType.KorteTekst; volgorde = 1.1; break;
		        }
		        break;
		    case 42:
		        // By Volgorde the lines run 1, 10 (1.9), 2, 3, 12 (3.1), 9 (3.2), 13 (3.3), 4, 7
		        // (4.1), 5, 6, 11 (6.1), 8.
		        switch (subID)
		        {
		            case 1: omschrijving = "Identificatienummer"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Naam tegenpartij"; dataType = SbrDataType.KorteTekst; break;
		            // A required PositiefBedrag line, so Numeriek must be filled.
		            case 3: omschrijving = "Boekwaarde"; dataType = SbrDataType.PositiefBedrag; isVerplicht = true; break;
		            case 4: omschrijving = "Aflossing, bedrag per jaar"; dataType = SbrDataType.PositiefBedrag; break;
		            case 5: omschrijving = "Rentepercentage"; dataType = SbrDataType.Percentage; break;
		            case 6: omschrijving = "Vaste looptijd?"; dataType = SbrDataType.JaNee; break;
		            case 7: omschrijving = "Rente op schuld?"; dataType = SbrDataType.JaNee; volgorde = 4.1; break;
		            case 8: omschrijving = "Zekerheid verschaft?"; dataType = SbrDataType.JaNee; break;
		            case 9: omschrijving = "Nominale kredietlimiet"; dataType = SbrDataType.PositiefBedrag; volgorde = 3.2; break;
		            case 10: omschrijving = "Indicatie familie, vrienden of anderen?"; dataType = SbrDataType.JaNee; volgorde = 1.9; break;
		            case 11: omschrijving = "Oorspronkelijke looptijd in maanden"; dataType = SbrDataType.Aantal; volgorde = 6.1; break;
		            case 12: omschrijving = "Hoofdsom"; dataType = SbrDataType.PositiefBedrag; volgorde = 3.1; break;
		            case 13: omschrijving = "Aanvullende kredietlimiet"; dataType = SbrDataType.PositiefBedrag; volgorde = 3.3; break;
		        }
		        break;
		    // Five types share one table. SubIDs 10, 9 and 7 are moved to 1.9, 3.1 and 5.1.
		    case 43:
		    case 44:
		    case 45:
		    case 46:
		    case 47:
		        switch (subID)
		        {
		            case 1: omschrijving = "Identificatienummer"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Naam tegenpartij"; dataType = SbrDataType.KorteTekst; break;
		            case 3: omschrijving = "Boekwaarde"; dataType = SbrDataType.PositiefBedrag; isVerplicht = true; break;
		            case 4: omschrijving = "Aflossing, bedrag per jaar"; dataType = SbrDataType.PositiefBedrag; break;
		            case 5: omschrijving = "Rentepercentage"; dataType = SbrDataType.Percentage; break;
		            case 6: omschrijving = "Vaste looptijd?"; dataType = SbrDataType.JaNee; break;
		            case 7: omschrijving = "Renteherzieningsdatum"; dataType = SbrDataType.Datum; volgorde = 5.1; break;
		            case 8: omschrijving = "Contractuele einddatum verplichtingen"; dataType = SbrDataType.Datum; break;
		            case 9: omschrijving = "Uitstaande kredietlimiet"; dataType = SbrDataType.PositiefBedrag; volgorde = 3.1; break;
		            case 10: omschrijving = "Indicatie familie, vrienden of anderen?"; dataType = SbrDataType.JaNee; volgorde = 1.9; break;
		        }
		        break;
		    // Four types share this table. SubIDs 1 to 5 match the table for 43 to 47, and SubIDs
		    // 6 to 8 differ.
		    case 48:
		    case 49:
		    case 50:
		    case 51:
		        switch (subID)
		        {
		            case 1: omschrijving = "Identificatienummer"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Naam tegenpartij"; dataType = SbrDataType.KorteTekst; break;
		            case 3: omschrijving = "Boekwaarde"; dataType = SbrDataType.PositiefBedrag; isVerplicht = true; break;
		            case 4: omschrijving = "Aflossing, bedrag per jaar"; dataType = SbrDataType.PositiefBedrag; break;
		            case 5: omschrijving = "Rentepercentage"; dataType = SbrDataType.Percentage; break;
		            case 6: omschrijving = "Indicatie achterstelling?"; dataType = SbrDataType.JaNee; break;
		            case 7: omschrijving = "Rente op vordering?"; dataType = SbrDataType.JaNee; volgorde = 4.1; break;
		            case 8: omschrijving = "Zekerheid verschaft?"; dataType = SbrDataType.JaNee; break;
		        }
		        break;
		    case 52:
		        // SubIDs 4, 5 and 6 feed total 7. SubID 3 is required and opens its own header
		        // group but is not linked to the total.
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke identificatie activiteit"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Omschrijving activiteit"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 3: omschrijving = "Omzet"; dataType = SbrDataType.PositiefBedrag; header = "Omzet activiteit"; isVerplicht = true; break;
		            case 4: omschrijving = "Inkoopkosten"; dataType = SbrDataType.PositiefBedrag; header = "Kostprijs activiteit"; tellingSubIDs = new List<int> { 7 }; break;
		            case 5: omschrijving = "Lonen, salarissen en sociale lasten"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 7 }; break;
		            case 6: omschrijving = "Overige bedrijfskosten"; dataType = SbrDataType.PositiefBedrag; tellingSubIDs = new List<int> { 7 }; break;
		            case 7: omschrijving = "Totaal kostprijs activiteit"; dataType = SbrDataType.Telling; break;
		        }
		        break;
		    case 57:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke naam van de op aandelen gebaseerde betaling"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Beschrijving van de op aandelen gebaseerde betaling"; dataType = SbrDataType.LangeTekst; isVerplicht = true; break;
		        }
		        break;
		    case 58:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke naam van het type aandeel"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Gewone winst per aandeel"; dataType = SbrDataType.Decimaal; isVerplicht = true; break;
		            case 3: omschrijving = "Verwaterde winst per aandeel"; dataType = SbrDataType.Decimaal; isVerplicht = true; break;
		        }
		        break;
		    case 59:
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke naam verleende rechten, nog niet uitgeoefend"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Aantal onderliggende aandelen van verleende en nog niet uitgeoefende rechten"; dataType = SbrDataType.Aantal; break;
		            case 3: omschrijving = "Nominale bedrag van de aandelen of certificaten ervan waarop de aan het einde van het boekjaar nog niet uitgeoefende verleende rechten aanspraak geven"; dataType = SbrDataType.PositiefBedrag; break;
		            case 4: omschrijving = "Nog niet uitgeoefende verleende rechten, aantal"; dataType = SbrDataType.Aantal; break;
		            case 5: omschrijving = "Uitoefenprijzen van de door de vennootschap in het boekjaar verleende rechten, bedrag"; dataType = SbrDataType.PositiefBedrag; break;
		            case 6: omschrijving = "Aantal aandelen behorende bij het aantal door de vennootschap in het boekjaar verleende rechten"; dataType = SbrDataType.Aantal; break;
		            case 7: omschrijving = "Uitoefenprijs van de rechten om (certificaten van) aandelen in het kapitaal van de vennootschap of dochtermaatschappij te nemen of te verkrijgen"; dataType = SbrDataType.PositiefDecimaal; break;
		            case 8: omschrijving = "Prijs van de onderliggende aandelen in het kapitaal van de vennootschap indien uitoefenprijs lager ligt dan de prijs van de (certificaten van) aandelen op het moment van toekenning van de rechten"; dataType = SbrDataType.PositiefDecimaal; break;
		            case 9: omschrijving = "Resterende looptijd (in jaren) van de nog niet uitgeoefende rechten om (certificaten van) aandelen in het kapitaal van de vennootschap of dochtermaatschappij te nemen of te verkrijgen"; dataType = SbrDataType.Aantal; break;
		        }
		        break;
		    case 62:
		        // Same shape as type 13: SubIDs 2 and 3 feed total 4 and SubID 3 carries
		        // IsTellingMin. Here the total line also carries IsTellingMin.
		        switch (subID)
		        {
		            case 1: omschrijving = "Unieke korte beschrijving van de privé opname/storting"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Privé opnamen"; tellingSubIDs = new List<int> { 4 }; dataType = SbrDataType.Bedrag; break;
		            case 3: omschrijving = "Privé stortingen"; dataType = SbrDataType.Bedrag; tellingSubIDs = new List<int> { 4 }; isTellingMin = true; break;
		            case 4: omschrijving = "Totaal privé opname/storting"; dataType = SbrDataType.Telling; isTellingMin = true; break;
		        }
		        break;
		    case 63:
		        switch (subID)
		        {
		            // Type 63 holds only a required name line and one amount line.
		            case 1: omschrijving = "Unieke korte beschrijving van de cijfermatige aansluiting"; dataType = SbrDataType.KorteTekst; isVerplicht = true; break;
		            case 2: omschrijving = "Factoren die de relatie tussen belastinglast of -bate en de winst beïnvloeden, bedrag"; dataType = SbrDataType.Bedrag; break;
		        }
		        break;
		}

		// KeuzeItems and TellingSubIDs go through ToList, so the returned holder gets its own list
		// instances; a null list stays null through the ?. operator.
		return new SbrSpecificatieRegelEigenschappen
		{
			Omschrijving = omschrijving,
			DataType = dataType,
			IsVerplicht = isVerplicht,
			KeuzeItems = keuzeItems?.ToList(),
			Header = header,
			TellingSubIDs = tellingSubIDs?.ToList(),
			IsTellingMin = isTellingMin,
			Volgorde = volgorde,
			VerslagjaarVervallen = verslagjaarVervallen
		};
	}

	/// <summary>
	/// Any non-empty message from ValidateProperty counts as an error, and null or empty counts as
	/// valid. The parent is then told that IsGeldig may have changed. Calling this without a parent
	/// dereferences null, which is why OnPropertyChanged returns early in that case.
	/// </summary>
	private void CheckError(string propertyName)
	{
		HasError = !string.IsNullOrEmpty(ValidateProperty(propertyName));
		SbrSpecificatie.RaisePropertyChanged("IsGeldig");
	}

	/// <summary>
	/// Returns the looked-up description, and falls back to the base text when the lookup gives a
	/// null or whitespace description, e.g. for an unlisted SubID. Reading Omschrijving runs the
	/// lookup, so the parent must be set.
	/// </summary>
	public override string ToString()
    {
        return Eigenschappen != null && !string.IsNullOrWhiteSpace(Omschrijving) ? Omschrijving : base.ToString();
    }

	/// <summary>
	/// Carries the validation attributes for Tekst, Datum and Numeriek, linked through the
	/// MetadataType attribute on the class. Its properties only name the targets and hold no data.
	/// </summary>
	public class Metadata
	{
		/// <summary>
		/// nameof keeps the condition's property name in step if IsTekstVerplicht is renamed. The
		/// value is required only while that property is true.
		/// </summary>
		[RequiredIf(nameof(IsTekstVerplicht), Comparison.IsEqualTo, true)]
		public string Tekst { get; set; }

		[RequiredIf(nameof(IsDatumVerplicht), Comparison.IsEqualTo, true)]
		public DateTime? Datum { get; set; }

		[RequiredIf(nameof(IsNumeriekVerplicht), Comparison.IsEqualTo, true)]
		public decimal? Numeriek { get; set; }
	}

	/// <summary>
	/// Reacts to this line's own edits before the public change event is raised. Without a parent
	/// it does nothing, so values assigned before SbrSpecificatie is set are neither validated nor
	/// totalled. Every other property name, JaNee included, falls through with no reaction.
	/// </summary>
	private void OnPropertyChanged(string propertyName)
	{
		if (SbrSpecificatie == null)
			return;

		switch (propertyName)
		{
		    case "Tekst":
		        // Only the text of the SubID 1 line is reported as a change of the parent's
		        // Omschrijving; edits to other text lines are not forwarded.
		        if (SubID == 1)
					SbrSpecificatie.RaisePropertyChanged("Omschrijving");
				CheckError(propertyName);
		        return;
		    case "Datum":
		    case "Numeriek":
		        // Validation runs first so that HasError is current when the next line decides
		        // whether to refresh the totals.
		        CheckError(propertyName);
		        // Totals are refreshed only for a valid value on a line that has links. An invalid
		        // entry leaves the totals as they were. Telling lines have no links in the table,
		        // so editing one never recomputes.
		        if (!HasError && TellingSubIDs != null)
					SbrSpecificatie.SetTellingen();
		        return;
		}
	}

	#region Entity Properties

	/// <summary>
	/// Every setter below follows the same order: store, react through OnPropertyChanged, then
	/// raise the public notification. Listeners therefore see HasError and refreshed totals already
	/// updated when they are told of the change.
	/// </summary>
	public int ID
	{
		get => _id;
		set
		{
			_id = value;
			OnPropertyChanged("ID");
			this.RaisePropertyChanged("ID");
		}
	}
	public int SpecificatieID
	{
		get => _specificatieId;
		set
		{
			_specificatieId = value;
			OnPropertyChanged("SpecificatieID");
			this.RaisePropertyChanged("SpecificatieID");
		}
	}
	/// <summary>
	/// Changing SubID after the lookup has run does not refresh the cached facts, so set it before
	/// reading any descriptive property.
	/// </summary>
	public int SubID
	{
		get => _subId;
		set
		{
			_subId = value;
			OnPropertyChanged("SubID");
			this.RaisePropertyChanged("SubID");
		}
	}
	public string Tekst
	{
		get => _tekst;
		set
		{
			_tekst = value;
			OnPropertyChanged("Tekst");
			this.RaisePropertyChanged("Tekst");
		}
	}
	public DateTime? Datum
	{
		get => _datum;
		set
		{
			_datum = value;
			OnPropertyChanged("Datum");
			this.RaisePropertyChanged("Datum");
		}
	}
	/// <summary>
	/// A valid change here on a linked line also triggers the parent's SetTellingen, before the
	/// notification below is raised.
	/// </summary>
	public decimal? Numeriek
	{
		get => _numeriek;
		set
		{
			_numeriek = value;
			OnPropertyChanged("Numeriek");
			this.RaisePropertyChanged("Numeriek");
		}
	}
	/// <summary>
	/// Not validated and never triggers totals, because OnPropertyChanged has no case for JaNee.
	/// </summary>
	public bool JaNee
	{
		get => _jaNee;
		set
		{
			_jaNee = value;
			OnPropertyChanged("JaNee");
			this.RaisePropertyChanged("JaNee");
		}
	}
	/// <summary>
	/// Assigning the parent does not reset the cached lookup or revalidate values already stored,
	/// because OnPropertyChanged has no case for this name.
	/// </summary>
	public virtual SbrSpecificatie SbrSpecificatie
	{
		get { return _sbrSpecificatie; }
		set
		{
			_sbrSpecificatie = value;
			OnPropertyChanged("SbrSpecificatie");
			this.RaisePropertyChanged("SbrSpecificatie");
		}
    }

    #endregion
}
}
