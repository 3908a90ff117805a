/*
 * Models one SBR specification record whose key fields and child rows pass their own property
 * names to the base's RaisePropertyChanged when set. Every type-dependent value (Type,
 * AantalSpecificatieRegels, Niveau, the ID arrays, Volgorde and the two required-date flags) comes
 * from the static GetEigenschappen switch keyed on TypeID. The instance reads that result through
 * the lazy Eigenschappen property and caches it on first use, so TypeID must be set before any
 * derived property is read. Omschrijving and IsGeldig combine those values with the child rows,
 * and SetTellingen recomputes each count row from the rows that reference it. Date requirements
 * reach validation through the nested Metadata class, whose RequiredIf attributes name the
 * IsStartdatumVerplicht and IsEinddatumVerplicht flags.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.DataAnnotations;

namespace BRANODEX.Domain
{
    /// <summary>
    /// The MetadataType attribute attaches the nested Metadata class. Its attributes then apply to
    /// the same-named Startdatum and Einddatum properties here.
    /// </summary>
    [DisplayName("SBR Specificatie")]
    [MetadataType(typeof(Metadata))]
    public class SbrSpecificatie : EntityBase, IEntity
    {        
        /// <summary>
        /// Each settable property below stores into its backing field and then passes its own name
        /// to RaisePropertyChanged. It does this on every assignment, with no check for an
        /// unchanged value.
        /// </summary>
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                RaisePropertyChanged("ID");
            }
        }

        public int RelatieID
        {
            get { return _relatieId; }
            set
            {
                _relatieId = value;
                RaisePropertyChanged("RelatieID");
            }
        }

        /// <summary>
        /// Nullable, unlike RelatieID, so a record can exist without a contact-person function.
        /// </summary>
        public int? ContactpersoonFunctieID
        {
            get { return _contactpersoonFunctieId; }
            set
            {
                _contactpersoonFunctieId = value;
                RaisePropertyChanged("ContactpersoonFunctieID");
            }
        }

        /// <summary>
        /// Setting TypeID does not clear the cached eigenschappen field. Type-derived properties
        /// that were read before a change keep returning the old type's values.
        /// </summary>
        public int TypeID
        {
            get { return _typeId; }
            set
            {
                _typeId = value;
                RaisePropertyChanged("TypeID");
            }
        }

        public int Volgnummer
        {
            get { return _volgnummer; }
            set
            {
                _volgnummer = value;
                RaisePropertyChanged("Volgnummer");
            }
        }

        /// <summary>
        /// Whether this must be filled is governed by IsStartdatumVerplicht through the RequiredIf
        /// rule in Metadata.
        /// </summary>
        public DateTime? Startdatum
        {
            get { return _startdatum; }
            set
            {
                _startdatum = value;
                RaisePropertyChanged("Startdatum");
            }
        }

        /// <summary>
        /// Required only when IsEinddatumVerplicht is true, and GetEigenschappen sets that for type
        /// 20 alone.
        /// </summary>
        public DateTime? Einddatum
        {
            get { return _einddatum; }
            set
            {
                _einddatum = value;
                RaisePropertyChanged("Einddatum");
            }
        }

        /// <summary>
        /// Klant and ContactpersoonFunctie are stored separately from RelatieID and
        /// ContactpersoonFunctieID. Assigning one of these objects does not update the matching ID,
        /// nor the other way round.
        /// </summary>
        public virtual Klant Klant
        {
            get { return _klant; }
            set
            {
                _klant = value;
                RaisePropertyChanged("Klant");
            }
        }

        public virtual ContactpersoonFunctie ContactpersoonFunctie
        {
            get { return _contactpersoonFunctie; }
            set
            {                
                _contactpersoonFunctie = value;
                RaisePropertyChanged("ContactpersoonFunctie");
            }
        }

        /// <summary>
        /// The constructor sets this to an empty collection. A null can still be assigned, and
        /// Omschrijving, IsGeldig and SetTellingen each treat null as having no rows.
        /// </summary>
        public virtual ObservableCollection<SbrSpecificatieRegel> SbrSpecificatieRegels
        {
            get { return _sbrSpecificatieRegels; }
            set
            {          
                _sbrSpecificatieRegels = value;      
                RaisePropertyChanged("SbrSpecificatieRegels");
            }
        }
        /// <summary>
        /// Fills the eigenschappen cache from the current TypeID on first read. Every type-derived
        /// property below goes through here. GetEigenschappen always returns an object, so once
        /// filled the cache is kept for the life of the instance and never refreshed.
        /// </summary>
        private SbrSpecificatieEigenschappen Eigenschappen
        {
            get
            {
                if (eigenschappen == null)
                {
                    eigenschappen = GetEigenschappen(TypeID);
                }
                return eigenschappen;
            }
        }
        private SbrSpecificatieEigenschappen eigenschappen;

        /// <summary>
        /// Null for a TypeID that no switch case covers, which makes ToString fall back to the base
        /// implementation.
        /// </summary>
        public string Type
        {
            get { return Eigenschappen.Type; }
        }

        /// <summary>
        /// Taken straight from the matching case, for example 13 for type 2. It is 0 when the
        /// TypeID is unknown.
        /// </summary>
        public int AantalSpecificatieRegels
        {
            get { return Eigenschappen.AantalSpecificatieRegels; }
        }

        /// <summary>
        /// None only for an unknown TypeID, because every case sets either Relatie or
        /// ContactpersoonFunctie.
        /// </summary>
        public SbrSpecificatieNiveau Niveau
        {
            get { return Eigenschappen.Niveau; }
        }
        
        /// <summary>
        /// Null for Relatie-level and unknown types. Every ContactpersoonFunctie-level case assigns
        /// its own array, such as { 3, 5 } or { 15 }.
        /// </summary>
        public int[] FunctieIDs
        {
            get { return Eigenschappen.FunctieIDs; }
        }

        /// <summary>
        /// { 1 } for Relatie-level and unknown types and null for ContactpersoonFunctie-level
        /// types. Omschrijving uses only the first entry.
        /// </summary>
        public int[] TypedMemberSubIDs
        {
            get { return Eigenschappen.TypedMemberSubIDs; }
        }

        /// <summary>
        /// Defaults to { 1, 2 }. Individual cases widen it to { 1, 2, 3 } or narrow it to { 3 }.
        /// </summary>
        public int[] RapportTypeIDs
        {
            get { return Eigenschappen.RapportTypeIDs; }
        }

        /// <summary>
        /// Defaults to { 2, 3, 4 }. Cases narrow it to { 3, 4 }, and type 62 widens it to { 1, 2,
        /// 3, 4 }.
        /// </summary>
        public int[] BedrijfsklasseIDs
        {
            get { return Eigenschappen.BedrijfsklasseIDs; }
        }

        /// <summary>
        /// The sort key is the TypeID itself unless the case overrides it, so type 31 with 7.1
        /// sorts between types 7 and 8. Types 25 and 59 both use 17.1, so Volgorde alone does not
        /// order those two.
        /// </summary>
        public double Volgorde
        {
            get { return Eigenschappen.Volgorde; }
        }

        /// <summary>
        /// No case in GetEigenschappen sets this flag, so it is false for every type. The
        /// Startdatum rule in Metadata, which compares it with true, is therefore not met for any
        /// type.
        /// </summary>
        public bool IsStartdatumVerplicht
        {
            get { return Eigenschappen.IsStartdatumVerplicht; }
        }

        /// <summary>
        /// True only for type 20.
        /// </summary>
        public bool IsEinddatumVerplicht
        {
            get { return Eigenschappen.IsEinddatumVerplicht; }
        }

        /// <summary>
        /// Starts from Type and replaces it with the Tekst of the child row whose SubID equals the
        /// first TypedMemberSubIDs entry, but only when that text is not blank. For example, a
        /// Relatie-level type has { 1 }, so a row with SubID 1 and Tekst "X" makes the description
        /// "X". ContactpersoonFunctie-level types have null TypedMemberSubIDs and always show Type.
        /// </summary>
        public string Omschrijving
        {
            get
            {
                // string.Format turns a null Type, as for an unknown TypeID, into an empty string
                // rather than null.
                string omschrijving = string.Format("{0}", Type);
                
                if (SbrSpecificatieRegels == null || TypedMemberSubIDs == null)
                {
                    return omschrijving;
                }
                // FirstOrDefault on the int array yields 0 for an empty array, and converting it
                // to int? always gives a value. An empty array therefore searches for SubID 0.
                int? typedMemberSubID = TypedMemberSubIDs.FirstOrDefault();
                if (!typedMemberSubID.HasValue)
                {
                    return omschrijving;
                }
                // If several rows share that SubID, the first in collection order supplies the
                // text.
                SbrSpecificatieRegel sbrRegel = SbrSpecificatieRegels.FirstOrDefault(s => s.SubID == typedMemberSubID.GetValueOrDefault());
                if (sbrRegel == null || string.IsNullOrWhiteSpace(sbrRegel.Tekst))
                {
                    return omschrijving;
                }
                return sbrRegel.Tekst;
            }
        }

        /// <summary>
        /// Fails first on the base IsValid check, then on any child row reporting HasError. A null
        /// row collection counts as valid once IsValid passes.
        /// </summary>
        public bool IsGeldig
        {
            get 
            {
                if (!IsValid)
                {
                    return false;
                }
                if (SbrSpecificatieRegels == null)
                {
                    return true;
                }
                return !SbrSpecificatieRegels.Any(s => s.HasError);
            }
        }

        public SbrSpecificatieStatus Status
        {
            get { return status; }
            set
            {
                status = value;
                RaisePropertyChanged("Status");
            }
        }
        private SbrSpecificatieStatus status;

        public int VolgnummerVirtual
        {
            get { return volgnummerVirtual; }
            set
            {
                volgnummerVirtual = value;
                RaisePropertyChanged("VolgnummerVirtual");
            }
        }
        private int volgnummerVirtual;

        /// <summary>
        /// Recomputes each row of DataType Telling as the signed total of the rows that list its
        /// SubID in TellingSubIDs. Rows are handled in collection order. When a count row itself
        /// feeds another count, a count processed later sees the updated value and one processed
        /// earlier sees the old one.
        /// </summary>
        public void SetTellingen()
        {
            if (SbrSpecificatieRegels == null)
            {
                return;
            }
            if (!SbrSpecificatieRegels.Any(s => s.DataType == SbrSpecificatieRegel.SbrDataType.Telling))
            {
                return;
            }
            foreach (SbrSpecificatieRegel tellingSbrSpecificatieRegel in SbrSpecificatieRegels.Where(s => s.DataType == SbrSpecificatieRegel.SbrDataType.Telling))
            {
                // Numeriek is overwritten even with null, so a count whose contributing rows have
                // no values is cleared rather than kept.
                tellingSbrSpecificatieRegel.Numeriek = GetTotaalTelling(tellingSbrSpecificatieRegel.SubID);
            }
        }

        /// <summary>
        /// Sums Numeriek over every row whose TellingSubIDs include tellingSubID, subtracting rows
        /// marked IsTellingMin and skipping rows without a value. For example, rows of 100 and 30,
        /// with the 30 marked IsTellingMin, give 70. The result is null when no row lists the SubID
        /// or none of those rows has a value. This keeps "nothing to count" apart from a real total
        /// of 0.
        /// </summary>
        private decimal? GetTotaalTelling(int tellingSubID)
        {
            // Rows with null TellingSubIDs are left out. A row can list several SubIDs and so
            // contribute to several totals.
            List<SbrSpecificatieRegel> telbareRegels = SbrSpecificatieRegels.Where(s => s.TellingSubIDs != null && s.TellingSubIDs.Contains(tellingSubID)).ToList();
            if (telbareRegels == null || telbareRegels.Count == 0)
            {
                return null;
            }

            // The total stays null until a row with a value is found, which is what makes an
            // all-empty count return null instead of 0.
            decimal? totaalTelling = null;

            foreach (SbrSpecificatieRegel telbareRegel in telbareRegels)
            {
                decimal? bedrag = telbareRegel.Numeriek;
                if (bedrag.HasValue)
                {
                    // Turns the null start into 0 on the first valued row. On later rows it leaves
                    // the running total unchanged, so each amount is added to or subtracted from
                    // the sum so far.
                    totaalTelling = totaalTelling.GetValueOrDefault();

                    if (telbareRegel.IsTellingMin)
                    {
                        totaalTelling = totaalTelling - bedrag;
                    }
                    else
                    {
                        // Decimal addition and subtraction throw OverflowException if the total
                        // leaves decimal's range.
                        totaalTelling = totaalTelling + bedrag;
                    }
                }
            }
            return totaalTelling;
        }

        /// <summary>
        /// Maps a TypeID to a new SbrSpecificatieEigenschappen built from defaults that each case
        /// partly overrides. An unknown ID keeps every default: null Type, 0 rows, Niveau None,
        /// Volgorde equal to the ID and the default arrays. Each call allocates fresh arrays, so
        /// changing a returned array does not affect any other record.
        /// </summary>
        public static SbrSpecificatieEigenschappen GetEigenschappen(int typeID)
        {
            string type = null;
            int aantalSpecificatieRegels = 0;
            SbrSpecificatieNiveau niveau = SbrSpecificatieNiveau.None;
            int[] functieIDs = null;
            int[] typedMemberSubIDs = new int[] { 1 };
            int[] rapportTypeIDs = new int[] { 1, 2 };
            int[] bedrijfsklasseIDs = new int[] { 2, 3, 4 };
            // Starting from the TypeID means cases that leave Volgorde alone sort by ID. Cases
            // such as 31 (7.1) or 53 (17.2) slot in after a lower ID instead.
            double volgorde = typeID;
            bool isStartdatumVerplicht = false;
            bool isEinddatumVerplicht = false;
            
            // Cases are listed roughly in Volgorde order, not by ID. A switch matches by value, so
            // the listing order has no effect on the result.
            switch (typeID)
            {
                case 1:
                    type = "Beëindiging van bedrijfsactiviteiten";
                    aantalSpecificatieRegels = 4; 
                    niveau = SbrSpecificatieNiveau.Relatie; 
                    rapportTypeIDs = new int[] { 1, 2, 3 };
                    break;
                case 2:
                    type = "Fusies en overnames";
                    aantalSpecificatieRegels = 13; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 1, 2, 3 };
                    break;
                case 3:
                    type = "Transacties met verbonden partijen";
                    aantalSpecificatieRegels = 4; 
                    niveau = SbrSpecificatieNiveau.Relatie; 
                    break;
                case 4:
                    type = "Foutherstel";
                    aantalSpecificatieRegels = 3; 
                    niveau = SbrSpecificatieNiveau.Relatie; 
                    rapportTypeIDs = new int[] { 1, 2, 3 };
                    break;
                case 5:
                    type = "Schattingswijzigingen";
                    aantalSpecificatieRegels = 6; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 1, 2, 3 };
                    break;
                case 6:
                    type = "Stelselwijzigingen";
                    aantalSpecificatieRegels = 6; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 1, 2, 3 };
                    break;
                case 7:
                    type = "Financiële instrumenten, grondslag en beschrijvingen";
                    aantalSpecificatieRegels = 9; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 1, 2, 3 };
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    break;
                case 8:
                    type = "Financiële instrumenten, afgeleide instrumenten";
                    aantalSpecificatieRegels = 5; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    break;
                case 31:
                    type = "Financiële instrumenten, blootstelling aan risico's";
                    aantalSpecificatieRegels = 4; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    volgorde = 7.1;
                    break;
                case 32:
                    type = "Financiële instrumenten, hedge accounting";
                    aantalSpecificatieRegels = 4; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    volgorde = 7.2;
                    break;
                case 29:
                    type = "Financiële instrumenten, gewaardeerd tegen reële waarde";
                    aantalSpecificatieRegels = 5; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    volgorde = 8.1;
                    break;
                case 30:
                    type = "Financiële instrumenten, gewaardeerd tegen hogere waarde dan reële waarde";
                    aantalSpecificatieRegels = 3; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    volgorde = 8.2;
                    break;
                case 55:
                    type = "Financiële instrumenten, uitgegeven";                    
                    aantalSpecificatieRegels = 7; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    volgorde = 8.3;
                    break;
                case 56:
                    type = "Financiële instrumenten, gehouden";                    
                    aantalSpecificatieRegels = 7; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    volgorde = 8.4;
                    break;
                case 9:
                    type = "Bijzondere posten";                    
                    aantalSpecificatieRegels = 3; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 1, 2, 3 };
                    break;
                case 10:
                    type = "Concessies";                    
                    aantalSpecificatieRegels = 2; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 1, 2, 3 };
                    break;
                case 11:
                    type = "Gebeurtenissen na balansdatum";                    
                    aantalSpecificatieRegels = 3; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 1, 2, 3 };
                    break;
                case 12:
                    type = "Individueel immaterieel vast actief van groot belang voor de rechtspersoon";                    
                    aantalSpecificatieRegels = 3; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    break;
                case 33:
                    type = "Bijzonder waardeverminderingsverlies van individueel actief welke van materieel belang is";                    
                    aantalSpecificatieRegels = 4; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 1, 2, 3 };
                    // This assigns the same values as the default, so type 33 ends up with { 2, 3,
                    // 4 } either way.
                    bedrijfsklasseIDs = new int[] { 2, 3, 4 };
                    volgorde = 12.1;
                    break;
                case 24:
                    type = "Bijzonder waardeverminderingsverlies van kasstroomgenererende eenheid welke van materieel belang is";                    
                    aantalSpecificatieRegels = 8; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    volgorde = 12.2;
                    break;
                case 13:
                    type = "Onderhanden projecten";                    
                    aantalSpecificatieRegels = 4; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 1, 2, 3 };
                    break;
                case 14:
                    type = "Leningen niet door het WSW geborgd of gevrijwaard";                    
                    aantalSpecificatieRegels = 18; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    break;
                case 15:
                    type = "Gesegmenteerde informatie";
                    aantalSpecificatieRegels = 16; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    break;
                case 16:
                    type = "Leningen, garanties en voorschotten aan bestuurders en commissarissen";
                    aantalSpecificatieRegels = 4; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 3, 5 };
                    break;
                case 17:
                    type = "Nevenfuncties van bestuurders en commissarissen";
                    aantalSpecificatieRegels = 1; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 3, 5 };
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    break;
                case 53:
                    type = "Nog niet uitgeoefende verleende rechten aan bestuurders en commissarissen";
                    aantalSpecificatieRegels = 2; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 3, 5 };
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    volgorde = 17.2;
                    break;
                case 18:
                    type = "Bezoldiging van bestuurders of commissarissen";                    
                    aantalSpecificatieRegels = 6; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 3, 5 };
                    break;
                case 19:
                    type = "Bezoldiging van leidinggevende topfunctionarissen MET dienstbetrekking en ZONDER dienstbetrekking vanaf de 13e maand";                    
                    aantalSpecificatieRegels = 16; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 15 };
                    bedrijfsklasseIDs = new int[] { 2, 3, 4 };
                    break;
                case 20:
                    type = "Bezoldiging van leidinggevende topfunctionarissen ZONDER dienstbetrekking in periode tot en met de 12e maand";                    
                    aantalSpecificatieRegels = 20; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 15 };
                    bedrijfsklasseIDs = new int[] { 2, 3, 4 };
                    // The only case that makes Einddatum required.
                    isEinddatumVerplicht = true;
                    break;
                case 21:
                    type = "Bezoldiging van toezichthoudende topfunctionarissen";
                    aantalSpecificatieRegels = 12; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 15 };
                    bedrijfsklasseIDs = new int[] { 2, 3, 4 };
                    break;
                case 22:
                    type = "Bezoldiging van niet-topfunctionarissen";
                    aantalSpecificatieRegels = 11; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 16 };
                    bedrijfsklasseIDs = new int[] { 2, 3, 4 };
                    break;
                case 23:
                    type = "Uitgaven aan topfunctionarissen inzake uitkeringen na ontslag";
                    aantalSpecificatieRegels = 13; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 15 };
                    bedrijfsklasseIDs = new int[] { 2, 3, 4 };
                    break;
                case 25:
                    type = "Nadere gegevens commissarissen";
                    aantalSpecificatieRegels = 9; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    // The only case limited to function ID 3 alone. The other director cases allow
                    // { 3, 5 }.
                    functieIDs = new int[] { 3 };
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    volgorde = 17.1;
                    break;
                case 26:
                    type = "Bezoldiging van niet toezichthoudende topfunctionarissen die reeds dienstbetrekking hebben bij andere WNT-instelling";
                    aantalSpecificatieRegels = 8; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 15 };
                    bedrijfsklasseIDs = new int[] { 2, 3, 4 };
                    volgorde = 20.1;
                    break;
                case 54:
                    type = "Bezoldiging van topfunctionaris en degenen die nog 4 jaar als topfunctionaris wordt aangemerkt met een totale bezoldiging van MEER DAN € 2.100";
                    aantalSpecificatieRegels = 16; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 15 };
                    bedrijfsklasseIDs = new int[] { 2, 3, 4 };
                    volgorde = 20.2;
                    break;
                case 27:
                    type = "Bezoldiging van topfunctionarissen en degenen die nog 4 jaar zo worden aangemerkt met een bezoldiging van € 2.100 OF MINDER";
                    aantalSpecificatieRegels = 1; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 15 };
                    bedrijfsklasseIDs = new int[] { 2, 3, 4 };
                    volgorde = 20.3;
                    break;
                case 60:
                    type = "Bezoldiging van topfunctionarissen met een totale bezoldiging van MEER DAN € 2.100 waarop de anticumulatie bepaling van toepassing is - Gecumuleerd";
                    aantalSpecificatieRegels = 8; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 15 };
                    bedrijfsklasseIDs = new int[] { 2, 3, 4 };
                    volgorde = 20.4;
                    break;
                case 61:
                    type = "Bezoldiging van topfunctionarissen met een totale bezoldiging van € 2.100 OF MINDER waarop de anticumulatiebepaling van toepassing is";
                    aantalSpecificatieRegels = 8; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 15 };
                    bedrijfsklasseIDs = new int[] { 2, 3, 4 };
                    volgorde = 20.5;
                    break;
                case 28:
                    type = "Liquide middelen per kredietinstelling";
                    aantalSpecificatieRegels = 3; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    break;
                // From type 34 through 52, every case restricts RapportTypeIDs to { 3 } and keeps
                // the default BedrijfsklasseIDs.
                case 34:
                    type = "Bancair uitgebreid - Bedrijfsgebouwen (eventueel incl. terrein) - Materiële vaste tallano";
                    aantalSpecificatieRegels = 7;
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 35:
                    type = "Bancair uitgebreid - Terreinen - Materiële vaste tallano";
                    aantalSpecificatieRegels = 5; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 36:
                    type = "Bancair uitgebreid - Schepen - Materiële vaste tallano";
                    aantalSpecificatieRegels = 5; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 37:
                    type = "Bancair uitgebreid - Vliegtuigen - Materiële vaste tallano";
                    aantalSpecificatieRegels = 5; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 38:
                    type = "Bancair uitgebreid - Bedrijfsgebouwen (eventueel incl. terrein) - Vastgoedbeleggingen";
                    aantalSpecificatieRegels = 7;
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    volgorde = 34.1;
                    break;
                case 39:
                    type = "Bancair uitgebreid - Terreinen - Vastgoedbeleggingen";
                    aantalSpecificatieRegels = 7;
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    volgorde = 35.1;
                    break;
                case 40:
                    type = "Bancair uitgebreid - Huur- en pachtcontracten";
                    aantalSpecificatieRegels = 5; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 41:
                    type = "Bancair uitgebreid - Operationele leasecontracten (oorspronkelijk > € 50.000 )";
                    aantalSpecificatieRegels = 6; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 42:
                    type = "Bancair uitgebreid - Achtergestelde schulden (lang- en kortlopend)";
                    aantalSpecificatieRegels = 13; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 43:
                    type = "Bancair uitgebreid - Schulden aan groepsmaatschappijen (lang- en kortlopend)";
                    aantalSpecificatieRegels = 9; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 44:
                    type = "Bancair uitgebreid - Schulden aan participanten en op maatschappijen waarin wordt deelgenomen (lang- en kortlopend)";
                    aantalSpecificatieRegels = 9;
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 45:
                    type = "Bancair uitgebreid - Schulden aan overige verbonden maatschappijen (lang- en kortlopend)";
                    aantalSpecificatieRegels = 9;
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 46:
                    type = "Bancair uitgebreid - Schulden aan kredietinstellingen (lang- en kortlopend)";
                    aantalSpecificatieRegels = 9; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 47:
                    type = "Bancair uitgebreid - Overige schulden (lang- en kortlopend)";
                    aantalSpecificatieRegels = 10; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 48:
                    type = "Bancair uitgebreid - Vorderingen op groepsmaatschappijen (lang- en kortlopend)";
                    aantalSpecificatieRegels = 8; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 49:
                    type = "Bancair uitgebreid - Vorderingen op participanten en op maatschappijen waarin wordt deelgenomen (lang- en kortlopend)";
                    aantalSpecificatieRegels = 8; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 50:
                    type = "Bancair uitgebreid - Vorderingen op overige verbonden maatschappijen (lang- en kortlopend)";
                    aantalSpecificatieRegels = 8; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 51:
                    type = "Bancair uitgebreid - Overige vorderingen (lang- en kortlopend)";
                    aantalSpecificatieRegels = 8; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 52:
                    type = "Bancair uitgebreid - Activiteiten naar omzet/kostpijs";
                    aantalSpecificatieRegels = 6; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    rapportTypeIDs = new int[] { 3 };
                    break;
                case 57:
                    type = "Op aandelen gebaseerde betalingen";
                    aantalSpecificatieRegels = 2;
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    volgorde = 28.1;
                    break;
                case 58:
                    type = "Winst per type aandeel";
                    aantalSpecificatieRegels = 3; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    volgorde = 28.2;
                    break;
                case 59:
                    type = "Nog niet uitgeoefende verleende rechten";
                    aantalSpecificatieRegels = 9; 
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    // Shares Volgorde 17.1 with type 25.
                    volgorde = 17.1;
                    break;
                case 62:
                    type = "Privé opnamen en stortingen natuurlijke personen";
                    aantalSpecificatieRegels = 4; 
                    niveau = SbrSpecificatieNiveau.ContactpersoonFunctie;
                    functieIDs = new int[] { 8 };
                    // The only case whose BedrijfsklasseIDs include 1. It is also the only
                    // ContactpersoonFunctie-level type limited to RapportTypeIDs { 3 }.
                    bedrijfsklasseIDs = new int[] { 1, 2, 3, 4 };
                    rapportTypeIDs = new int[] { 3 };
                    volgorde = 15.9;
                    break;
                case 63:
                    type = "Belastingen cijfermatige aansluiting";
                    aantalSpecificatieRegels = 2;
                    niveau = SbrSpecificatieNiveau.Relatie;
                    bedrijfsklasseIDs = new int[] { 3, 4 };
                    volgorde = 8.9;
                    break;
            }

            // ContactpersoonFunctie-level types lose the { 1 } default here, after the switch, so
            // Omschrijving shows only Type for them.
            if (niveau == SbrSpecificatieNiveau.ContactpersoonFunctie)
            {
                typedMemberSubIDs = null;
            }

            return new SbrSpecificatieEigenschappen
            {
                Type = type, 
                AantalSpecificatieRegels = aantalSpecificatieRegels, 
                Niveau = niveau, 
                FunctieIDs = functieIDs, 
                TypedMemberSubIDs = typedMemberSubIDs,
                RapportTypeIDs = rapportTypeIDs,
                BedrijfsklasseIDs = bedrijfsklasseIDs,
                Volgorde = volgorde,
                IsStartdatumVerplicht = isStartdatumVerplicht,
                IsEinddatumVerplicht = isEinddatumVerplicht
            };
        }
        
        /// <summary>
        /// Unknown types have a null Type and fall back to the base ToString.
        /// </summary>
        public override string ToString()
        {
            if (!string.IsNullOrWhiteSpace(Type))
            {
                return Type;
            }
            return base.ToString();
        }

        /// <summary>
        /// Starting with an empty collection lets rows be added without a null check. SetTellingen
        /// returns early until a Telling row exists.
        /// </summary>
        public SbrSpecificatie()
        {
            SbrSpecificatieRegels = new ObservableCollection<SbrSpecificatieRegel>();
        }

        #region Eigenschappen
        private int _id;
        private int _relatieId;
        private int? _contactpersoonFunctieId;
        private int _typeId;
        private int _volgnummer;
        private DateTime? _startdatum;
        private DateTime? _einddatum;
        private Klant _klant;
        private ContactpersoonFunctie _contactpersoonFunctie;
        private ObservableCollection<SbrSpecificatieRegel> _sbrSpecificatieRegels;
        #endregion Eigenschappen

        /// <summary>
        /// Carries attributes for the MetadataType link. Its property names must match Startdatum
        /// and Einddatum, and the RequiredIf strings must match the flag property names, because
        /// they are passed by name.
        /// </summary>
        public class Metadata
        {
            [RequiredIf("IsStartdatumVerplicht", Comparison.IsEqualTo, true)]
            public DateTime? Startdatum { get; set; }

            [RequiredIf("IsEinddatumVerplicht", Comparison.IsEqualTo, true)]
            public DateTime? Einddatum { get; set; }
        }

        #region static
        /// <summary>
        /// The union of every FunctieIDs array that GetEigenschappen assigns: { 3, 5 }, { 3 }, { 15
        /// }, { 16 } and { 8 }. Keep it in step when a case gains a new function ID.
        /// </summary>
        public static int[] FunctieIdsMetSbrSpecificaties = new int[] { 3, 5, 15, 16, 8};
        #endregion static

        /// <summary>
        /// Holds one type's values as built by GetEigenschappen. FunctieIDs and TypedMemberSubIDs
        /// may be null depending on Niveau.
        /// </summary>
        public class SbrSpecificatieEigenschappen
        {
            public string Type { get; set; }

            public int AantalSpecificatieRegels { get; set; }

            public SbrSpecificatieNiveau Niveau { get; set; }

            public int[] FunctieIDs { get; set; }

            public int[] TypedMemberSubIDs { get; set; }

            public int[] RapportTypeIDs { get; set; }

            public int[] BedrijfsklasseIDs { get; set; }

            /// <summary>
            /// A double, which lets fractional keys such as 7.1 sit between whole-number IDs.
            /// </summary>
            public double Volgorde { get; set; }

            public bool IsStartdatumVerplicht { get; set; }

            public bool IsEinddatumVerplicht { get; set; }
        }
    }
}
