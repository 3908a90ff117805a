using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Linq;

namespace BRANODEX.Domain
{
    [DisplayName("BRANODEX-Report specificatie")]
    [MetadataType(typeof(Metadata))]
    public class PmReportSpecificatie : EntityBase, IEntity
    {
        #region Variables

        public const int MaxTekstvakLength = 2400;
        private string omschrijving;
        private List<PmReportSpecificatie> pmReportSpecificaties;
        private PmReportSpecificatieEigenschappen eigenschappen;

        #endregion

        #region EIGENSCHAPPEN

        private class PmReportSpecificatieEigenschappen
        {
            public string Omschrijving { get; set; }

            public bool HasTitel { get; set; }
            public bool HasAfschrijvingspercentage { get; set; }
            public bool HasVerzekerdeWaarde { get; set; }
            public bool HasGrondslag { get; set; }
            public bool IsKeuzeGrondslag { get; set; }
            public Tuple<short?, short?> Parent;				//for jaarrekeningposten in de boomstructuur, parent naar de parent die gebruikt wordt
            public Tuple<short?, short?> Parent2;				//for jaarrekeningposten in de boomstructuur, parent naar de parent die gestandaard is
            public int[] RapportTypeIDs { get; set; }			//de rapporttypes waarvoor het onderdeel gebruikt kan worden
            public int[] BedrijfsklasseIDs { get; set; }		//de bedrijfsklassen waarvoor hij opgegeven moet worden
            public int[] BedrijfstypeIDs { get; set; }			//de bedrijfstypes waarvoor hij opgegeven moet worden
            public string ExtraInformatie { get; set; }			//info over onderdeel
            public bool IsGrondslagAvailableInPmReport { get; set; }
            public bool IsToelichtingAvailableInPmReport { get; set; }
            public List<string> Subcodes { get; set; }							//Subcodes in de grootboekrekening: eventuele standaarden
            public bool IsNotOmschrijvingFromSubcodes { get; set; }				//omschrijving niet overnemen van de grootboekrekeningen
        }

        private static PmReportSpecificatieEigenschappen GetEigenschappen(int tenBehoeveVanID, int subID)
        {
            string omschrijving = null;
            bool hasTitel = false;
            bool hasAfschrijvingspercentage = false;
            bool hasVerzekerdeWaarde = false;
            bool hasGrondslag = false;
            bool isKeuzeGrondslag = false;
            bool hasTekstvakJaarrekening = true;
            bool hasTekstvakPublicatiestukken = false;
            bool hasTekstvakBanken = false;
            int[] bedrijfsklasseIDs = { 1, 2, 3, 4 };
            bool hasBedrijfstypesAlgemeen = true;
            bool hasBedrijfstypeWonen = true;
            string extraInformatie = null;
            bool isGrondslagAvailableInPmReport = true;
            bool isToelichtingAvailableInPmReport = true;
            Tuple<short?, short?> parent = new Tuple<short?, short?>(null, null);
            Tuple<short?, short?> parent2 = new Tuple<short?, short?>(null, null);
            List<string> subC = new List<string>();
            bool isNotOmschrijvingFromSubcodes = false;

            switch (tenBehoeveVanID)
            {
                case 4:
                    hasAfschrijvingspercentage = true;
                    hasGrondslag = true;

                    if (subID >= 6)
                    {
                        isGrondslagAvailableInPmReport = false;
                        isToelichtingAvailableInPmReport = false;
                    }

                    switch (subID)
                    {
                        case 1:
                            omschrijving = "Goodwill";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 2:
                            omschrijving = "Kosten van ontwikkeling";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 3:
                            omschrijving = "Concessies, vergunningen en intellectuele eigendom";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 4:
                            omschrijving = "Vooruitbetalingen op immateriële vaste tallano";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 5:
                            omschrijving = "Kosten van oprichting";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 6:
                            omschrijving = "Bouwclaims";
                            subC = new List<string>() { "20060" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 7:
                            omschrijving = "Overige immateriële vaste tallano";
                            subC = new List<string>() { "20090" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                    }
                    break;
                case 5:
                    hasAfschrijvingspercentage = true;
                    hasVerzekerdeWaarde = true;
                    hasGrondslag = true;

                    if (subID >= 7)
                    {
                        isGrondslagAvailableInPmReport = false;
                        isToelichtingAvailableInPmReport = false;
                    }

                    switch (subID)
                    {
                        case 1:
                            omschrijving = "Inventaris";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 2:
                            omschrijving = "Transportmiddelen";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 3:
                            omschrijving = "Bedrijfsgebouwen en terreinen";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 4:
                            omschrijving = "Machines en installaties";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 5:
                            omschrijving = "Niet bedrijfsgebonden tallano";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 6:
                            omschrijving = "Vastgoedbeleggingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 7:
                            omschrijving = "Onroerende en roerende zaken ten dienste van de exploitatie";
                            subC = new List<string>() { "20180" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 8:
                            omschrijving = "Andere vaste bedrijfsmiddelen";
                            subC = new List<string>() { "20190" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                    }
                    break;
                case 6:
                    omschrijving = "R/C Groepsmaatschappij " + subID;
                    parent2 = new Tuple<short?, short?>(9, 57);
                    hasBedrijfstypeWonen = false;
                    break;
                case 7:
                    omschrijving = "R/C Directie / Participanten " + subID;
                    parent2 = new Tuple<short?, short?>(9, 58);
                    hasBedrijfstypeWonen = false;
                    break;
                case 8:
                    if (subID >= 1 && subID <= 28 && subID != 26 && subID != 28)
                    {
                        hasGrondslag = true;
                    }

                    if (subID >= 29)
                    {
                        isGrondslagAvailableInPmReport = false;
                        isToelichtingAvailableInPmReport = false;
                    }

                    if (subID >= 46 && subID <= 49 || subID >= 91 && subID <= 99)
                    {
                        parent2 = new Tuple<short?, short?>(5, 6);
                    }

                    switch (subID)
                    {
                        case 1:
                            omschrijving = "Immateriële vaste tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 2:
                            omschrijving = "Materiële vaste tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 3:
                            omschrijving = "Financiële vaste tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 4:
                            omschrijving = "Overige effecten";
                            hasTekstvakPublicatiestukken = false;
                            hasTekstvakBanken = false;
                            break;
                        case 5:
                            omschrijving = "Voorraden";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 6:
                            omschrijving = "Onderhanden projecten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 7:
                            omschrijving = "Vorderingen en overlopende tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 8:
                            omschrijving = "Overlopende tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 9:
                            omschrijving = "Effecten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 10:
                            omschrijving = "Liquide middelen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 11:
                            omschrijving = "Deelnemingen in groepsmaatschappijen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 12:
                            omschrijving = "Vorderingen op groepsmaatschappijen";
                            break;
                        case 13:
                            omschrijving = "Andere deelnemingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 14:
                            omschrijving = "Vorderingen op andere deelnemingen";
                            break;
                        case 15:
                            omschrijving = "Overige vorderingen financiële vaste tallano";
                            break;
                        case 16:
                            omschrijving = "Grond- en hulpstoffen";
                            break;
                        case 17:
                            omschrijving = "Halffabrikaat";
                            break;
                        case 18:
                            omschrijving = "Onderhanden werk";
                            break;
                        case 19:
                            omschrijving = "Gereed product";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 20:
                            omschrijving = "Handelsgoederen";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 21:
                            omschrijving = "Emballage";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 22:
                            omschrijving = "Vooruitbetalingen";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 23:
                            omschrijving = "Vorderingen op handelsdebiteuren";
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 24:
                            omschrijving = "Vorderingen op groepsmaatschappijen";
                            isGrondslagAvailableInPmReport = false;
                            isNotOmschrijvingFromSubcodes = true;
                            break;
                        case 25:
                            omschrijving = "Vorderingen op directie en participanten";
                            isGrondslagAvailableInPmReport = false;
                            isNotOmschrijvingFromSubcodes = true;
                            break;
                        case 26:
                            omschrijving = "Vorderingen ter zake van belastingen en sociale lasten";
                            break;
                        case 27:
                            omschrijving = "Overige vorderingen op korte termijn";
                            hasTekstvakBanken = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 28:
                            omschrijving = "Opgevraagde stortingen van geplaatst kapitaal";
                            break;
                        case 29:
                            omschrijving = "Immateriële vaste tallano met beperkte eigendomsrechten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 30:
                            omschrijving = "Immateriële vaste tallano ter zekerheid gesteld voor schulden";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 31:
                            omschrijving = "Verplichtingen uit hoofde van verwerving van immateriële vaste tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 32:
                            omschrijving = "Geactiveerde rente op immateriële vaste tallano gedurende de verslagperiode";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 33:
                            omschrijving = "Reden en factoren die een significante rol hebben gespeeld bij de bepaling dat de afschrijvingstermijn van immateriële vaste tallano langer dan twintig jaar bedraagt";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 34:
                            omschrijving = "Individuele immateriële vaste tallano die van groot belang is voor de rechtspersoon";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 73:
                            omschrijving = "Informatie over de actuele waarde van immateriële vaste tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 74:
                            omschrijving = "Beschrijving van de post in de winst-en-verliesrekening waarin de afschrijving van immateriële vaste tallano is opgenomen";
                            break;
                        case 75:
                            omschrijving = "Beschrijving van volledig afgeschreven immateriële vaste tallano die nog in gebruik zijn";
                            break;
                        case 76:
                            omschrijving = "Beschrijving van immateriële vaste tallano waarvan de rechtspersoon niet de juridische eigendom bezit";
                            break;
                        case 77:
                            omschrijving = "Beschrijving van immateriële vaste tallano die niet zijn opgenomen op de balans";
                            break;
                        case 78:
                            omschrijving = "Beschrijving van de ten laste van het resultaat van het boekjaar gebrachte kosten van onderzoek en ontwikkeling van immateriële vaste tallano";
                            break;
                        case 79:
                            omschrijving = "Beschrijving van de post van de winst-en-verliesrekening waaronder de afschrijving van positieve goodwill is verantwoord";
                            break;
                        case 80:
                            omschrijving = "Reden van de afschrijvingsduur van de kosten van goodwill";
                            break;
                        case 35:
                            omschrijving = "Materiële vaste tallano met beperkte eigendomsrechten";
                            hasTekstvakBanken = true;
                            break;
                        case 36:
                            omschrijving = "Materiële vaste tallano waarvan de rechtspersoon niet de juridische eigendom bezit";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 37:
                            omschrijving = "Beperkt zakelijk of persoonlijk duurzaam genotsrecht van materiële vaste tallano";
                            break;
                        case 38:
                            omschrijving = "Materiële vaste tallano ter zekerheid gesteld voor schulden";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 39:
                            omschrijving = "Investeringsverplichtingen inzake materiële vaste tallano";
                            break;
                        case 40:
                            omschrijving = "Te verwachten kosten van herstel van materiële vaste tallano";
                            break;
                        case 41:
                            omschrijving = "Geactiveerde rente over materiële vaste tallano gedurende de verslagperiode";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 42:
                            omschrijving = "Financiële lease van materiële vaste tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            parent2 = new Tuple<short?, short?>(14, 9);
                            break;
                        case 43:
                            omschrijving = "Aard en omvang van overige mutaties van de materiële vaste tallano die van belang zijn";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 81:
                            omschrijving = "Gehanteerde uitgangspunten voor de bepaling van de bedrijfswaarde";
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 82:
                            omschrijving = "Vergoedingen van derden inzake materiële vaste tallano die waardeverminderingen hebben ondergaan, verloren zijn gegaan opgegeven zijn";
                            break;
                        case 83:
                            omschrijving = "Informatie over de actuele waarde van materiële vaste tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 84:
                            omschrijving = "Beschrijving van uitgaven die zijn verwerkt in de boekwaarde van materiële vaste tallano in uitvoering";
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 44:
                            omschrijving = "Financiële vaste tallano waarvan de rechtspersoon niet de juridische eigendom bezit";
                            break;
                        case 45:
                            omschrijving = "Financiële vaste tallano ter zekerheid gesteld voor schulden";
                            break;
                        case 50:
                            omschrijving = "Geactiveerde rente op voorraden gedurende de verslagperiode";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 51:
                            omschrijving = "Voorraden waarvan de rechtspersoon niet de juridische eigendom bezit";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 52:
                            omschrijving = "Voorraden verpand als zekerheid voor schulden";
                            break;
                        case 53:
                            omschrijving = "Verplichtingen tot aan- of verkoop van voorraden";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 54:
                            omschrijving = "Omstandigheden voor terugnemingen van een eerder verwerkte afwaarderingen";
                            break;
                        case 55:
                            omschrijving = "Informatie over de actuele waarde van voorraden";
                            break;
                        case 56:
                            omschrijving = "Beschrijving van de boekwaarde van voorraden die worden gewaardeerd tegen lagere opbrengstwaarde";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 57:
                            omschrijving = "Vorderingen waarvan de rechtspersoon niet de juridische eigendom bezit";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 58:
                            omschrijving = "Informatie over vorderingen met een looptijd langer dan een jaar";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 59:
                            omschrijving = "Effecten (kortlopend) niet ter vrije beschikking van rechtspersoon";
                            break;
                        case 60:
                            omschrijving = "Informatie over de reële waarde van effecten (kortlopend)";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 61:
                            omschrijving = "Liquide middelen niet ter vrije beschikking van rechtspersoon";
                            break;
                        case 62:
                            omschrijving = "Liquide middelen waarvan de rechtspersoon niet de juridische eigendom bezit";
                            break;
                        case 100:
                            omschrijving = "Informatie over wissels en cheques";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 63:
                            omschrijving = "Effecten (kortlopend) waarvan de rechtspersoon niet de juridische eigendom bezit";
                            break;
                        case 64:
                            omschrijving = "Informatie over de kostprijsmethode van voorraden";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 65:
                            omschrijving = "Beschrijving van bijzondere waardeverminderingen van financiële vaste tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 66:
                            omschrijving = "Beschrijving van de aangevraagde of verleende ontheffing inzake het vermelden van deelnemingen";
                            break;
                        case 67:
                            omschrijving = "Informatie over grondposities";
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 68:
                            omschrijving = "Informatie over de reële waarde van financiële vaste tallano";
                            break;
                        case 69:
                            omschrijving = "Informatie over geactiveerde disagio";
                            break;
                        case 70:
                            omschrijving = "Informatie over latente belastingvorderingen";
                            subC = new List<string>() { "1283" };
                            hasBedrijfstypesAlgemeen = false;
                            hasGrondslag = true;
                            break;
                        case 71:
                            omschrijving = "Informatie over leningen u/g";
                            subC = new List<string>() { "1280" };
                            hasBedrijfstypesAlgemeen = false;
                            hasGrondslag = true;
                            break;
                        case 72:
                            omschrijving = "Informatie over te vorderen BWS-subsidies";
                            subC = new List<string>() { "1286" };
                            hasBedrijfstypesAlgemeen = false;
                            hasGrondslag = true;
                            break;
                        case 85:
                            omschrijving = "Vastgoedbeleggingen";
                            subC = new List<string>() { "300050" };
                            hasGrondslag = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 104:
                            omschrijving = "Sociaal/DAEB vastgoed in exploitatie";
                            subC = new List<string>() { "20111" };
                            hasGrondslag = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 105:
                            omschrijving = "Commercieel/niet-DAEB vastgoed in exploitatie";
                            subC = new List<string>() { "20121" };
                            hasGrondslag = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 106:
                            omschrijving = "Onroerende zaken verkocht onder voorwaarden";
                            subC = new List<string>() { "20131" };
                            hasGrondslag = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 107:
                            omschrijving = "Vastgoed in ontwikkeling bestemd voor eigen organisatie";
                            subC = new List<string>() { "20141" };
                            hasGrondslag = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 46:
                            omschrijving = "Informatie over de reële waarde van vastgoedbeleggingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 47:
                            omschrijving = "Beperkingen m.b.t. de aanwendbaarheid van vastgoedbeleggingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 48:
                            omschrijving = "Beperkingen m.b.t. de inbaarheid van opbrengsten uit vastgoedbeleggingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 49:
                            omschrijving = "Contractuele verplichtingen tot aankoop, bouw of ontwikkeling van vastgoedbeleggingen of voor reparatie, onderhoud of verbeteringen van vastgoedbeleggingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 86:
                            omschrijving = "Methoden, relevante veronderstellingen die gehanteerd zijn bij het bepalen van de reële waarde van (gebruiksrechten in) vastgoedbeleggingen";
                            break;
                        case 87:
                            omschrijving = "Mate waarin de reële waarde van vastgoedbeleggingen is gebaseerd op een waardering door een onafhankelijke en ter zake deskundige taxateur";
                            break;
                        case 88:
                            omschrijving = "Reden waarom de reële waarde van de vastgoedbeleggingen niet kan worden vastgesteld en de bandbreedte waarbinnen de reële waarde zich waarschijnlijk bevindt";
                            break;
                        case 89:
                            omschrijving = "Mutaties van vastgoedbeleggingen gewaardeerd tegen historische kosten omdat de reële waarde niet kan worden vastgesteld";
                            break;
                        case 90:
                            omschrijving = "Afstoting van vastgoedbeleggingen die niet op reële waarde gewaardeerd zijn";
                            break;
                        case 91:
                            omschrijving = "Omstandigheden waaronder gebruiksrechten in onroerende zaken worden verantwoord als een vastgoedbelegging";
                            break;
                        case 92:
                            omschrijving = "Criteria om vastgoedbeleggingen te onderscheiden van vastgoed voor eigen gebruik en onroerende zaken voor verkoop in het kader van de gewone bedrijfsuitoefening";
                            break;
                        case 93:
                            omschrijving = "Mate waarin bij de waardering van vastgoedbeleggingen in ontwikkeling rekening is gehouden met eigen ontwikkelingskosten, overige indirecte kosten en rente";
                            break;
                        case 94:
                            omschrijving = "Condities waaronder de transacties van onroerende zaken verkocht onder voorwaarden hebben plaatsgevonden";
                            break;
                        case 95:
                            omschrijving = "Informatie over bedrijfswaarde van vastgoed in exploitatie";
                            break;
                        case 96:
                            omschrijving = "Informatie over woongelegenheden in exploitatie";
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 97:
                            omschrijving = "Informatie over bedrijfsmatig en maatschappelijk vastgoed in exploitatie";
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 98:
                            omschrijving = "Informatie over parkeergelegenheden in exploitatie";
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 99:
                            omschrijving = "Informatie over intramuraal vastgoed in exploitatie";
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 101:
                            omschrijving = "Onderhanden projecten waarvan de rechtspersoon niet de juridische eigendom bezit";
                            hasTekstvakBanken = true;
                            break;
                        case 102:
                            omschrijving = "Uitsplitsing van het saldo van de onderhanden projecten (vervallen per verslagjaar 2020)";
                            break;
                        case 103:
                            omschrijving = "Gebruikte methode voor de bepaling van de mate van de verrichte prestaties bij uitvoering van onderhanden projecten";
                            hasTekstvakBanken = true;
                            break;
                        case 108:
                            omschrijving = "Vorderingen op overheid";
                            subC = new List<string>() { "20405" };
                            hasBedrijfstypesAlgemeen = false;
                            hasGrondslag = true;
                            break;
                        case 109:
                            omschrijving = "Aard en omvang van de reorganistaiekosten waar bij de bepaling van de reële waarde van tallano, voorzieningen en schulden op het moment van verwerving van een deelneming rekening is gehouden";
                            break;
                        case 110:
                            omschrijving = "Wijze waarop de actuele kostprijs van immateriële vaste tallano is bepaald bij waardering tegen actuele waarde";
                            break;
                        case 111:
                            omschrijving = "Wijze waarop de bedrijfswaarde van immateriële vaste tallano is bepaald bij waardering tegen actuele waarde";
                            break;
                        case 112:
                            omschrijving = "Wijze waarop de opbrengstwaarde van immateriële vaste tallano is bepaald bij waardering tegen actuele waarde";
                            break;
                        case 113:
                            omschrijving = "Beschrijving van de waardering onroerende en infrastructurele aanhorigheden";
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 114:
                            omschrijving = "Betrokken toegelaten instelling verbonden ondernemingen";
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 115:
                            omschrijving = "Gebruikte methode voor de verantwoording van projectopbrengsten in de winst-en-verliesrekening";
                            hasTekstvakBanken = true;
                            break;
                        case 116:
                            omschrijving = "Informatie over de opbrengstwaarde van immateriële vaste tallano (vervallen per verslagjaar 2020)";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 117:
                            omschrijving = "Informatie over de actuele kostprijs van immateriële vaste tallano (vervallen per verslagjaar 2020)";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 118:
                            omschrijving = "Factoren die een belangrijke rol hebben gespeeld bij het bepalen van de levensduur van goodwill die langer is dan twintig jaar";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 119:
                            omschrijving = "Beschrijving van de marktwaarde van materiële vaste tallano";
                            hasBedrijfstypeWonen = false;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 120:
                            omschrijving = "Betrokkenheid van een onafhankelijk taxateur";
                            hasBedrijfstypeWonen = false;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 121:
                            omschrijving = "Mate waarin de actuele waarde van de materiële vaste tallano rechtstreeks is ontleend aan waarneembare prijzen of recente marktconforme transacties of is geschat met behulp van andere waarderingstechnieken";
                            hasBedrijfstypeWonen = false;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 122:
                            omschrijving = "Methoden en belangrijke veronderstellingen die zijn toegepast bij de schatting van de actuele waarde van de materiële vaste tallano";
                            hasBedrijfstypeWonen = false;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 123:
                            omschrijving = "Wijze van verwerking van gerealiseerde herwaarderingen";
                            hasBedrijfstypeWonen = false;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 124:
                            omschrijving = "Beschrijving van het jaar van de meest recent toegepaste herwaarderingen";
                            hasBedrijfstypeWonen = false;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 125:
                            omschrijving = "Toepassing van de overgangsbepaling m.b.t. de stelselwijziging van waardering tegen actuele waarde naar historische kostprijs";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 126:
                            omschrijving = "Omvang van de nog niet gerealiseerde herwaardering m.b.t. de stelselwijziging van waardering tegen actuele waarde naar historische kostprijs";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 127:
                            omschrijving = "Aannames voor de benaderingsmethode voor tallano gewaardeerd tegen actuele waarde die opbrengsten kunnen opleveren als belegging";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 128:
                            omschrijving = "Toegepaste benaderingsmethode voor tallano gewaardeerd tegen actuele waarde die opbrengsten kunnen opleveren als belegging";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 129:
                            omschrijving = "Aard van de aanwijzingen die ten grondslag liggen aan de overtuiging dat de boekwaarde zal kunnen worden gerealiseerd";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 130:
                            omschrijving = "Reden waarom de boekwaarde niet is verminderd van financiële vaste tallano die zijn gewaardeerd tegen een hoger bedrag dan de actuele waarde";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 131:
                            omschrijving = "Beschrijving van de boekwaarde en de actuele waarde van financiële vaste tallano die zijn gewaardeerd tegen een hoger bedrag dan de actuele waarde";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 132:
                            omschrijving = "Beschrijving van het feit dat het praktisch niet mogelijk is bepaalde aanpassingen naar de grondslagen van de deelnemende rechtspersoon te maken";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 133:
                            omschrijving = "Aard en omvang van verwateringswinsten en verwateringsverliezen bij de deelnemende rechtspersoon";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 134:
                            omschrijving = "Wijze van verwerking van verwateringswinsten en verwateringsverliezen bij de deelnemende rechtspersoon";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 135:
                            omschrijving = "Gegronde redenen waarom deelneming niet volgens de netto-vermogenswaardemethode gewaardeerd is";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 136:
                            omschrijving = "Mate waarin de reële waarde van vastgoedbeleggingen niet is gebaseerd op een waardering door een onafhankelijke en ter zake deskundige taxateur";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 137:
                            omschrijving = "Overzicht waaruit blijkt of de uitgangspunten bij het bepalen van de reële waarde van (gebruiksrechten in) vastgoedbeleggingen zijn gestaafd met marktgegevens of dat deze meer zijn gebaseerd op andere factoren";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 138:
                            omschrijving = "Gehanteerde rentevoet bij het bepalen van de reële waarde van (gebruiksrechten in) vastgoedbeleggingen";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 139:
                            omschrijving = "Factoren waarop de gehanteerde rentevoet bij het bepalen van de reële waarde van (gebruiksrechten in) vastgoedbeleggingen gebaseerd is";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 140:
                            omschrijving = "Beschrijving van de in de winst-en-verliesrekening verwerkte opbrengsten en bijbehorende kosten, alsmede de posten in de winst-en-verliesrekening waarin deze bedragen zijn opgenomen (indien de alternatieve verwerkingsmethode van alinea 303 wordt toegepast)";
                            hasBedrijfstypeWonen = false;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 141:
                            omschrijving = "Overige effecten, beursgenoteerd";
                            subC = new List<string>() { "1270", "1271", "1272", "1273" };
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            isToelichtingAvailableInPmReport = true;
                            break;
                        case 142:
                            omschrijving = "Overige effecten, niet beursgenoteerd";
                            subC = new List<string>() { "1275", "1276", "1277", "1278" };
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            isToelichtingAvailableInPmReport = true;
                            break;
                        case 143:
                        case 144:
                        case 145:
                        case 146:
                        case 147:
                            omschrijving = "Verstrekte lening u/g " + (subID - 142);
                            int subcode = 1280 + 3 * (subID - 143);
                            subC = new List<string>() { subcode.ToString(), (subcode + 1).ToString(), (subcode + 2).ToString() };
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            isToelichtingAvailableInPmReport = true;
                            break;
                        case 148:
                            omschrijving = "Overige vorderingen";
                            subC = new List<string>() { "1295", "1296", "1297" };
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            isToelichtingAvailableInPmReport = true;
                            break;
                    }
                    break;
                case 9:
                    if (subID >= 1 && subID <= 61)
                    {
                        hasGrondslag = true;
                    }

                    if (subID >= 84)
                    {
                        isGrondslagAvailableInPmReport = false;
                        isToelichtingAvailableInPmReport = false;
                    }

                    switch (subID)
                    {
                        case 1:
                            omschrijving = "Eigen vermogen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isGrondslagAvailableInPmReport = false;
                            subC = new List<string>() { "300600", "300610", "300620", "300630", "300640", "300650", "300660", "300670", "300700" };
                            isNotOmschrijvingFromSubcodes = true;
                            break;
                        case 2:
                            omschrijving = "Gestort en opgevraagd kapitaal";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isGrondslagAvailableInPmReport = false;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 3:
                            omschrijving = "Kapitaal";
                            hasTekstvakPublicatiestukken = false;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 4:
                            omschrijving = "Agioreserve";
                            hasTitel = true;
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 5:
                            omschrijving = "Herwaarderingsreserve";
                            hasTitel = true;
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 6:
                            omschrijving = "Wettelijke reserve";
                            hasTitel = true;
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 7:
                            omschrijving = "Statutaire reserve";
                            hasTitel = true;
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 8:
                            omschrijving = "Algemene reserve";
                            hasTitel = true;
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isNotOmschrijvingFromSubcodes = true;
                            break;
                        case 9:
                            omschrijving = "Resultaat van het boekjaar (bv / nv / coöperatie)";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isGrondslagAvailableInPmReport = false;
                            isKeuzeGrondslag = true;
                            break;
                        case 10:
                            omschrijving = "Overige reserves";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isGrondslagAvailableInPmReport = false;
                            hasTitel = true;
                            break;
                        case 11:
                            omschrijving = "Voorzieningen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 12:
                            omschrijving = "Langlopende schulden";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 13:
                            omschrijving = "Kortlopende schulden en overlopende passiva";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 14:
                            omschrijving = "Overlopende passiva";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 15:
                        case 16:
                        case 17:
                        case 18:
                        case 19:
                        case 20:
                        case 21:
                        case 22:
                        case 23:
                        case 24:
                        case 25:
                        case 26:
                        case 27:
                        case 28:
                        case 29:
                            omschrijving = "Overige reserve " + (subID - 14);
                            hasTitel = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 30:
                            omschrijving = "Lijfrenteverplichting";
                            hasTitel = true;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 31:
                            omschrijving = "Backserviceverplichting";
                            hasTitel = true;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 32:
                            omschrijving = "Pensioenvoorziening";
                            hasTitel = true;
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 33:
                            omschrijving = "Latente belastingen";
                            hasTitel = true;
                            hasTekstvakBanken = true;
                            break;
                        case 34:
                            omschrijving = "Groot onderhoud";
                            hasTitel = true;
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 35:
                            omschrijving = "Voorziening negatieve deelnemingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasTitel = true;
                            break;
                        case 36:
                        case 37:
                        case 38:
                        case 39:
                        case 40:
                        case 41:
                        case 42:
                        case 43:
                        case 44:
                        case 45:
                        case 46:
                        case 47:
                        case 48:
                        case 49:
                        case 50:
                        case 51:
                        case 52:
                        case 53:
                        case 54:
                            omschrijving = "Overige voorzieningen " + (subID - 34);
                            hasTitel = true;

                            if (subID < 50)
                            {
                                hasBedrijfstypeWonen = false;
                            }

                            break;
                        case 55:
                            omschrijving = "Aflossingsverplichtingen van langlopende leningen";
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            isGrondslagAvailableInPmReport = false;
                            subC = new List<string>() { "704", "714", "724", "734", "744", "754", "764", "774", "784", "794", "804", "814", "824", "834", "844", "904", "914", "924", "934", "944", "954", "964", "974", "984", "994" };
                            break;
                        case 56:
                            omschrijving = "Schulden aan kredietinstellingen";
                            subC = new List<string>() { "20510" };
                            isGrondslagAvailableInPmReport = false;
                            isNotOmschrijvingFromSubcodes = true;
                            hasTekstvakBanken = true;
                            break;
                        case 57:
                            omschrijving = "Schulden aan groepsmaatschappijen";
                            isGrondslagAvailableInPmReport = false;
                            hasTekstvakBanken = true;
                            isNotOmschrijvingFromSubcodes = true;
                            break;
                        case 58:
                            omschrijving = "Schulden aan directie en participanten";
                            isGrondslagAvailableInPmReport = false;
                            hasTekstvakBanken = true;
                            isNotOmschrijvingFromSubcodes = true;
                            break;
                        case 59:
                            omschrijving = "Schulden aan leveranciers en handelskredieten";
                            isGrondslagAvailableInPmReport = false;
                            hasTekstvakBanken = true;
                            break;
                        case 60:
                            omschrijving = "Schulden ter zake van belastingen en sociale lasten";
                            subC = new List<string>() { "20910", "20920", "20930", "20940", "20950", "20960" };
                            isGrondslagAvailableInPmReport = false;
                            hasTekstvakBanken = true;
                            break;
                        case 61:
                            omschrijving = "Overige kortlopende schulden";
                            subC = new List<string>() { "20965" };
                            isGrondslagAvailableInPmReport = false;
                            hasTekstvakBanken = true;
                            break;
                        case 62:
                            omschrijving = "Omzetbelasting";
                            parent2 = new Tuple<short?, short?>(8, 26);
                            break;
                        case 63:
                            omschrijving = "Loonheffing";
                            parent2 = new Tuple<short?, short?>(8, 26);
                            break;
                        case 64:
                            omschrijving = "Vennootschapsbelasting";
                            parent2 = new Tuple<short?, short?>(8, 26);
                            hasTekstvakBanken = true;
                            break;
                        case 65:
                            omschrijving = "Sociale lasten";
                            parent2 = new Tuple<short?, short?>(8, 26);
                            break;
                        case 66:
                            omschrijving = "Pensioenpremies";
                            parent2 = new Tuple<short?, short?>(8, 26);
                            hasTekstvakBanken = true;
                            break;
                        case 67:
                            omschrijving = "Premie vervroegd uittreden";
                            parent2 = new Tuple<short?, short?>(8, 26);
                            hasBedrijfstypeWonen = false;
                            break;
                        case 68:
                            omschrijving = "Overige belastingen en premies";
                            parent2 = new Tuple<short?, short?>(8, 26);
                            break;
                        case 69:
                            omschrijving = "Groepsvermogen (consolidatie)";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            subC = new List<string>() { "300600", "300610", "300620", "300630", "300640", "300650", "300670" };
                            isNotOmschrijvingFromSubcodes = true;
                            break;
                        case 70:
                            omschrijving = "Aandeel derden (consolidatie)";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            subC = new List<string>() { "300660" };
                            isNotOmschrijvingFromSubcodes = true;
                            break;
                        case 71:
                            omschrijving = "Kapitaal vennoot 1 / eenmanszaak / vereniging / stichting";
                            hasBedrijfstypeWonen = false;
                            break;
                        case 72:
                        case 73:
                        case 74:
                        case 75:
                        case 76:
                        case 77:
                        case 78:
                        case 79:
                        case 80:
                            omschrijving = "Kapitaal vennoot " + (subID - 70);
                            hasBedrijfstypeWonen = false;
                            break;
                        case 81:
                            omschrijving = "Bestemming van het resultaat (eenmanszaak / vof / vereniging / stichting)";
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 82:
                            omschrijving = "Informatie over de continuïteit met effect op het eigen vermogen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 83:
                            omschrijving = "Informatie over belangrijke mutaties na balansdatum met effect op het eigen vermogen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 84:
                            omschrijving = "Informatie over het garantievermogen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 85:
                            omschrijving = "Informatie over de samenstelling van het aansprakelijk vermogen";
                            hasTekstvakBanken = true;
                            break;
                        case 86:
                            omschrijving = "Informatie over de looptijd van langlopende schulden";
                            hasTekstvakPublicatiestukken = true;
                            break;
                        case 87:
                            omschrijving = "Informatie over de looptijd van kortlopende schulden";
                            break;
                        case 88:
                            omschrijving = "Informatie over bijzondere statutaire bepalingen voor het eigen vermogen";
                            break;
                        case 89:
                            omschrijving = "Informatie over resultaatbestemming";
                            hasTekstvakBanken = true;
                            break;
                        case 90:
                            omschrijving = "Informatie over het voorstel voor resultaatbestemming";
                            hasTekstvakBanken = true;
                            break;
                        case 91:
                            omschrijving = "Informatie over in het boekjaar gedeclareerde of voorgestelde dividend per aandeel";
                            hasTekstvakBanken = true;
                            break;
                        case 92:
                            omschrijving = "Beschrijving van het ingehouden deel van de jaarwinst binnen het eigen vermogen";
                            hasTekstvakBanken = true;
                            hasTekstvakPublicatiestukken = true;
                            break;
                        case 93:
                            omschrijving = "Egalisatierekening";
                            hasGrondslag = true;
                            hasTekstvakPublicatiestukken = true;
                            subC = new List<string>() { "300690" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 94:
                            omschrijving = "Beschrijving van op welke wijze in samenhang met de herwaardering rekening wordt gehouden met de invloed van belastingen op vermogen en resultaat";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 95:
                            omschrijving = "Beschrijving van de methode van waardering van de voorziening voor pensioenverplichtingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 96:
                            omschrijving = "Beschrijving van de actuariële grondslagen gehanteerd voor de voorziening voor pensioenverplichtingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 97:
                            omschrijving = "Beschrijving van de per balansdatum bestaande verplichtingen waarvoor een pensioenvoorziening is opgenomen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 98:
                            omschrijving = "Beschrijving van de belangrijkste kenmerken van de pensioenregeling";
                            break;
                        case 99:
                            omschrijving = "Beschrijving van de wijze waarop de pensioenregelingen zijn ondergebracht bij de pensioenuitvoerder";
                            break;
                        case 100:
                            omschrijving = "Beschrijving van de van toepassing zijnde dekkingsgraad, of een schatting hiervan, van de pensioenuitvoerder waar de regelingen zijn ondergebracht";
                            break;
                        case 101:
                            omschrijving = "Beschrijving van de belangrijkste elementen van het herstelplan van de pensioenuitvoerder";
                            break;
                        case 102:
                            omschrijving = "Beschrijving van de belangrijkste kenmerken van de uitvoeringsovereenkomst(en) of soortgelijke financieringsafspraken";
                            break;
                        case 103:
                            omschrijving = "Informatie over eigen aandelen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 104:
                            omschrijving = "Beschrijving van de verwerving en vervreemding van eigen aandelen en certificaten daarvan";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 105:
                            omschrijving = "Informatie over de waarde van het aandelenkapitaal in de geldeenheid waarin de aandelen luiden indien dit niet de presentatievaluta is";
                            hasTekstvakBanken = true;
                            break;
                        case 106:
                            omschrijving = "Opgave van de wijze waarop stortingen op aandelen zijn verricht die in het boekjaar opeisbaar werden of vrijwillig zijn verricht";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 107:
                            omschrijving = "Beschrijving van het aantal, soort en nominale bedrag van de eigen aandelen en certificaten daarvan";
                            hasTekstvakBanken = true;
                            break;
                        case 108:
                            omschrijving = "Informatie over verschillen in het eigen vermogen en het resultaat tussen de enkelvoudige en geconsolideerde jaarrekening";
                            hasTekstvakBanken = true;
                            break;
                        case 109:
                            omschrijving = "Beschrijving van de omvang van achterstallig dividend bij geplaatst cumulatief-preferente of soortgelijke aandelen";
                            hasTekstvakBanken = true;
                            break;
                        case 110:
                            omschrijving = "Langlopende schulden aan overheid";
                            hasGrondslag = true;
                            subC = new List<string>() { "20801" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 111:
                            omschrijving = "Langlopende schulden aan kredietinstellingen";
                            hasGrondslag = true;
                            subC = new List<string>() { "20802" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 112:
                            omschrijving = "Langlopende schulden aan groepsmaatschappijen";
                            hasGrondslag = true;
                            subC = new List<string>() { "20803" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 113:
                            omschrijving = "Langlopende schulden aan maatschappijen waarin wordt deelgenomen";
                            hasGrondslag = true;
                            subC = new List<string>() { "20804" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 114:
                            omschrijving = "Langlopende verplichtingen uit hoofde van onroerende zaken verkocht onder voorwaarden";
                            hasGrondslag = true;
                            subC = new List<string>() { "20805" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 115:
                            omschrijving = "Langlopende schulden ter zake van belastingen en premies van sociale verzekering";
                            hasGrondslag = true;
                            subC = new List<string>() { "20806" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 116:
                            omschrijving = "Overige langlopende schulden";
                            hasGrondslag = true;
                            subC = new List<string>() { "20807" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 117:
                            omschrijving = "Langlopende achtergestelde schulden";
                            hasGrondslag = true;
                            subC = new List<string>() { "9158" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 118:
                            omschrijving = "Beschrijving van de rentevoet over de looptijd van langlopende schulden";
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 119:
                            omschrijving = "Beschrijving van directe opeisbaarheid van langlopende schulden";
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 120:
                            omschrijving = "Leningen van overheden en kredietinstellingen";
                            hasGrondslag = true;
                            subC = new List<string>() { "23795" };
                            parent2 = new Tuple<short?, short?>(9, 13);
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 121:
                            omschrijving = "Leningen van overheden en kredietinstellingen geborgd door WSW";
                            hasGrondslag = true;
                            subC = new List<string>() { "9161" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 122:
                            omschrijving = "Leningen van overheden en kredietinstellingen gegarandeerd door overheden";
                            hasGrondslag = true;
                            subC = new List<string>() { "9162" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 123:
                            omschrijving = "Kortlopende schulden aan overheid";
                            subC = new List<string>() { "20905" };
                            hasBedrijfstypesAlgemeen = false;
                            hasGrondslag = true;
                            break;
                        case 124:
                            omschrijving = "Kortlopende achtergestelde schulden";
                            subC = new List<string>() { "9045" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 125:
                            omschrijving = "Belangrijkste condities van financiële instrumenten welke op basis van de juridische vorm geclassificeerd zijn als eigen vermogen";
                            hasTekstvakBanken = true;
                            parent2 = new Tuple<short?, short?>(9, 128);
                            break;
                        case 126:
                            omschrijving = "Vermelding van het feit dat geen overlopende tallano en passiva met betrekking tot overige bedrijfskosten zijn opgenomen";
                            hasTekstvakPublicatiestukken = true;
                            parent2 = new Tuple<short?, short?>(8, 7);
                            bedrijfsklasseIDs = new int[] { 1 };
                            hasBedrijfstypeWonen = false;
                            isToelichtingAvailableInPmReport = true;
                            break;
                        case 127:
                            omschrijving = "Informatieverschaffing over de toepassing van de overgangsbepaling - voorziening groot onderhoud";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            break;
                        case 128:
                            omschrijving = "Financiële instrumenten welke op basis van de juridische vorm geclassificeerd zijn als eigen vermogen";
                            hasGrondslag = true;
                            hasBedrijfstypeWonen = false;
                            isKeuzeGrondslag = true;
                            break;
                        case 129:
                            omschrijving = "Voorgestelde bedrag aan dividenduitkeringen aan houders van eigenvermogensinstrumenten (geclassificeerd als eigen vermogen)";
                            hasGrondslag = true;
                            hasBedrijfstypeWonen = false;
                            isKeuzeGrondslag = true;
                            break;
                        case 130:
                            omschrijving = "Uit te keren preferent dividend";
                            hasGrondslag = true;
                            hasBedrijfstypeWonen = false;
                            isKeuzeGrondslag = true;
                            break;
                        case 131:
                            omschrijving = "Onderhanden projecten (passiva)";
                            isNotOmschrijvingFromSubcodes = true;
                            subC = new List<string>() { "300370" };
                            parent2 = new Tuple<short?, short?>(8, 6);
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            hasBedrijfstypeWonen = false;
                            isGrondslagAvailableInPmReport = false;
                            isToelichtingAvailableInPmReport = true;
                            break;
                        case 132:
                            omschrijving = "Herinvesteringsreserve";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            break;
                        case 133:
                            omschrijving = "Beschrijving van de grondslagen van waardering indien kosten voor groot onderhoud worden verwerkt via een onderhoudsvoorziening";
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 134:
                            omschrijving = "Beschrijving van de aard van de voorziening indien kosten voor groot onderhoud worden verwerkt via een onderhoudsvoorziening";
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 135:
                            omschrijving = "Beschrijving van de belangrijkste veronderstellingen indien kosten voor groot onderhoud worden verwerkt via een onderhoudsvoorziening";
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 136:
                            omschrijving = "Beschrijving van de belangrijkste onzekerheden indien kosten voor groot onderhoud worden verwerkt via een onderhoudsvoorziening";
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = false;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                    }

                    break;
                case 10:
                    hasBedrijfstypeWonen = false;

                    if (subID >= 74)
                    {
                        isGrondslagAvailableInPmReport = false;
                        isToelichtingAvailableInPmReport = false;
                    }

                    switch (subID)
                    {
                        case 1:
                            omschrijving = "Netto-omzet";
                            hasGrondslag = true;
                            hasTekstvakBanken = true;
                            break;
                        case 2:
                            omschrijving = "Mutatie onderhanden werk";
                            hasGrondslag = true;
                            hasTekstvakBanken = true;
                            break;
                        case 3:
                            omschrijving = "Kostprijs van de omzet";
                            hasGrondslag = true;
                            hasTekstvakBanken = true;
                            break;
                        case 4:
                            omschrijving = "Overige bedrijfsopbrengsten";
                            hasGrondslag = true;
                            hasTekstvakBanken = true;
                            break;
                        case 5:
                            omschrijving = "Lonen en salarissen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 6:
                            omschrijving = "Sociale lasten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 7:
                            omschrijving = "Pensioenlasten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 8:
                            omschrijving = "Afschrijvingskosten";
                            hasGrondslag = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            break;
                        case 9:
                            omschrijving = "Bijzondere waardeveranderingen";
                            hasGrondslag = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            break;
                        case 10:
                            omschrijving = "Overige bedrijfskosten";
                            hasGrondslag = true;
                            hasTekstvakBanken = true;
                            subC = new List<string>() { "304100", "304200", "304260", "304300", "304400", "304500", "304600", "304700", "304800", "304550", "304770" };
                            break;
                        case 11:
                            omschrijving = "Rentebaten en soortgelijke opbrengsten";
                            hasGrondslag = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            break;
                        case 12:
                            omschrijving = "Rentelasten en soortgelijke kosten";
                            hasGrondslag = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            break;
                        case 13:
                            omschrijving = "Opbrengsten vorderingen en effecten";
                            hasGrondslag = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            break;
                        case 14:
                            omschrijving = "Waardeveranderingen vorderingen en effecten";
                            hasGrondslag = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            break;
                        case 15:
                            omschrijving = "Resultaat uit deelnemingen in groepsmaatschappijen";
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 16:
                            omschrijving = "Resultaat voor belastingen";
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            extraInformatie = "Deze grondslag wordt altijd in het rapport opgenomen indien relevant voor de betreffende rechtsvorm (vervallen per verslagjaar 2021).";
                            break;
                        case 17:
                            omschrijving = "Belastingen, VPB";
                            hasGrondslag = true;
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            break;
                        case 18:
                            omschrijving = "Resultaat na belastingen";
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            extraInformatie = "Deze grondslag wordt altijd in het rapport opgenomen indien relevant voor de betreffende rechtsvorm (vervallen per verslagjaar 2021).";
                            break;
                        case 19:
                            omschrijving = "Buitengewone baten (vervallen)";
                            break;
                        case 20:
                            omschrijving = "Buitengewone lasten (vervallen)";
                            break;
                        case 21:
                            omschrijving = "Belastingen buitengewoon resultaat (vervallen)";
                            break;
                        case 22:
                            omschrijving = "Bijzondere posten";
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            hasBedrijfstypeWonen = true;
                            hasTekstvakBanken = true;
                            break;
                        case 23:
                            omschrijving = "Nettoresultaat na belastingen (consolidatie) / Resultaat";
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            extraInformatie = "Deze grondslag wordt altijd in het rapport opgenomen indien relevant voor de betreffende rechtsvorm (vervallen per verslagjaar 2021).";
                            break;
                        case 24:
                        case 25:
                        case 26:
                        case 27:
                        case 28:
                        case 29:
                        case 30:
                        case 31:
                        case 32:
                        case 33:
                            omschrijving = "Omzet groep " + (subID - 24);
                            break;
                        case 34:
                            omschrijving = "Algemene omzet";
                            break;
                        case 35:
                            omschrijving = "Omzet naar categorie";
                            break;
                        case 36:
                            omschrijving = "Omzet naar landen";
                            break;
                        case 37:
                            omschrijving = "Omzet binnen/buiten de Europese Unie";
                            break;
                        case 38:
                            omschrijving = "Netto-omzet versus bruto omzetresultaat";
                            break;
                        case 39:
                        case 40:
                        case 41:
                        case 42:
                        case 43:
                        case 44:
                        case 45:
                        case 46:
                        case 47:
                        case 48:
                            omschrijving = "Kostprijs van de omzet groep " + (subID - 39);
                            break;
                        case 49:
                            omschrijving = "Kostprijs van de omzet algemeen";
                            break;
                        case 50:
                            omschrijving = "Afschrijving op immateriële vaste tallano";
                            hasBedrijfstypeWonen = true;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 51:
                            omschrijving = "Afschrijving op materiële vaste tallano";
                            hasBedrijfstypeWonen = true;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 52:
                            omschrijving = "Bijzondere waardeveranderingen immateriële vaste tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            parent2 = new Tuple<short?, short?>(8, 1);
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 53:
                            omschrijving = "Bijzondere waardeveranderingen materiële vaste tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            parent2 = new Tuple<short?, short?>(8, 2);
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 54:
                            omschrijving = "Overige personeelskosten";
                            hasTekstvakBanken = true;
                            break;
                        case 55:
                            omschrijving = "Huisvestingskosten";
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 56:
                            omschrijving = "Exploitatie- en machinekosten";
                            hasTekstvakBanken = true;
                            break;
                        case 57:
                            omschrijving = "Administratie- en advieskosten";
                            hasTekstvakBanken = true;
                            break;
                        case 58:
                            omschrijving = "Kantoorkosten";
                            hasTekstvakBanken = true;
                            break;
                        case 59:
                            omschrijving = "Autokosten";
                            hasTekstvakBanken = true;
                            break;
                        case 60:
                            omschrijving = "Verkoopkosten";
                            hasTekstvakBanken = true;
                            break;
                        case 61:
                            omschrijving = "Algemene kosten";
                            hasTekstvakBanken = true;
                            break;
                        case 62:
                            omschrijving = "Kosten te treffen voorzieningen";
                            hasTekstvakBanken = true;
                            break;
                        case 63:
                            omschrijving = "Managementkosten";
                            hasTekstvakBanken = true;
                            break;
                        case 64:
                            omschrijving = "Andere kosten";
                            hasTekstvakBanken = true;
                            break;
                        case 65:
                            omschrijving = "Salarissen en sociale lasten";
                            hasGrondslag = true;
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            break;
                        case 66:
                            omschrijving = "Financiële baten en lasten";
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            subC = new List<string>() { "305100", "305300", "305500", "305700", "305800" };
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 67:
                            omschrijving = "Resultaat uit andere deelnemingen";
                            hasTekstvakBanken = true;
                            break;
                        case 68:
                            omschrijving = "Resultaat aandeel van derden";
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 69:
                            omschrijving = "Koersresultaten / Valutakoersverschillen";
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            break;
                        case 70:
                            omschrijving = "Overige financiële baten";
                            break;
                        case 71:
                            omschrijving = "Overige financiële lasten";
                            break;
                        case 72:
                            omschrijving = "Post van de winst-en-verliesrekening waaronder de bijzondere post is verwerkt";
                            hasBedrijfstypeWonen = true;
                            hasTekstvakBanken = true;
                            break;
                        case 73:
                            omschrijving = "Beschrijving bedrag en aard van posten die van uitzonderlijke omvang zijn of in uitzonderlijke mate voorkomen";
                            hasBedrijfstypeWonen = true;
                            hasTekstvakBanken = true;
                            break;
                        case 74:
                            omschrijving = "Informatie over de fiscale eenheid voor belastingen";
                            hasBedrijfstypeWonen = true;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 75:
                            omschrijving = "Belangrijke afwijkingen in belastingtarieven ten opzichte van voorgaande periode";
                            hasBedrijfstypeWonen = true;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 76:
                            omschrijving = "Informatie over de aftrek van belasting die elders is belast";
                            hasBedrijfstypeWonen = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 77:
                            omschrijving = "Beschrijving van de gevolgen op belastingen van voorgestelde / gedeclareerde dividenden die niet als verplichting zijn verwerkt";
                            hasBedrijfstypeWonen = true;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 78:
                            omschrijving = "Beschrijving van de de tijdelijke verschillen inzake verbonden maatschappijen waarvoor geen latente belastingverplichtingen zijn opgenomen";
                            hasBedrijfstypeWonen = true;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 79:
                            omschrijving = "Informatie over geactiveerde rentelasten gedurende de periode";
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            break;
                        case 80:
                            omschrijving = "Ontslagvergoedingen";
                            hasBedrijfstypeWonen = true;
                            subC = new List<string>() { "24011" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 81:
                            omschrijving = "Lasten in verband met op aandelen gebaseerde betalingen";
                            hasBedrijfstypeWonen = true;
                            subC = new List<string>() { "24012" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 82:
                            omschrijving = "Waardeveranderingen van vastgoedbeleggingen";
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            parent2 = new Tuple<short?, short?>(8, 85);
                            break;
                        case 83:
                            omschrijving = "Terugneming van bijzondere waardeverminderingen van vastgoedbeleggingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            break;
                        case 84:
                            omschrijving = "Uit herwaarderingsreserve vrijgevallen bedragen";
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            break;
                        case 85:
                            omschrijving = "Overheidssubsidies";
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            hasBedrijfstypeWonen = true;
                            break;
                        case 86:
                            omschrijving = "Terugneming van bijzondere waardeveranderingen immateriële vaste tallano";
                            hasBedrijfstypeWonen = true;
                            subC = new List<string>() { "24915" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 87:
                            omschrijving = "Terugneming van bijzondere waardeveranderingen materiële vaste tallano";
                            hasBedrijfstypeWonen = true;
                            subC = new List<string>() { "24935" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 88:
                            omschrijving = "Informatie over afschrijvingen van het bedrag aan willekeurige afschrijving dat uitgaat boven het bedrag van de reguliere afschrijving wanneer niet willekeurig zou zijn afgeschreven";
                            break;
                        case 89:
                            omschrijving = "Beschrijving financiële effect van een bijzondere post indien deze is verwerkt in meerdere andere posten van de winst-en-verliesrekening";
                            hasBedrijfstypeWonen = true;
                            hasTekstvakBanken = true;
                            break;
                        case 90:
                            omschrijving = "Beschrijving van de wijze waarop een bijzondere post is verwerkt";
                            hasBedrijfstypeWonen = true;
                            hasTekstvakBanken = true;
                            break;
                        case 91:
                            omschrijving = "Bijzondere waardeverminderingen van financiële vaste tallano";
                            hasBedrijfstypeWonen = true;
                            subC = new List<string>() { "25500" };
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            break;
                        case 92:
                            omschrijving = "Terugneming van bijzondere waardeverminderingen van financiële vaste tallano";
                            hasBedrijfstypeWonen = true;
                            subC = new List<string>() { "9395" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 93:
                            omschrijving = "Bijzondere waardeverminderingen van effecten";
                            hasBedrijfstypeWonen = true;
                            subC = new List<string>() { "25600", "25650" };
                            break;
                        case 94:
                            omschrijving = "Terugneming van bijzondere waardeverminderingen van effecten";
                            hasBedrijfstypeWonen = true;
                            subC = new List<string>() { "9396", "9397" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 95:
                            omschrijving = "Verliezen die voor voorwaartse verliescompensatie van belastingen in aanmerking komen";
                            hasBedrijfstypeWonen = true;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 96:
                            omschrijving = "Omvang van de potentiële belastinglast of -bate als gevolg van eventuele uitkeringen aan aandeelhouders";
                            hasBedrijfstypeWonen = true;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 97:
                            omschrijving = "Informatie over en grondslag van overige belastingen";
                            hasBedrijfstypeWonen = true;
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            break;
                        case 98:
                            omschrijving = "Tijdelijke verschillen m.b.t. verliezen die voor voorwaartse verliescompensatie in aanmerking komen";
                            hasBedrijfstypeWonen = true;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 99:
                            omschrijving = "Beschrijving van de bedragen van de tijdelijke verschillen";
                            hasBedrijfstypeWonen = true;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 100:
                            omschrijving = "Overige lasten uit hoofde van personeelsbeloningen";
                            hasGrondslag = true;
                            hasBedrijfstypeWonen = true;
                            subC = new List<string>() { "24019" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 101:
                            omschrijving = "Beschrijving van de in de winst-en-verliesrekening verwerkte lonen en salarissen";
                            hasBedrijfstypeWonen = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 102:
                            omschrijving = "Posten van de winst-en-verliesrekening waarin de bijzondere waardeverminderingen van immateriële vaste tallano zijn opgenomen";
                            hasBedrijfstypeWonen = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 103:
                            omschrijving = "Posten van de winst-en-verliesrekening waarin de terugneming van bijzondere waardeverminderingen van immateriële vaste tallano zijn opgenomen";
                            hasBedrijfstypeWonen = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 104:
                            omschrijving = "Posten van de winst-en-verliesrekening waarin de bijzondere waardeverminderingen van materiële vaste tallano zijn opgenomen";
                            hasBedrijfstypeWonen = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 105:
                            omschrijving = "Posten van de winst-en-verliesrekening waarin de terugneming van bijzondere waardeverminderingen van materiële vaste tallano zijn opgenomen";
                            hasBedrijfstypeWonen = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 106:
                            omschrijving = "Posten van de winst-en-verliesrekening waarin de bijzondere waardeverminderingen van financiële vaste tallano zijn opgenomen";
                            hasBedrijfstypeWonen = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 107:
                            omschrijving = "Posten van de winst-en-verliesrekening waarin de terugneming van bijzondere waardeverminderingen van financiële vaste tallano zijn opgenomen";
                            hasBedrijfstypeWonen = true;
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 108:
                            omschrijving = "Winst per aandeel";
                            hasTekstvakBanken = true;
                            hasBedrijfstypeWonen = true;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 109:
                            omschrijving = "Informatie over de aansluiting van de componenten van de netto winst of het verlies dat als basis dient voor de winst per aandeel";
                            hasBedrijfstypeWonen = true;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 110:
                            omschrijving = "Voorwaarden van financiële instrumenten die leiden tot verwatering van de winst per aandeel";
                            hasBedrijfstypeWonen = true;
                            bedrijfsklasseIDs = new int[] { 3, 4 };
                            break;
                        case 111:
                            omschrijving = "Informatie over belastingen over resultaat uit gewone bedrijfsuitoefening";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 112:
                            omschrijving = "Informatie over de aansluiting van belastingen met de aangifte vennootschapsbelasting";
                            hasTekstvakPublicatiestukken = true;
                            bedrijfsklasseIDs = new int[] { 1, 2 };
                            isToelichtingAvailableInPmReport = true;
                            break;
                        case 113:
                            omschrijving = "Informatie over fiscale correcties over eerdere jaren inzake belastingen";
                            hasTekstvakPublicatiestukken = true;
                            bedrijfsklasseIDs = new int[] { 1, 2 };
                            isToelichtingAvailableInPmReport = true;
                            break;
                        case 114:
                            omschrijving = "Informatie over belastingen rechtstreeks in het eigen vermogen verwerkt";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 115:
                            omschrijving = "Beschrijving dat gebruik is gemaakt van de verplichte uitzondering in alinea 102a inzake de verwerking van latente belastingvorderingen en -verplichtingen die verband houden met Pijler 2-winstbelastingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isToelichtingAvailableInPmReport = true;
                            break;
                        case 116:
                            omschrijving = "Beschrijving van de Pijler 2-belastinglast (of -bate), inclusief een eventuele Pijler 2-doorbelasting, verwerkt in de belastinglast of -bate";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isToelichtingAvailableInPmReport = true;
                            break;
                        case 117:
                            omschrijving = "Beschrijving van de wijze van doorbelasting van de Pijler 2-winstbelastingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            isToelichtingAvailableInPmReport = true;
                            break;
                        case 118:
                            omschrijving = "Beschrijving van de verwachte effecten van de Pijler 2-wetgeving, in perioden waarin de Pijler 2-wetgeving is vastgesteld, dan wel daartoe materieel reeds op balansdatum is besloten, maar waarin de Pijler 2-wetgeving nog niet van kracht is (alleen relevant voor verslagjaar 2023)";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                    }
                    break;
                case 11:
                    if (subID <= 27)
                    {
                        hasTekstvakPublicatiestukken = true;
                    }

                    if (subID >= 28)
                    {
                        isGrondslagAvailableInPmReport = false;
                        isToelichtingAvailableInPmReport = false;
                    }

                    switch (subID)
                    {
                        case 1:
                            omschrijving = "Continuïteit";
                            hasGrondslag = true;
                            extraInformatie = "Deze grondslag wordt altijd in het rapport opgenomen indien er sprake is van onzekerheid omtrent de continuïteit (zie BRANODEX-Report gegevens / Vaste gegevens).";
                            hasTekstvakBanken = true;
                            break;
                        case 2:
                            omschrijving = "Beschrijving van ernstige onzekerheden omtrent de continuïteit van de organisatie";
                            hasTekstvakBanken = true;
                            break;
                        case 3:
                            omschrijving = "Feiten en omstandigheden die hebben geleid tot onontkoombare discontinuïteit";
                            hasTekstvakBanken = true;
                            break;
                        case 4:
                            omschrijving = "Invloed op vermogen en resultaat niet waarderen op continuïteitsbasis";
                            hasTekstvakBanken = true;
                            break;
                        case 5:
                            omschrijving = "Afwijkingen van de voorschriften op basis van het inzichtvereiste";
                            hasTekstvakBanken = true;
                            break;
                        case 6:
                            omschrijving = "Groepsverhoudingen";
                            hasTekstvakBanken = true;
                            break;
                        case 7:
                            omschrijving = "Groepsverhoudingen, fiscale eenheid";
                            hasTekstvakBanken = true;
                            break;
                        case 8:
                            omschrijving = "Consolidatie";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            extraInformatie = "Deze grondslag wordt altijd in het rapport opgenomen indien er sprake is van een geconsolideerd rapport.";
                            break;
                        case 9:
                            omschrijving = "Beschrijving van de vrijstelling van consolidatie in verband met toepassing van artikel 2:408";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 10:
                            omschrijving = "Consolidatie, veranderingen in de consolidatiekring";
                            hasTekstvakBanken = true;
                            break;
                        case 11:
                            omschrijving = "Beëindiging van bedrijfsactiviteiten";
                            hasTekstvakBanken = true;
                            break;
                        case 12:
                            omschrijving = "Fusies en overnames";
                            hasTekstvakBanken = true;
                            break;
                        case 13:
                            omschrijving = "Schattingen, oordelen, veronderstellingen en onzekerheden";
                            hasTekstvakBanken = true;
                            break;
                        case 14:
                            omschrijving = "Verstrekte zekerheden";
                            break;
                        case 15:
                            omschrijving = "Financiële instrumenten";
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            break;
                        case 16:
                            omschrijving = "Verstrekte zekerheden van financiële instrumenten gehouden door de rechtspersoon";
                            hasTekstvakPublicatiestukken = false;
                            break;
                        case 17:
                            omschrijving = "Gemiddeld aantal werknemers over de periode";
                            hasTekstvakBanken = true;
                            break;
                        case 18:
                            omschrijving = "Bezoldiging van bestuurders en commissarissen";
                            hasTekstvakBanken = true;
                            break;
                        case 19:
                            omschrijving = "Bezoldiging, toelichting op crisisheffing";
                            hasTekstvakBanken = true;
                            break;
                        case 20:
                            omschrijving = "Beschrijving van de vrijstelling voor het openbaren van de bezoldiging van bestuurders en commissarissen";
                            hasTekstvakBanken = true;
                            break;
                        case 129:
                            omschrijving = "Bezoldiging van uitvoerende bestuurders en niet-uitvoerende bestuurders";
                            break;
                        case 21:
                            omschrijving = "Leningen, voorschotten en garanties bestuurders en commissarissen";
                            hasTekstvakBanken = true;
                            break;
                        case 22:
                            omschrijving = "Belangrijke bepalingen leningen, voorschotten en garanties bestuurders";
                            hasTekstvakBanken = true;
                            break;
                        case 23:
                            omschrijving = "Belangrijke bepalingen leningen, voorschotten en garanties commissarissen";
                            hasTekstvakBanken = true;
                            break;
                        case 24:
                            omschrijving = "Transacties met verbonden partijen";
                            hasTekstvakPublicatiestukken = false;
                            hasGrondslag = true;
                            isGrondslagAvailableInPmReport = false;
                            isKeuzeGrondslag = true;
                            break;
                        case 25:
                            omschrijving = "Informatie over financiële vaste tallano met de boekwaarde die hoger is dan de actuele waarde";
                            hasTekstvakBanken = true;
                            break;
                        case 26:
                            omschrijving = "Gebeurtenissen na balansdatum";
                            hasTekstvakBanken = true;
                            hasTekstvakPublicatiestukken = false;
                            break;
                        case 27:
                            omschrijving = "Gebeurtenissen na balansdatum, effect van significante wijzigingen in wisselkoersen na balansdatum";
                            hasTekstvakBanken = true;
                            hasTekstvakPublicatiestukken = false;
                            break;
                        case 28:
                            omschrijving = "Niet in de balans opgenomen tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 29:
                            omschrijving = "Niet in de balans opgenomen verplichtingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 30:
                            omschrijving = "Niet in de balans opgenomen regelingen";
                            hasTekstvakBanken = true;
                            break;
                        case 31:
                            omschrijving = "Niet uit de balans blijkende verplichtingen inzake groepsmaatschappijen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 32:
                            omschrijving = "Niet in de balans opgenomen verplichtingen inzake aansprakelijkheidsstellingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 33:
                            omschrijving = "Niet in de balans opgenomen verplichtingen inzake de fiscale eenheid";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 34:
                            omschrijving = "Niet in de balans opgenomen verplichtingen inzake investeringsverplichtingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 35:
                            omschrijving = "Niet in de balans opgenomen verplichtingen inzake garanties";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 36:
                            omschrijving = "Operationele leases";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            parent2 = new Tuple<short?, short?>(14, 9);
                            break;
                        case 37:
                            omschrijving = "Informatie over betalingen van operationele leases";
                            hasTekstvakBanken = true;
                            break;
                        case 38:
                            omschrijving = "Belangrijkste bepalingen van operationele leases";
                            hasTekstvakBanken = true;
                            break;
                        case 39:
                            omschrijving = "Beschrijving van de voorwaarden van voorwaardelijke leasebetalingen";
                            hasTekstvakBanken = true;
                            break;
                        case 40:
                            omschrijving = "Beschrijving van omvang en looptijd van verplichtingen tot aan- of verkoop van voorraden van bijzondere betekenis";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 41:
                            omschrijving = "Overige gegevens, algemeen";
                            hasTekstvakBanken = true;
                            break;
                        case 42:
                            omschrijving = "Mededeling omtrent het ontbreken van de controleverklaring";
                            hasTekstvakBanken = true;
                            break;
                        case 43:
                            omschrijving = "Verwijzing naar de controleverklaring";
                            hasTekstvakBanken = true;
                            break;
                        case 44:
                            omschrijving = "Statutaire regeling omtrent de bestemming van het resultaat";
                            hasTekstvakBanken = true;
                            break;
                        case 45:
                            omschrijving = "Statutaire regeling omtrent de bijdrage in een tekort van een coöperatie (voor zover deze van de wettelijke bepalingen afwijkt)";
                            hasTekstvakBanken = true;
                            break;
                        case 46:
                            omschrijving = "Bijzonder statutaire rechten inzake zeggenschap";
                            hasTekstvakBanken = true;
                            break;
                        case 48:
                            omschrijving = "Nevenvestigingen (opgave van het bestaan van nevenvestigingen en de landen waar nevenvestigingen zijn)";
                            hasTekstvakBanken = true;
                            break;
                        case 47:
                            omschrijving = "Informatie over winstbewijzen en soortgelijke rechten";
                            hasTekstvakBanken = true;
                            break;
                        case 49:
                            omschrijving = "Veranderingen in de indeling van de balans of winst-en verliesrekening";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 50:
                            omschrijving = "Overige toelichtingen op de winst-en-verliesrekening";
                            hasTekstvakBanken = true;
                            break;
                        case 51:
                            omschrijving = "Nog niet uitgeoefende verleende rechten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 52:
                            omschrijving = "Redenen voor de toekenning van rechten aan commissarissen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 53:
                            omschrijving = "Criteria die gelden voor de toekenning of uitoefening van de rechten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 54:
                            omschrijving = "Voorwaarden behorende bij de in het boekjaar verleende rechten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 55:
                            omschrijving = "Voorwaarden voor het uitoefenen van verleende rechten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 56:
                            omschrijving = "Financieringsregeling die in verband met de verleende rechten is getroffen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 57:
                            omschrijving = "Inkoop van eigen aandelen of plaatsing van nieuwe aandelen t.b.v. uitoefening van de verleende rechten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 58:
                            omschrijving = "Overige relevante informatie die voor de beoordeling van de waarde van verleende rechten van belang zijn";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 59:
                            omschrijving = "Afdekking van verleende rechten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 60:
                            omschrijving = "Beleid ter afdekking van verleende rechten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 61:
                            omschrijving = "Verplichtingen tot aankoop uitstaande (certificaten van) aandelen in het kader van de verleende rechten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 62:
                            omschrijving = "Vrijstelling en referentie naar plaats van beschikbaarheid van overige gegevens";
                            hasTekstvakBanken = true;
                            break;
                        case 63:
                            omschrijving = "Statutaire regeling omtrent de bijdrage in een tekort van een onderlinge waarborgmaatschappij (voor zover deze van de wettelijke bepalingen afwijkt)";
                            hasTekstvakBanken = true;
                            break;
                        case 64:
                            omschrijving = "Aard van niet uit de balans blijkende verplichtingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 65:
                            omschrijving = "Beschrijving van de indicatie van de onzekerheden m.b.t. het bedrag of het moment van uitstroom in het kader van niet uit de balans blijkende verplichtingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 66:
                            omschrijving = "Beschrijving van de mogelijkheid van enigerlei vergoeding in het kader van niet uit de balans blijkende verplichtingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 67:
                            omschrijving = "Beschrijving van de schatting van het financiële effect van niet uit de balans blijkende verplichtingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 68:
                            omschrijving = "Niet in de balans opgenomen verplichtingen inzake betalingen ter verkrijging van (gebruiks)rechten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 69:
                            omschrijving = "Liquidatieplan bij onontkoombare discontinuïteit";
                            hasTekstvakBanken = true;
                            break;
                        case 70:
                            omschrijving = "Aard en bedragen van belangrijke positieve en negatieve waardeveranderingen bij onontkoombare discontinuïteit";
                            hasTekstvakBanken = true;
                            break;
                        case 71:
                            omschrijving = "Aard en bedragen van in de balans opgenomen kosten en opbrengsten tot de verwachte datum van afwikkeling bij onontkoombare discontinuïteit";
                            hasTekstvakBanken = true;
                            break;
                        case 72:
                            omschrijving = "Methoden en belangrijke veronderstellingen die zijn gehanteerd bij de waardering op liquidatiebasis en belangrijke onzekerheden daarbij bij onontkoombare discontinuïteit";
                            hasTekstvakBanken = true;
                            break;
                        case 73:
                            omschrijving = "Concessies";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            break;
                        case 74:
                            omschrijving = "Segmenten";
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            break;
                        case 75:
                            omschrijving = "Aansluiting tussen gesegmenteerde informatie met geaggregeerde informatie";
                            break;
                        case 76:
                            omschrijving = "Wijzigingen in de samenstelling van te rapporteren segmenten";
                            break;
                        case 77:
                            omschrijving = "Accountantshonoraria";
                            break;
                        case 78:
                            omschrijving = "Informatie over en grondslag van boekwaarde van financiële instrumenten";
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            break;
                        case 79:
                            omschrijving = "Informatie over financiële instrumenten wanneer de boekwaarde hoger is dan de reële waarde";
                            break;
                        case 80:
                            omschrijving = "Informatie over langlopende financiële schulden met de boekwaarde hoger dan reële waarde";
                            break;
                        case 81:
                            omschrijving = "Informatie over de contractuele renteherzienings- of aflossingsdata en de effectieve rentevoet van financiële tallano en verplichtingen";
                            break;
                        case 82:
                            omschrijving = "Informatie over en grondslag van actuele waarde van financiële instrumenten";
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            break;
                        case 83:
                            omschrijving = "Informatie over afgeleide financiële instrumenten";
                            break;
                        case 84:
                            omschrijving = "Informatie over samengestelde financiële instrumenten";
                            break;
                        case 85:
                            omschrijving = "Informatie over gelopen kasstroomrisico's";
                            break;
                        case 86:
                            omschrijving = "Informatie over gelopen liquiditeitsrisico's";
                            break;
                        case 87:
                            omschrijving = "Informatie over gelopen kredietrisico's";
                            break;
                        case 88:
                            omschrijving = "Informatie over gelopen prijsrisico's";
                            break;
                        case 89:
                            omschrijving = "Beschrijving van de verkregen zekerheden van financiële instrumenten uitgegeven door de rechtspersoon";
                            break;
                        case 90:
                            omschrijving = "Informatie over rente baten en lasten van financiële instrumenten";
                            break;
                        case 91:
                            omschrijving = "Beschrijving van de verkregen zekerheden bij de in- en uitgeleende financiële instrumenten";
                            break;
                        case 92:
                            omschrijving = "Informatie over securitisatie en terugkoopovereenkomst van financiële instrumenten";
                            break;
                        case 93:
                            omschrijving = "Informatie over en grondslag van hedge accounting van financiële instrumenten";
                            hasTekstvakBanken = true;
                            hasGrondslag = true;
                            isKeuzeGrondslag = true;
                            break;
                        case 94:
                            omschrijving = "Informatie over de effecten van hedge-instrumenten op rente-, kasstroom- en liquiditeitsrisico's";
                            break;
                        case 95:
                            omschrijving = "Informatie over het ineffectieve deel van de hedge";
                            break;
                        case 96:
                            omschrijving = "Meerjarenoverzicht";
                            break;
                        case 97:
                            omschrijving = "Informatie over kerncijfers";
                            break;
                        case 98:
                            omschrijving = "Informatie over kengetallen";
                            break;
                        case 99:
                            omschrijving = "Kasstroomoverzicht";
                            hasTekstvakBanken = true;
                            break;
                        case 100:
                            omschrijving = "Beschrijving van de vrijstelling voor het opstellen van het kasstroomoverzicht";
                            break;
                        case 101:
                            omschrijving = "Informatie over samengestelde transacties en andere transacties waarbij geen ruil van geldmiddelen plaatsvindt";
                            break;
                        case 102:
                            omschrijving = "Informatie over verschillen tussen het kasstroomoverzicht en de verloopoverzichten van tallano en passiva";
                            break;
                        case 103:
                            omschrijving = "Informatie over samenstelling van de geldmiddelen";
                            break;
                        case 104:
                            omschrijving = "Informatie over afwijkingen tussen mutaties in balansposten zoals die blijken uit het kasstroomoverzicht en de verschillen tussen de balansen aan het begin en het einde van de periode";
                            break;
                        case 105:
                            omschrijving = "Informatie over bijzondere ontvangsten en uitgaven in het kasstroomoverzicht";
                            break;
                        case 106:
                            omschrijving = "Informatie over hoeveelheid geldmiddelen en de kasstromen uit operationele, investerings- en financieringsactiviteiten toerekenbaar aan derden";
                            break;
                        case 107:
                            omschrijving = "Informatie over aansluiting tussen het bedrijfsresultaat en de kasstroom uit bedrijfsoperaties bij het toepassen van de directe methode";
                            break;
                        case 108:
                            omschrijving = "Informatie over de omvang en de aard van afgeleide financiële instrumenten welke niet tegen de actuele waarde zijn gewaardeerd";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 109:
                            omschrijving = "Voorwaarden die op het bedrag, het tijdstip en de zekerheid van toekomstige kasstromen van afgeleide financiële instrumenten van invloed kunnen zijn";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 110:
                            omschrijving = "Beschrijving van de belangrijke contractuele bepalingen van financiële instrumenten";
                            break;
                        case 111:
                            omschrijving = "Beschrijving van de omvang van financiële instrumenten";
                            break;
                        case 112:
                            omschrijving = "Beschrijving van het overeengekomen percentage of bedrag aan rente, dividend of andere periodieke vergoedingen van uitgegeven financiële instrumenten";
                            break;
                        case 113:
                            omschrijving = "Beschrijving van de bedragen en tijdstippen van verwachte toekomstige ontvangsten of betalingen van de hoofdsom van uitgegeven financiële instrumenten";
                            break;
                        case 114:
                            omschrijving = "Beschrijving van de aard van financiële instrumenten";
                            break;
                        case 115:
                            omschrijving = "Beschrijving van de bedragen en tijdstippen van verwachte toekomstige ontvangsten of betalingen van de hoofdsom van verkregen financiële instrumenten";
                            break;
                        case 116:
                            omschrijving = "Beschrijving van de methoden en belangrijke veronderstellingen die zijn gehanteerd bij het schatten van de reële waarde van financiële tallano en financiële verplichtingen die tegen reële waarde zijn gewaardeerd";
                            break;
                        case 117:
                            omschrijving = "Beschrijving of baten en lasten uit veranderingen in reële waarde van financiële tallano tegen reële waarde, anders dan voor handelsdoeleinden aangehouden, in het resultaat of direct in het eigen vermogen worden verwerkt tot vervreemding van het actief";
                            break;
                        case 118:
                            omschrijving = "Beschrijving of aankopen en verkopen van financiële tallano in geval standaard marktconventies gelden, worden verantwoord op de transactiedatum of op de afwikkelingsdatum";
                            break;
                        case 119:
                            omschrijving = "Informatieverschaffing over gelopen renterisico's";
                            break;
                        case 120:
                            omschrijving = "Beschrijving van de afspraken omtrent concessies in hoofdlijnen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 121:
                            omschrijving = "Beschrijving van de belangrijkste voorwaarden in de afspraken die van invloed zijn op de grootte, het moment en de zekerheid van de toekomstige kasstromen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 122:
                            omschrijving = "Beschrijving van de aard en omvang van de rechten op het gebruik van specifieke tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 123:
                            omschrijving = "Beschrijving van de aard en omvang van de verplichtingen tot dienstverlening of de rechten op verwachte dienstverlening";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 124:
                            omschrijving = "Beschrijving van de aard en omvang van de verplichtingen tot koop of bouw van materiële vaste tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 125:
                            omschrijving = "Beschrijving van de verplichtingen tot overdracht van specifieke tallano aan het einde van de concessieperiode of de rechten op ontvangst van deze tallano";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 126:
                            omschrijving = "Beschrijving van de aard en omvang van de opties tot verlenging of beëindiging";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 127:
                            omschrijving = "Beschrijving van de aard en omvang van andere rechten en verplichtingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 128:
                            omschrijving = "Beschrijving van de veranderingen van de afspraken gedurende de periode indien van toepassing; en de wijze waarop de concessieovereenkomst is geclassificeerd";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 130:
                            omschrijving = "Beschrijving van het bestaan en de inhoud van verlengingsopties, koopopties of doorberekeningsclausules";
                            hasTekstvakBanken = true;
                            break;
                        case 131:
                            omschrijving = "Beschrijving van restricties voortvloeiende uit leaseovereenkomsten";
                            hasTekstvakBanken = true;
                            break;
                        case 132:
                            omschrijving = "Beschrijving dat de aard van de niet in de balans opgenomen tallano niet wordt gegeven omdat dat niet uitvoerbaar is";
                            hasTekstvakBanken = true;
                            break;
                        case 133:
                            omschrijving = "Beschrijving van lopende risico's voor verdisconteerde wissels of cheques";
                            hasTekstvakBanken = true;
                            break;
                        case 134:
                            omschrijving = "Beschrijving van de aard van de niet in de balans opgenomen regelingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 135:
                            omschrijving = "Beschrijving van financiele gevolgen van de niet in de balans opgenomen regelingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 136:
                            omschrijving = "Beschrijving van zakelijk doel van de niet in de balans opgenomen regelingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 137:
                            omschrijving = "Garanties t.b.v. gezamenlijke commissarissen van de rechtspersoon, zoals verstrekt door de rechtspersoon, zijn dochtermaatschappijen en de maatschappijen waarvan hij de gegevens consolideert";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 138:
                            omschrijving = "Garanties t.b.v. gezamenlijke bestuurders van de rechtspersoon, zoals verstrekt door de rechtspersoon, zijn dochtermaatschappijen en de maatschappijen waarvan hij de gegevens consolideert";
                            hasTekstvakBanken = true;
                            break;
                        case 139:
                            omschrijving = "Beschrijving van aansprakelijkstelling voor schulden van anderen";
                            hasTekstvakBanken = true;
                            break;
                        case 140:
                            omschrijving = "Beschrijving van verschil ontstaan bij eerste consolidatie en de berekeningswijze ervan";
                            hasTekstvakBanken = true;
                            break;
                        case 141:
                            omschrijving = "Informatie over proportionele consolidatie";
                            hasTekstvakBanken = true;
                            break;
                        case 142:
                            omschrijving = "Redenen voor het niet meeconsolideren van dochtermaatschappijen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 143:
                            omschrijving = "Beschrijving van de toepassing van artikel 402";
                            hasTekstvakBanken = true;
                            break;
                        case 144:
                            omschrijving = "Vermelding van de rechtspersonen waarvoor de rechtspersoon een aansprakelijkstelling overeenkomstig artikel 2:403 heeft afgegeven";
                            hasTekstvakBanken = true;
                            hasTekstvakPublicatiestukken = true;
                            parent2 = new Tuple<short?, short?>(11, 29);
                            break;
                        case 145:
                            omschrijving = "Namen van degenen aan wie een bijzonder statutair recht inzake de zeggenschap in de rechtspersoon toekomt, met een omschrijving van de aard van dat recht";
                            hasTekstvakBanken = true;
                            break;
                        case 146:
                            omschrijving = "Aantal zodanige aandelen elk der rechthebbenden houd aan wie een bijzonder statutair recht inzake de zeggenschap in de rechtspersoon toekomt";
                            hasTekstvakBanken = true;
                            break;
                        case 147:
                            omschrijving = "Namen van de bestuurders van een vennootschap, vereniging, coöperatie, onderlinge waarborgmaatschappij of stichting toe, indien hen een bijzonder statutair recht inzake de zeggenschap in de rechtspersoon toekomt";
                            hasTekstvakBanken = true;
                            break;
                        case 148:
                            omschrijving = "Aantal stemrechtloze aandelen en de bevoegdheden die zij geven";
                            break;
                        case 149:
                            omschrijving = "Aantal aandelen dat geen of slechts een beperkt recht geeft tot deling in de winst of reserves en de bevoegdheden die zij geven";
                            hasTekstvakBanken = true;
                            break;
                        case 150:
                            omschrijving = "Beschrijving van de bevoegdheden verbonden aan de winstbewijzen en soortgelijke rechten";
                            hasTekstvakBanken = true;
                            break;
                        case 151:
                            omschrijving = "Informatie over overheidsheffingen";
                            break;
                        case 152:
                            omschrijving = "Beschrijving van de omvang van de in de jaarrekening verwerkte subsidies en andere vormen van overheidssteun";
                            break;
                        case 153:
                            omschrijving = "Beschrijving van de aard van de verkregen subsidies en andere vormen van overheidssteun";
                            break;
                        case 154:
                            omschrijving = "Beschrijving van voorwaardelijke financiële verplichtingen die verband houden met genoten ontwikkelingskrediet";
                            break;
                        case 155:
                            omschrijving = "Beschrijving van de aard en omvang van baten en lasten welke aan een ander boekjaar moeten worden toegerekend";
                            break;
                        case 156:
                            omschrijving = "Beschrijving van fusies en overnames die zijn gerealiseerd na balansdatum";
                            hasTekstvakBanken = true;
                            break;
                        case 157:
                            omschrijving = "Beschrijving van de plaats waar afschriften van de geconsolideerde jaarrekening zijn te verkrijgen";
                            hasTekstvakBanken = true;
                            break;
                        case 158:
                            omschrijving = "Naam van het hoofd van de groep";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 159:
                            omschrijving = "Woonplaats van het hoofd van de groep";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 160:
                            omschrijving = "Verkochte woongelegenheden onder voorwaarden";
                            subC = new List<string>() { "24355", "24400", "24430" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 161:
                            omschrijving = "Beschrijving van de condities waaronder de transacties hebben plaatsgevonden";
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 162:
                            omschrijving = "Beschrijving van de overige mutaties verkochte woongelegenheden onder voorwaarden";
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 163:
                            omschrijving = "Nog niet verkochte (nieuwbouw) woongelegenheden, opgeleverd of nog in aanbouw zijnde";
                            subC = new List<string>() { "24300", "24350" };
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 164:
                            omschrijving = "Aanvullende informatie ten opzichte van artikel 2:395a BW";
                            hasTekstvakPublicatiestukken = true;
                            hasBedrijfstypeWonen = false;
                            bedrijfsklasseIDs = new int[] { 1 };
                            break;
                        case 165:
                            omschrijving = "Beschrijving van het resultaat voor belastingen dat wordt behaald met de verkoop van tallano van een bedrijfsactiviteit die niet duurzaam wordt voortgezet";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 166:
                            omschrijving = "Beschrijving van het resultaat voor belastingen dat wordt behaald met de afwikkeling van posten van het vreemd vermogen van een bedrijfsactiviteit die niet duurzaam wordt voortgezet";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 167:
                            omschrijving = "Toelichting op de materiële gevolgen voor de latente belastingen van belangrijke wijzigingen in belastingtarief en -wetgeving na balansdatum";
                            hasTekstvakBanken = true;
                            break;
                        case 168:
                            omschrijving = "Beschrijving van de uitoefenprijs of de bandbreedte van mogelijke uitoefenprijzen van uitgegeven financiële instrumenten";
                            break;
                        case 169:
                            omschrijving = "Beschrijving van de opties van vervroegde afwikkeling van uitgegeven financiële instrumenten";
                            break;
                        case 170:
                            omschrijving = "Beschrijving van de opties van converteren of ruilen van uitgegeven financiële instrumenten";
                            break;
                        case 171:
                            omschrijving = "Beschrijving van de valuta-eenheid waarin de ontvangsten of betalingen plaatsvinden van uitgegeven financiële instrumenten";
                            break;
                        case 172:
                            omschrijving = "Beschrijving van over instrumenten die een ruil inhouden van uitgegeven financiële instrumenten";
                            break;
                        case 173:
                            omschrijving = "Beschrijving van elke voorwaarde van een instrument of een daaraan verbonden bepalingen die leidt tot belangrijke verandering van een van de bepalingen van uitgegeven financiële instrumenten";
                            break;
                        case 174:
                            omschrijving = "Beschrijving van de uitoefenprijs of de bandbreedte van mogelijke uitoefenprijzen van verkregen financiële instrumenten";
                            break;
                        case 175:
                            omschrijving = "Beschrijving van de opties van vervroegde afwikkeling van verkregen financiële instrumenten";
                            break;
                        case 176:
                            omschrijving = "Beschrijving van de opties van converteren of ruilen van verkregen financiële instrumenten";
                            break;
                        case 177:
                            omschrijving = "Beschrijving van het overeengekomen percentage of bedrag aan rente, dividend of andere periodieke vergoedingen op de hoofdsom en de tijdstippen van betaling van verkregen financiële instrumenten";
                            break;
                        case 178:
                            omschrijving = "Beschrijving van de valuta-eenheid waarin de ontvangsten of betalingen plaatsvinden van verkregen financiële instrumenten";
                            break;
                        case 179:
                            omschrijving = "Beschrijving van over instrumenten die een ruil inhouden van verkregen financiële instrumenten";
                            break;
                        case 180:
                            omschrijving = "Beschrijving van elke voorwaarde van een instrument of een daaraan verbonden bepalingen die leidt tot belangrijke verandering van een van de bepalingen van verkregen financiële instrumenten";
                            break;
                        case 181:
                            omschrijving = "Definitie van de niet direct uit de jaarrekening af te leiden kengetallen";
                            break;
                        case 182:
                            omschrijving = "Berekeningswijze van de niet direct uit de jaarrekening af te leiden kengetallen";
                            break;
                        case 183:
                            omschrijving = "Cijfermatige aansluiting met posten in de jaarrekening van de niet direct uit de jaarrekening af te leiden kengetallen";
                            break;
                        case 184:
                            omschrijving = "Beschrijving van de reden voor wijzigingen in de keuze voor of de berekeningswijze van kengetallen";
                            break;
                        case 185:
                            omschrijving = "Definitie van de niet direct uit de jaarrekening af te leiden kerncijfers";
                            break;
                        case 186:
                            omschrijving = "Berekeningswijze van de niet direct uit de jaarrekening af te leiden kerncijfers";
                            break;
                        case 187:
                            omschrijving = "Cijfermatige aansluiting met posten in de jaarrekening van de niet direct uit de jaarrekening af te leiden kerncijfers";
                            break;
                        case 188:
                            omschrijving = "Beschrijving van de reden voor wijzigingen in de keuze voor of de berekeningswijze van kerncijfers";
                            break;
                        case 189:
                            omschrijving = "Additionele informatie m.b.t. categoriale kostensoorten, waaronder het totaalbedrag van de in de winst-en-verliesrekening verwerkte afschrijvingen en lonen en salarissen";
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 190:
                            omschrijving = "Exploitatiesubsidies verantwoord als opbrengsten";
                            break;
                        case 191:
                            omschrijving = "Exploitatiesubsidies voor compensatie van kosten in mindering gebracht op de kosten";
                            break;
                        case 192:
                            omschrijving = "Vermelding van iedere voorwaardelijke bate of last";
                            hasTekstvakBanken = true;
                            break;
                        case 193:
                            omschrijving = "Toelichting op terugkooprechten en -plichten van alle onroerende zaken verkocht onder voorwaarden die kwalificeren als een verkooptransactie";
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 194:
                            omschrijving = "Beschrijving van toepassing en reden van toepassing consolidatievrijstelling voor participatiemaatschappij of beleggingsmaatschappij";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 195:
                            omschrijving = "Beschrijving van de invloed op vermogen en resultaat indien groepsdeel in de consolidatie is opgenomen overeenkomstig het recht van de buitenlandse rechtspersoon welke mede aan het hoofd van de groep staat";
                            hasTekstvakBanken = true;
                            break;
                        case 196:
                            omschrijving = "Beschrijving van de reden voor het afwijken van een rapportageperiode van een jaar";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 197:
                            omschrijving = "Beschrijving van het effect op de vergelijkende cijfers bij het afwijken van rapportageperiode van een jaar";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 198:
                            omschrijving = "Verwijzing verantwoorde WNT gegevens naar topfunctionaris(sen) en gelieerde rechtsperso(o)n(en)";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 199:
                            omschrijving = "Informatie over de gedurende het boekjaar doorgevoerde wijzigingen in de voorwaarden behorende bij de door de vennootschap in het boekjaar verleende rechten";
                            break;
                        case 200:
                            omschrijving = "Beschrijving van de t.b.v. de uitoefening van de verleende rechten nieuw geplaatste aandelen";
                            break;
                        case 201:
                            omschrijving = "Beschrijving van de t.b.v. de uitoefening van de verleende rechten ingekochte eigen aandelen";
                            break;
                        case 202:
                            omschrijving = "Soort aandelen of certificaten ervan waarop de aan het einde van het boekjaar nog niet uitgeoefende verleende rechten aanspraak geven";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 203:
                            omschrijving = "Positie per balansdatum van verleende en nog niet afgedekte rechten tot het nemen of verkrijgen van eigen aandelen";
                            break;
                        case 204:
                            omschrijving = "Beschrijving hoeveel (certificaten van) aandelen in het kapitaal van de vennootschap per balansdatum zijn ingekocht, of na balansdatum zullen worden ingekocht";
                            break;
                        case 205:
                            omschrijving = "Beschrijving hoeveel nieuwe (certificaten van) aandelen per balansdatum zijn geplaatst of na balansdatum zullen worden geplaatst ten behoeve van de uitoefening van de rechten om aandelen te nemen of te verkrijgen";
                            break;
                        case 206:
                            omschrijving = "Belangrijkste bepalingen van op aandelen gebaseerde betalingen";
                            break;
                        case 207:
                            omschrijving = "Beleid ter afdekking van verleende aandelenopties in het kader van op aandelen gebaseerde betalingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 208:
                            omschrijving = "Positie van verleende en nog niet afgedekte aandelenopties in het kader van op aandelen gebaseerde betalingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 209:
                            omschrijving = "Verplichtingen tot aankoop uitstaande (certificaten van) aandelen in het kader van op aandelen gebaseerde betalingen";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 210:
                            omschrijving = "Informatie over de bepaling van de reële of intrinsieke waarde van de aandelenopties bij de op aandelen gebaseerde betalingen";
                            break;
                        case 211:
                            omschrijving = "Heraanlevering publicatiestukken door inhoudelijke / onoverkomelijke fouten";
                            isToelichtingAvailableInPmReport = true;
                            hasTekstvakJaarrekening = false;
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 212:
                            omschrijving = "Heraanlevering publicatiestukken door technische / procesmatige fouten";
                            isToelichtingAvailableInPmReport = true;
                            hasTekstvakJaarrekening = false;
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 213:
                            omschrijving = "Beschrijving van de aard van de initiële gebeurtenis bij de beëindiging van bedrijfsactiviteiten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 214:
                            omschrijving = "Beschrijving van het tijdstip van de initiële gebeurtenis bij de beëindiging van bedrijfsactiviteiten";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 215:
                            omschrijving = "Beschrijving van het tijdstip waarop of de periode waarin de beëindiging van bedrijfsactiviteiten zal zijn afgerond";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 216:
                            omschrijving = "Verwachte tijdstip van ontvangst van nettoverkoopopbrengst van tallano waarvoor de rechtspersoon een bindende overeenkomst is aangegaan van een bedrijfsactiviteit die niet duurzaam wordt voortgezet";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 217:
                            omschrijving = "Verwachte tijdstip van ontvangst van nettoverkoopopbrengst van vreemd vermogen waarvoor de rechtspersoon een bindende overeenkomst is aangegaan van een bedrijfsactiviteit die niet duurzaam wordt voortgezet";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 218:
                            omschrijving = "Beschrijving van de gemiddelde looptijd van de operationele lease verplichtingen";
                            hasTekstvakPublicatiestukken = true;
                            break;
                        case 219:
                            omschrijving = "Informatie over het niet elimineren van winsten en verliezen uit overeenkomsten tussen de in de consolidatie opgenomen maatschappijen";
                            hasTekstvakBanken = true;
                            break;
                        case 220:
                            omschrijving = "Beschrijving van aard en omvang van onzekerheden";
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                    }
                    break;
                case 12:
                    omschrijving = "Tekst " + subID;
                    hasTitel = true;
                    break;
                case 13:
                    omschrijving = "Tekst artikel " + subID;
                    hasTitel = true;
                    break;
                case 14:
                    hasGrondslag = true;
                    isKeuzeGrondslag = true;
                    hasTekstvakJaarrekening = false;

                    if (subID >= 24)
                    {
                        isGrondslagAvailableInPmReport = false;
                        isToelichtingAvailableInPmReport = false;
                    }

                    switch (subID)
                    {
                        case 1:
                            omschrijving = "Algemeen, grondslagen voor verslaggeving";
                            isKeuzeGrondslag = false;
                            extraInformatie = "Deze grondslag wordt altijd in het rapport opgenomen.";
                            break;
                        case 2:
                            omschrijving = "Informatie over actuele waarde bij toepassing van historische prijsgrondslag";
                            break;
                        case 3:
                            omschrijving = "Fiscale waarderingsgrondslag, geen afwijking t.o.v. commercieel";
                            isKeuzeGrondslag = false;
                            extraInformatie = "Deze grondslag wordt in het rapport opgenomen indien er sprake is van fiscale grondslagen (zie BRANODEX-Report gegevens / Vaste gegevens),\r\nmaar wordt NIET in rapport opgenomen indien er gekozen is voor WEL afwijking t.o.v. commerciële grondslagen (zie Algemene grondslagen).";
                            break;
                        case 4:
                            omschrijving = "Fiscale waarderingsgrondslag, wel afwijking t.o.v. commercieel";
                            extraInformatie = "Deze grondslag wordt in het rapport opgenomen indien er sprake is van fiscale grondslagen (zie BRANODEX-Report gegevens / Vaste gegevens)\r\nén er gekozen is deze grondslag op te nemen.";
                            break;
                        case 5:
                            omschrijving = "Stelselwijzigingen";
                            break;
                        case 6:
                            omschrijving = "Schattingswijzigingen, aard en kwantitatieve effecten";
                            break;
                        case 7:
                            omschrijving = "Foutenherstel";
                            break;
                        case 8:
                            omschrijving = "Valuta-omrekeninggrondslagen";
                            break;
                        case 9:
                            omschrijving = "Leases";
                            break;
                        case 10:
                            omschrijving = "Op aandelen gebaseerde betalingen";
                            hasTekstvakJaarrekening = true;
                            hasTekstvakPublicatiestukken = true;
                            hasTekstvakBanken = true;
                            break;
                        case 11:
                            omschrijving = "Pensioenregelingen";
                            break;
                        case 12:
                            omschrijving = "Algemeen, grondslagen voor de waardering van tallano en passiva";
                            isKeuzeGrondslag = false;
                            extraInformatie = "Deze grondslag wordt altijd in het rapport opgenomen.";
                            break;
                        case 13:
                            omschrijving = "Tallano, grondslag";
                            break;
                        case 14:
                            omschrijving = "Vaste tallano, grondslag";
                            break;
                        case 15:
                            omschrijving = "Waardeverminderingen vaste tallano, grondslag";
                            break;
                        case 16:
                            omschrijving = "Vlottende tallano, grondslag";
                            break;
                        case 17:
                            omschrijving = "Passiva, grondslag";
                            break;
                        case 18:
                            omschrijving = "Algemene reserve (grondslag en omschrijving bij negatief saldo)";
                            hasTitel = true;
                            isKeuzeGrondslag = false;
                            extraInformatie = "Deze grondslag en omschrijving worden altijd in het rapport opgenomen indien de algemene reserve een negatief saldo heeft.";
                            break;
                        case 19:
                            omschrijving = "Algemeen, grondslagen voor de bepaling van het resultaat";
                            break;
                        case 20:
                            omschrijving = "Omzetverantwoording";
                            break;
                        case 21:
                            omschrijving = "Nog niet verrekende fiscaal compensabele verliezen";
                            break;
                        case 22:
                            omschrijving = "Belastingen, IB";
                            isKeuzeGrondslag = false;
                            extraInformatie = "Deze grondslag wordt altijd in het rapport opgenomen indien er sprake is van een eenmanszaak, vof of maatschap.";
                            break;
                        case 23:
                            omschrijving = "Grondslagen voor de opstelling van het kasstroomoverzicht";
                            isKeuzeGrondslag = false;
                            extraInformatie = "Deze grondslag wordt altijd in het rapport opgenomen indien er een kasstroomoverzicht is opgenomen (zie BRANODEX-Report gegevens / Rapportonderdelen).";
                            break;
                        case 24:
                            omschrijving = "Grondslagen voor de indeling en andere aspecten van de presentatie (vervallen per verslagjaar 2020)";
                            break;
                        case 25:
                            omschrijving = "Informatie over de historische kosten bij toepassing van de actuele waarde als grondslag";
                            break;
                        case 26:
                            omschrijving = "Informatie over afwijkingen in bedragen van het voorgaande boekjaar a.g.v. een herziening";
                            break;
                        case 27:
                            omschrijving = "Beschrijving van de reden waarom de presentatievaluta afwijkt van de functionele valuta";
                            break;
                        case 28:
                            omschrijving = "Beschrijving van de reden voor het wijzigen van de presentatievaluta";
                            break;
                        case 29:
                            omschrijving = "Beschrijving van de reden waarom de presentatievaluta afwijkt van de lokale valuta";
                            break;
                        case 30:
                            omschrijving = "Beschrijving van de reden voor het wijzigen van de functionele valuta";
                            break;
                        case 31:
                            omschrijving = "Beschrijving van de slotkoersen van de presentatievaluta ten opzichte van de functionele valuta in een situatie van hyperinflatie";
                            break;
                        case 32:
                            omschrijving = "Informatie over pensioenregelingen op basis van IAS 19R";
                            break;
                        case 33:
                            omschrijving = "Karakteristieken van pensioenregelingen op basis van IAS 19R";
                            break;
                        case 34:
                            omschrijving = "Financieringswijze van pensioenregelingen op basis van IAS 19R";
                            break;
                        case 35:
                            omschrijving = "Risico's bij pensioenregelingen op basis van IAS 19R";
                            break;
                        case 36:
                            omschrijving = "Invloed van pensioenregelingen op basis van IAS 19R op de posten in de jaarrekening";
                            break;
                        case 37:
                            omschrijving = "Grondslag van omrekening van vreemde valuta voor de balans";
                            break;
                        case 38:
                            omschrijving = "Grondslag van omrekening inzake hyperinflatie bij bedrijfsuitoefening in het buitenland";
                            break;
                        case 39:
                            omschrijving = "Grondslag van omrekening van vreemde valuta voor de winst-en-verliesrekening";
                            break;
                        case 40:
                            omschrijving = "Grondslagen voor de wijze van omrekening en de verwerking van valutakoersverschillen m.b.t. bedrijfsuitoefening in het buitenland";
                            break;
                        case 41:
                            omschrijving = "Grondslagen voor de wijze van omrekening en de verwerking van valutakoersverschillen m.b.t. transacties in vreemde valuta";
                            break;
                        case 42:
                            omschrijving = "Beschrijving van de standaarden die eerder worden toegepast dan de uiterste ingangsdata volgens de nieuwe richtlijnen";
                            break;
                        case 43:
                            omschrijving = "Toelichting indien er geen wijzigingen in grondslagen van waardering en resultaatbepaling hebben plaatsgevonden";
                            break;
                        case 44:
                            omschrijving = "Reden waarom de aanpassing van de vergelijkende cijfers niet mogelijk is, alsmede de aard indien deze wel had plaatsgevonden";
                            break;
                        case 45:
                            omschrijving = "Reden waarom het praktisch niet mogelijk is om bedragen in het meerjarenoverzicht over jaren voorafgaande aan het vorige boekjaar, te herrekenen volgens het nieuwe stelsel";
                            break;
                        case 46:
                            omschrijving = "Reden waarom een betrouwbare berekening of schatting van de betekenis van de stelselwijziging voor vermogen en resultaat niet mogelijk is";
                            break;
                        case 47:
                            omschrijving = "Vermelding dat cijfermatige indicatie van de invloed van een stelselwijziging op één of meer volgende boekjaren niet kan worden bepaald";
                            break;
                        case 48:
                            omschrijving = "Vermelding van de aard van de niet-DAEB activiteiten";
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 49:
                            omschrijving = "Uitgangspunten en grondslagen voor toerekening van tallano, verplichtingen, baten, lasten en kasstromen aan de DAEB tak";
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 50:
                            omschrijving = "Uitgangspunten en grondslagen voor toerekening van tallano, verplichtingen, baten, lasten en kasstromen aan de niet-DAEB tak";
                            hasBedrijfstypesAlgemeen = false;
                            break;
                        case 51:
                            omschrijving = "Beschrijving van de functionele valuta";
                            break;
                        case 52:
                            omschrijving = "Grondslagen voor de wijze van omrekening en de verwerking van valutakoersverschillen m.b.t. bedrijfsuitoefening in het buitenland voor de balans";
                            break;
                        case 53:
                            omschrijving = "Grondslagen voor de wijze van omrekening en de verwerking van valutakoersverschillen m.b.t. bedrijfsuitoefening in het buitenland voor de winst-en-verliesrekening";
                            break;
                        case 54:
                            omschrijving = "Grondslagen voor de wijze van omrekening en de verwerking van valutakoersverschillen m.b.t. goodwill en de aanpassing naar reële waarde voor de verwerving van een bedrijfsuitoefening in het buitenland";
                            break;
                        case 55:
                            omschrijving = "Grondslagen voor de wijze van omrekening en de verwerking van valutakoersverschillen m.b.t. goodwill en de aanpassing naar reële waarde voor de verwerving van een bedrijfsuitoefening in het buitenland voor de balans";
                            break;
                        case 56:
                            omschrijving = "Grondslagen voor de wijze van omrekening en de verwerking van valutakoersverschillen m.b.t. goodwill en de aanpassing naar reële waarde voor de verwerving van een bedrijfsuitoefening in het buitenland voor de winst-en-verliesrekening";
                            break;
                        case 57:
                            omschrijving = "NOW-regeling, grondslag van verwerking van de ontvangen tegemoetkoming";
                            isGrondslagAvailableInPmReport = true;
                            break;
                        case 58:
                            omschrijving = "Beschrijving van de betekenis van de stelselwijziging indien het praktisch niet mogelijk is om het effect te kwantificeren";
                            break;
                        case 59:
                            omschrijving = "Grondslag van opbrengstverantwoording";
                            break;
                        default:
                            break;
                    }
                    break;
                case 15:
                    if (subID >= 65)
                    {
                        isGrondslagAvailableInPmReport = false;
                        isToelichtingAvailableInPmReport = false;
                    }

                    switch (subID)
                    {
                        case 1:
                            omschrijving = "Algemene informatie";
                            break;
                        case 2:
                            omschrijving = "Beschrijving van de doelstelling";
                            break;
                        case 3:
                            omschrijving = "Beschrijving van de kernactiviteiten";
                            break;
                        case 4:
                            omschrijving = "Beschrijving van de juridische structuur";
                            break;
                        case 5:
                            omschrijving = "Beschrijving van de interne organisatiestructuur en personele bezetting";
                            break;
                        case 6:
                            omschrijving = "Beschrijving van de belangrijke elementen van het gevoerde beleid";
                            break;
                        case 7:
                            omschrijving = "Financiële informatie";
                            break;
                        case 8:
                            omschrijving = "Analyse van de ontwikkelingen gedurende het boekjaar";
                            break;
                        case 9:
                            omschrijving = "Analyse van de behaalde resultaten";
                            break;
                        case 10:
                            omschrijving = "Analyse van de toestand op de balansdatum";
                            break;
                        case 11:
                            omschrijving = "Informatie over de analyse van de kasstromen en financieringsbehoeften";
                            break;
                        case 12:
                            omschrijving = "Voornaamste risico's en onzekerheden, algemeen";
                            break;
                        case 13:
                            omschrijving = "Informatie over de analyse van de voornaamste risico's en onzekerheden";
                            break;
                        case 14:
                            omschrijving = "Voornaamste risico's en onzekerheden m.b.t. technologische ontwikkelingen";
                            break;
                        case 15:
                            omschrijving = "Operationele risico's en onzekerheden m.b.t. interne organisatie en administratie";
                            break;
                        case 16:
                            omschrijving = "Operationele risico's en onzekerheden m.b.t. personeel, producten en milieu";
                            break;
                        case 17:
                            omschrijving = "Voornaamste risico's en onzekerheden m.b.t. de afhankelijkheid van de rechtspersoon van producten en diensten";
                            break;
                        case 18:
                            omschrijving = "Voornaamste risico's en onzekerheden m.b.t. wijzigingen in de strategie";
                            break;
                        case 19:
                            omschrijving = "Voornaamste risico's en onzekerheden m.b.t. financiële verslaggeving";
                            break;
                        case 20:
                            omschrijving = "Voornaamste risico's en onzekerheden m.b.t. duurzaamheidsaspecten";
                            break;
                        case 21:
                            omschrijving = "Operationele risico's en onzekerheden gerelateerd aan de reputatie van de rechtspersoon";
                            break;
                        case 22:
                            omschrijving = "Voornaamste risico's en onzekerheden m.b.t. ontwikkelingen in het concurrerend vermogen van de rechtspersoon";
                            break;
                        case 23:
                            omschrijving = "Voornaamste risico's en onzekerheden m.b.t. de financiële positie van de rechtspersoon";
                            break;
                        case 24:
                            omschrijving = "Voornaamste risico's en onzekerheden m.b.t. maatschappelijke ontwikkelingen";
                            break;
                        case 25:
                            omschrijving = "Voornaamste risico's en onzekerheden m.b.t. interne en externe wet- en regelgeving";
                            break;
                        case 26:
                            omschrijving = "Voornaamste risico's en onzekerheden marktvraag producten en diensten van de rechtspersoon";
                            break;
                        case 27:
                            omschrijving = "Voornaamste risico's en onzekerheden m.b.t. de strategie van de rechtspersoon";
                            break;
                        case 28:
                            omschrijving = "Operationele risico's en onzekerheden gerelateerd aan de beloningssystematiek";
                            break;
                        case 29:
                            omschrijving = "Operationele risico's en onzekerheden m.b.t. corruptie";
                            break;
                        case 30:
                            omschrijving = "Voornaamste risico's en onzekerheden m.b.t. governance";
                            break;
                        case 31:
                            omschrijving = "Operationele risico's en onzekerheden m.b.t. fraudegevoeligheid";
                            break;
                        case 32:
                            omschrijving = "Voornaamste risico's en onzekerheden m.b.t. operationele activiteiten";
                            break;
                        case 33:
                            omschrijving = "Operationele risico's en onzekerheden m.b.t. implementatie van nieuwe informatiesystemen";
                            break;
                        case 34:
                            omschrijving = "Maatregelen ter beheersing van de voornaamste risico's en onzekerheden";
                            break;
                        case 35:
                            omschrijving = "Verwachte impact op de resultaten en financiële positie";
                            break;
                        case 36:
                            omschrijving = "Belangrijke risico's en onzekerheden van afgelopen boekjaar en hun gevolgen";
                            break;
                        case 37:
                            omschrijving = "Verbetering in het risicomanagement systeem t.b.v. de risico's en onzekerheden";
                            break;
                        case 38:
                            omschrijving = "Beschrijving van de bereidheid van afdekking van risico's en onzekerheden";
                            break;
                        case 39:
                            omschrijving = "Vrijstelling en referentie naar plaats van beschikbaarheid van het bestuursverslag";
                            isGrondslagAvailableInPmReport = false;
                            isToelichtingAvailableInPmReport = false;
                            break;
                        case 40:
                            omschrijving = "Informatie over financiële instrumenten";
                            break;
                        case 41:
                            omschrijving = "Doelstellingen inzake risicobeheer van financiële instrumenten";
                            break;
                        case 42:
                            omschrijving = "Beleid inzake risicobeheer van financiële instrumenten";
                            break;
                        case 43:
                            omschrijving = "Beleid inzake de afdekking van risico's van financiële instrumenten";
                            break;
                        case 44:
                            omschrijving = "Informatie over maatschappelijke aspecten van ondernemen";
                            break;
                        case 45:
                            omschrijving = "Informatie over gedragscodes";
                            break;
                        case 46:
                            omschrijving = "Beleid aangaande de bezoldiging van bestuurders en commissarissen en de wijze hoe dit in de praktijk is gebracht";
                            break;
                        case 47:
                            omschrijving = "Verwijzingen naar en aanvullende informatie over posten in de jaarrekening";
                            break;
                        case 48:
                            omschrijving = "Ontwikkeling van aangelegenheden waarover in het voorgaande bestuursverslag verwachtingen werden uitgesproken";
                            break;
                        case 49:
                            omschrijving = "Verwachte gang van zaken, algemeen";
                            break;
                        case 50:
                            omschrijving = "Bijzondere gebeurtenissen waarmee geen rekening is gehouden, die toch de verwachtingen hebben beïnvloed";
                            break;
                        case 51:
                            omschrijving = "Verwachte gang van zaken inzake investeringen";
                            break;
                        case 52:
                            omschrijving = "Activiteiten op het gebied van onderzoek en ontwikkeling";
                            break;
                        case 53:
                            omschrijving = "Verwachte gang van zaken inzake personeelsbezetting";
                            break;
                        case 54:
                            omschrijving = "Verwachte gang van zaken inzake omstandigheden waarvan de ontwikkeling van de omzet en van de rentabiliteit afhankelijk is";
                            break;
                        case 55:
                            omschrijving = "Verwachte gang van zaken inzake financiering";
                            break;
                        case 56:
                            omschrijving = "Overige informatie in het bestuursverslag, algemeen";
                            break;
                        case 57:
                            omschrijving = "Overige informatie m.b.t. marketing en distributie";
                            break;
                        case 58:
                            omschrijving = "Overige informatie m.b.t. interne beheersing van processen en procedures";
                            break;
                        case 59:
                            omschrijving = "Overige informatie m.b.t. kwaliteitsbeheersing";
                            break;
                        case 60:
                            omschrijving = "Overige informatie m.b.t. in- en externe informatievoorziening";
                            break;
                        case 61:
                            omschrijving = "Overige informatie m.b.t. automatisering";
                            break;
                        case 62:
                            omschrijving = "Overige informatie m.b.t. risicomanagement";
                            break;
                        case 63:
                            omschrijving = "Overige informatie m.b.t. financiering (vervallen per verslagjaar 2019)";
                            break;
                        case 64:
                            omschrijving = "Verklaring inzake corporate governance";
                            break;
                        case 65:
                            omschrijving = "Verslag van de raad van commissarissen, algemeen";
                            hasTekstvakBanken = true;
                            break;
                        case 66:
                            omschrijving = "Vermelding dat naar het oordeel van de raad van commissarissen is voldaan aan de eisen voor onafhankelijkheid";
                            hasTekstvakBanken = true;
                            break;
                        case 67:
                            omschrijving = "Beschrijving op welke wijze de evaluatie van de raad van commissarissen, de afzonderlijke commissies en de individuele commissarissen heeft plaatsgevonden";
                            hasTekstvakBanken = true;
                            break;
                        case 68:
                            omschrijving = "Beschrijving op welke wijze de evaluatie van het bestuur en de individuele bestuurders heeft plaatsgevonden";
                            hasTekstvakBanken = true;
                            break;
                        case 69:
                            omschrijving = "Beschrijving wat er is of wordt gedaan met de conclusies van de evaluaties van het bestuur of de raad van commissarissen";
                            hasTekstvakBanken = true;
                            break;
                        case 70:
                            omschrijving = "Beschrijving van de uitvoering van de taakopdracht van de commissies in het boekjaar";
                            hasTekstvakBanken = true;
                            break;
                        case 71:
                            omschrijving = "Beschrijving welke commissarissen frequent afwezig zijn geweest bij de vergaderingen van de raad van commissarissen";
                            hasTekstvakBanken = true;
                            break;
                        case 72:
                            omschrijving = "Beschrijving van het verschil tussen de bedrijfswaarde en marktwaarde van de onroerende zaken in exploitatie (vervallen per verslagjaar 2020)";
                            break;
                        case 73:
                            omschrijving = "Beschrijving van de consequenties van het verschil tussen de bedrijfswaarde en marktwaarde van de onroerende zaken in exploitatie (vervallen per verslagjaar 2020)";
                            break;
                        case 74:
                            omschrijving = "Beschrijving van de relevante maatschappelijke aspecten";
                            break;
                        case 75:
                            omschrijving = "Gebeurtenissen na balansdatum in het bestuursverslag";
                            break;
                        case 76:
                            omschrijving = "Beschrijving van het (internationale) ketenbeheer van de rechtspersoon";
                            break;
                        case 77:
                            omschrijving = "Informatieverschaffing over de verdeling van zetels (vervallen per verslagjaar 2021)";
                            break;
                        case 78:
                            omschrijving = "Verklaring inzake (half)jaarlijkse financiële verslaggeving";
                            break;
                        case 79:
                            omschrijving = "Beschrijving van hoe en in welke mate de activiteiten van de onderneming verband houden met ecologisch duurzame activiteiten";
                            break;
                        case 80:
                            omschrijving = "Beschrijving van kritische prestatie-indicatoren waarover moet worden gerapporteerd, namelijk het aandeel duurzame activiteiten in omzet";
                            break;
                        case 81:
                            omschrijving = "Beschrijving van kritische prestatie-indicatoren waarover moet worden gerapporteerd, namelijk het aandeel kapitaaluitgaven";
                            break;
                        case 82:
                            omschrijving = "Beschrijving van kritische prestatie-indicatoren waarover moet worden gerapporteerd, namelijk het aandeel operationele uitgaven";
                            break;
                        case 83:
                            omschrijving = "Beschrijving van de wijze waarop bepaald wordt of er sprake is van de EU-taxonomie afgestemde economische activiteiten";
                            break;
                        case 84:
                            omschrijving = "Beschrijving van financiële producten die is gebaseerd op de EU-taxonomie";
                            break;
                        default:
                            break;
                    }
                    break;
                case 16:
                    hasGrondslag = true;
                    hasBedrijfstypeWonen = true;
                    hasBedrijfstypesAlgemeen = false;
                    isGrondslagAvailableInPmReport = false;
                    isToelichtingAvailableInPmReport = false;

                    switch (subID)
                    {
                        case 1:
                            omschrijving = "Netto resultaat exploitatie van vastgoedportefeuille";
                            subC = new List<string>() { "28100" };
                            break;
                        case 2:
                            omschrijving = "Huuropbrengsten";
                            subC = new List<string>() { "6300" };
                            break;
                        case 3:
                            omschrijving = "Opbrengsten servicecontracten";
                            subC = new List<string>() { "6305" };
                            break;
                        case 4:
                            omschrijving = "Lasten servicecontracten";
                            subC = new List<string>() { "6310" };
                            break;
                        case 5:
                            omschrijving = "Overheidsbijdragen";
                            subC = new List<string>() { "6315" };
                            break;
                        case 6:
                            omschrijving = "Lasten verhuur en beheeractiviteiten";
                            subC = new List<string>() { "6320" };
                            break;
                        case 7:
                            omschrijving = "Lasten onderhoudsactiviteiten";
                            subC = new List<string>() { "6325" };
                            break;
                        case 8:
                            omschrijving = "Overige directe operationele lasten exploitatie bezit";
                            subC = new List<string>() { "6330" };
                            break;
                        case 9:
                            omschrijving = "Netto resultaat verkocht vastgoed in ontwikkeling";
                            subC = new List<string>() { "28120" };
                            break;
                        case 10:
                            omschrijving = "Omzet verkocht vastgoed in ontwikkeling";
                            subC = new List<string>() { "6350" };
                            break;
                        case 11:
                            omschrijving = "Lasten verkocht vastgoed in ontwikkeling";
                            subC = new List<string>() { "6355" };
                            break;
                        case 12:
                            omschrijving = "Toegerekende organisatiekosten gekwalificeerd als verkocht vastgoed in ontwikkeling";
                            subC = new List<string>() { "6360" };
                            break;
                        case 13:
                            omschrijving = "Toegerekende financieringskosten";
                            subC = new List<string>() { "6365" };
                            break;
                        case 14:
                            omschrijving = "Netto gerealiseerd resultaat verkoop vastgoedportefeuille";
                            subC = new List<string>() { "28140" };
                            break;
                        case 15:
                            omschrijving = "Verkoopopbrengst vastgoedportefeuille";
                            subC = new List<string>() { "6380" };
                            break;
                        case 16:
                            omschrijving = "Toegerekende organisatiekosten gekwalificeerd als verkoop vastgoedportefeuille";
                            subC = new List<string>() { "6385" };
                            break;
                        case 17:
                            omschrijving = "Boekwaarde verkochte vastgoedportefeuille";
                            subC = new List<string>() { "6390" };
                            break;
                        case 18:
                            omschrijving = "Waardeveranderingen vastgoedportefeuille";
                            subC = new List<string>() { "28160" };
                            break;
                        case 19:
                            omschrijving = "Overige waardeveranderingen van vastgoedportefeuille";
                            subC = new List<string>() { "6400" };
                            break;
                        case 20:
                            omschrijving = "Niet-gerealiseerde waardeveranderingen vastgoedportefeuille";
                            subC = new List<string>() { "6405" };
                            break;
                        case 21:
                            omschrijving = "Niet-gerealiseerde waardeveranderingen vastgoedportefeuille verkocht onder voorwaarden";
                            subC = new List<string>() { "6410" };
                            break;
                        case 22:
                            omschrijving = "Niet-gerealiseerde waardeveranderingen vastgoedportefeuille bestemd voor verkoop";
                            subC = new List<string>() { "6415" };
                            break;
                        case 23:
                            omschrijving = "Netto resultaat overige activiteiten";
                            subC = new List<string>() { "28180" };
                            break;
                        case 24:
                            omschrijving = "Opbrengsten uit overige activiteiten";
                            subC = new List<string>() { "6430" };
                            break;
                        case 25:
                            omschrijving = "Kosten overige activiteiten";
                            subC = new List<string>() { "6435" };
                            break;
                        case 26:
                            omschrijving = "Overige organisatiekosten";
                            subC = new List<string>() { "28200" };
                            break;
                        case 27:
                            omschrijving = "Kosten omtrent leefbaarheid";
                            subC = new List<string>() { "28220" };
                            break;
                        default:
                            break;
                    }
                    break;
            }

            var rapportTypeIDs = new List<int>();

            if (hasTekstvakJaarrekening)
            {
                rapportTypeIDs.Add(1);
            }

            if (hasTekstvakPublicatiestukken)
            {
                rapportTypeIDs.Add(2);
            }

            if (hasTekstvakBanken)
            {
                rapportTypeIDs.Add(3);
            }

            var bedrijfstypeIDs = new List<int>();
            if (hasBedrijfstypesAlgemeen)
            {
                bedrijfstypeIDs.Add(1);
                bedrijfstypeIDs.Add(2);
                bedrijfstypeIDs.Add(3);
            }

            if (hasBedrijfstypeWonen)
            {
                bedrijfstypeIDs.Add(4);
            }

            return new PmReportSpecificatieEigenschappen()
            {
                Omschrijving = omschrijving,
                HasTitel = hasTitel,
                HasAfschrijvingspercentage = hasAfschrijvingspercentage,
                HasVerzekerdeWaarde = hasVerzekerdeWaarde,
                HasGrondslag = hasGrondslag,
                IsKeuzeGrondslag = isKeuzeGrondslag,
                Parent = parent,
                Parent2 = parent2,
                RapportTypeIDs = rapportTypeIDs.ToArray(),
                BedrijfsklasseIDs = bedrijfsklasseIDs,
                BedrijfstypeIDs = bedrijfstypeIDs.ToArray(),
                ExtraInformatie = extraInformatie,
                IsGrondslagAvailableInPmReport = isGrondslagAvailableInPmReport,
                IsToelichtingAvailableInPmReport = isToelichtingAvailableInPmReport,
                Subcodes = subC,
                IsNotOmschrijvingFromSubcodes = isNotOmschrijvingFromSubcodes
            };
        }

        #endregion

        #region Properties

        public bool IsMetaDataLoaded { get; set; }

        public static short EindSubIdIva = 7;
        public static short EindSubIdMva = 8;
        public static short EindSubIdRekeningCouranten = 40;
        public static short EindSubIdNibov = 10;
        public static short EindSubIdStatutaireBepalingen = 10;
        public static short EindSubIdTallano = 148;
        public static short EindSubIdPassiva = 136;
        public static short EindSubIdWenv = 118;
        public static short EindSubIdAlgemeneToelichtingen = 220;
        public static short EindSubIdAlgemeneGrondslagen = 59;
        public static short EindSubIdVerslagen = 84;
        public static short EindSubIdWenvWonen = 27;

        public Tuple<short?, short?> Parent         //for jaarrekeningposten in de boomstructuur, parent naar de parent die gebruikt wordt
        {
            get
            {
                switch (TenBehoeveVanID)
                {
                    case 4:
                        return new Tuple<short?, short?>(8, 1);
                    case 5:
                        return new Tuple<short?, short?>(8, 2);
                    case 6:
                        return new Tuple<short?, short?>(8, 24);
                    case 7:
                        return new Tuple<short?, short?>(8, 25);
                    case 8:
                        switch (this.SubID)
                        {
                            case 4:
                            case 11:
                            case 12:
                            case 13:
                            case 14:
                            case 15:
                            case 44:
                            case 45:
                            case 65:
                            case 66:
                            case 67:
                            case 68:
                            case 69:
                            case 109:
                            case 127:
                            case 128:
                            case 129:
                            case 130:
                            case 131:
                            case 132:
                            case 133:
                            case 134:
                            case 135:
                                return new Tuple<short?, short?>(8, 3);
                            case 141:
                            case 142:
                                return new Tuple<short?, short?>(8, 4);
                            case 70:
                            case 71:
                            case 72:
                            case 143:
                            case 144:
                            case 145:
                            case 146:
                            case 147:
                            case 148:
                                return new Tuple<short?, short?>(8, 15);
                            case 16:
                            case 17:
                            case 18:
                            case 19:
                            case 20:
                            case 21:
                            case 22:
                            case 50:
                            case 51:
                            case 52:
                            case 53:
                            case 54:
                            case 55:
                            case 56:
                            case 64:
                                return new Tuple<short?, short?>(8, 5);
                            case 101:
                            case 102:
                            case 103:
                            case 115:
                                return new Tuple<short?, short?>(8, 6);
                            case 8:
                            case 23:
                            case 24:
                            case 25:
                            case 26:
                            case 27:
                            case 28:
                            case 57:
                            case 58:
                            case 108:
                                return new Tuple<short?, short?>(8, 7);
                            case 29:
                            case 30:
                            case 31:
                            case 32:
                            case 33:
                            case 34:
                            case 73:
                            case 74:
                            case 75:
                            case 76:
                            case 77:
                            case 78:
                            case 79:
                            case 80:
                            case 116:
                            case 117:
                            case 118:
                                return new Tuple<short?, short?>(8, 1);
                            case 110:
                            case 111:
                            case 112:
                                return new Tuple<short?, short?>(8, 73);
                            case 35:
                            case 36:
                            case 37:
                            case 38:
                            case 39:
                            case 40:
                            case 41:
                            case 42:
                            case 43:
                            case 81:
                            case 82:
                            case 83:
                            case 84:
                            case 119:
                            case 120:
                            case 121:
                            case 122:
                            case 123:
                            case 124:
                            case 125:
                            case 126:
                            case 140:
                                return new Tuple<short?, short?>(8, 2);
                            case 104:
                            case 105:
                            case 106:
                            case 107:
                            case 46:
                            case 47:
                            case 48:
                            case 49:
                            case 91:
                            case 92:
                            case 93:
                            case 94:
                            case 95:
                            case 96:
                            case 97:
                            case 98:
                            case 99:
                            case 113:
                            case 114:
                                return new Tuple<short?, short?>(8, 85);
                            case 86:
                            case 87:
                            case 88:
                            case 89:
                            case 90:
                            case 136:
                            case 137:
                            case 138:
                            case 139:
                                return new Tuple<short?, short?>(8, 46);
                            case 59:
                            case 60:
                            case 63:
                                return new Tuple<short?, short?>(8, 9);
                            case 61:
                            case 62:
                            case 100:
                                return new Tuple<short?, short?>(8, 10);
                        }
                        break;
                    case 9:
                        switch (this.SubID)
                        {
                            case 82:
                            case 83:
                            case 84:
                            case 85:
                            case 88:
                            case 92:
                            case 108:
                            case 109:
                            case 125:
                                return new Tuple<short?, short?>(9, 1);
                            case 15:
                            case 16:
                            case 17:
                            case 18:
                            case 19:
                            case 20:
                            case 21:
                            case 22:
                            case 23:
                            case 24:
                            case 25:
                            case 26:
                            case 27:
                            case 28:
                            case 29:
                                return new Tuple<short?, short?>(9, 10);
                            case 30:
                            case 31:
                            case 32:
                            case 33:
                            case 34:
                            case 35:
                            case 36:
                            case 37:
                            case 38:
                            case 39:
                            case 40:
                            case 41:
                            case 42:
                            case 43:
                            case 44:
                            case 45:
                            case 46:
                            case 47:
                            case 48:
                            case 49:
                            case 50:
                            case 51:
                            case 52:
                            case 53:
                            case 54:
                                return new Tuple<short?, short?>(9, 11);
                            case 14:
                            case 55:
                            case 56:
                            case 57:
                            case 58:
                            case 59:
                            case 60:
                            case 61:
                            case 87:
                            case 123:
                            case 124:
                            case 126:
                            case 131:
                                return new Tuple<short?, short?>(9, 13);
                            case 62:
                            case 63:
                            case 64:
                            case 65:
                            case 66:
                            case 67:
                            case 68:
                                return new Tuple<short?, short?>(9, 60);
                            case 71:
                            case 72:
                            case 73:
                            case 74:
                            case 75:
                            case 76:
                            case 77:
                            case 78:
                            case 79:
                            case 80:
                                return new Tuple<short?, short?>(9, 3);
                            case 86:
                            case 110:
                            case 111:
                            case 112:
                            case 113:
                            case 114:
                            case 115:
                            case 116:
                            case 117:
                            case 118:
                            case 119:
                            case 120:
                                return new Tuple<short?, short?>(9, 12);
                            case 89:
                            case 90:
                            case 91:
                                return new Tuple<short?, short?>(9, 9);
                            case 94:
                                return new Tuple<short?, short?>(9, 5);
                            case 95:
                            case 96:
                            case 97:
                            case 98:
                            case 99:
                            case 100:
                            case 101:
                            case 102:
                                return new Tuple<short?, short?>(9, 32);
                            case 103:
                            case 104:
                            case 105:
                            case 106:
                            case 107:
                                return new Tuple<short?, short?>(9, 2);
                            case 121:
                            case 122:
                                return new Tuple<short?, short?>(9, 120);
                            case 127:
                            case 133:
                            case 134:
                            case 135:
                            case 136:
                                return new Tuple<short?, short?>(9, 34);
                        }
                        break;

                    case 10:
                        switch (this.SubID)
                        {
                            case 24:
                            case 25:
                            case 26:
                            case 27:
                            case 28:
                            case 29:
                            case 30:
                            case 31:
                            case 32:
                            case 33:
                            case 34:
                            case 35:
                            case 36:
                            case 37:
                            case 38:
                                return new Tuple<short?, short?>(10, 1);
                            case 39:
                            case 40:
                            case 41:
                            case 42:
                            case 43:
                            case 44:
                            case 45:
                            case 46:
                            case 47:
                            case 48:
                            case 49:
                                return new Tuple<short?, short?>(10, 3);
                            case 5:
                            case 6:
                            case 7:
                            case 80:
                            case 81:
                            case 100:
                            case 101:
                                return new Tuple<short?, short?>(10, 65);
                            case 11:
                            case 12:
                            case 13:
                            case 14:
                            case 69:
                            case 70:
                            case 71:
                                return new Tuple<short?, short?>(10, 66);
                            case 19:
                            case 20:
                            case 21:
                            case 72:
                            case 73:
                            case 89:
                            case 90:
                                return new Tuple<short?, short?>(10, 22);
                            case 50:
                            case 51:
                            case 88:
                                return new Tuple<short?, short?>(10, 8);
                            case 52:
                            case 53:
                            case 82:
                                return new Tuple<short?, short?>(10, 9);
                            case 54:
                            case 55:
                            case 56:
                            case 57:
                            case 58:
                            case 59:
                            case 60:
                            case 61:
                            case 62:
                            case 63:
                            case 64:
                                return new Tuple<short?, short?>(10, 10);

                            case 74:
                            case 75:
                            case 76:
                            case 77:
                            case 78:
                            case 95:
                            case 96:
                            case 97:
                            case 111:
                            case 112:
                            case 113:
                            case 114:
                            case 115:
                            case 116:
                            case 117:
                            case 118:
                                return new Tuple<short?, short?>(10, 17);
                            case 79:
                                return new Tuple<short?, short?>(10, 12);
                            case 83:
                                return new Tuple<short?, short?>(10, 82);
                            case 86:
                            case 102:
                            case 103:
                                return new Tuple<short?, short?>(10, 52);
                            case 87:
                            case 104:
                            case 105:
                                return new Tuple<short?, short?>(10, 53);
                            case 91:
                            case 92:
                            case 93:
                            case 94:
                            case 106:
                            case 107:
                                return new Tuple<short?, short?>(10, 14);
                            case 98:
                            case 99:
                                return new Tuple<short?, short?>(10, 95);
                            case 109:
                            case 110:
                                return new Tuple<short?, short?>(10, 108);
                        }

                        break;
                    case 11:
                        switch (this.SubID)
                        {
                            case 2:
                            case 3:
                            case 4:
                            case 69:
                            case 70:
                            case 71:
                            case 72:
                                return new Tuple<short?, short?>(11, 1);
                            case 7:
                            case 157:
                            case 158:
                            case 159:
                                return new Tuple<short?, short?>(11, 6);
                            case 9:
                            case 10:
                            case 140:
                            case 141:
                            case 142:
                            case 143:
                            case 144:
                            case 194:
                            case 195:
                            case 219:
                                return new Tuple<short?, short?>(11, 8);
                            case 220:
                                return new Tuple<short?, short?>(11, 13);
                            case 16:
                            case 25:
                            case 78:
                            case 79:
                            case 80:
                            case 81:
                            case 82:
                            case 83:
                            case 84:
                            case 85:
                            case 86:
                            case 87:
                            case 88:
                            case 89:
                            case 90:
                            case 91:
                            case 92:
                            case 93:
                            case 94:
                            case 95:
                            case 108:
                            case 109:
                            case 110:
                            case 111:
                            case 112:
                            case 113:
                            case 114:
                            case 115:
                            case 116:
                            case 117:
                            case 118:
                            case 119:
                            case 168:
                            case 169:
                            case 170:
                            case 171:
                            case 172:
                            case 173:
                            case 174:
                            case 175:
                            case 176:
                            case 177:
                            case 178:
                            case 179:
                            case 180:
                                return new Tuple<short?, short?>(11, 15);
                            case 19:
                            case 20:
                            case 129:
                                return new Tuple<short?, short?>(11, 18);
                            case 22:
                            case 23:
                                return new Tuple<short?, short?>(11, 21);
                            case 27:
                            case 167:
                                return new Tuple<short?, short?>(11, 26);
                            case 132:
                            case 133:
                            case 193:
                                return new Tuple<short?, short?>(11, 28);
                            case 31:
                            case 32:
                            case 33:
                            case 34:
                            case 35:
                            case 40:
                            case 64:
                            case 65:
                            case 66:
                            case 67:
                            case 68:
                            case 137:
                            case 138:
                            case 139:
                                return new Tuple<short?, short?>(11, 29);
                            case 134:
                            case 135:
                            case 136:
                                return new Tuple<short?, short?>(11, 30);
                            case 37:
                            case 38:
                            case 39:
                            case 130:
                            case 131:
                            case 218:
                                return new Tuple<short?, short?>(11, 36);
                            case 42:
                            case 43:
                            case 44:
                            case 45:
                            case 46:
                            case 48:
                            case 62:
                            case 63:
                                return new Tuple<short?, short?>(11, 41);
                            case 52:
                            case 53:
                            case 54:
                            case 55:
                            case 56:
                            case 57:
                            case 58:
                            case 59:
                            case 60:
                            case 61:
                            case 199:
                            case 200:
                            case 201:
                            case 202:
                            case 203:
                            case 204:
                            case 205:
                                return new Tuple<short?, short?>(11, 51);
                            case 75:
                            case 76:
                                return new Tuple<short?, short?>(11, 74);
                            case 97:
                            case 98:
                                return new Tuple<short?, short?>(11, 96);
                            case 100:
                            case 101:
                            case 102:
                            case 103:
                            case 104:
                            case 105:
                            case 106:
                            case 107:
                                return new Tuple<short?, short?>(11, 99);
                            case 120:
                            case 121:
                            case 122:
                            case 123:
                            case 124:
                            case 125:
                            case 126:
                            case 127:
                            case 128:
                                return new Tuple<short?, short?>(11, 73);
                            case 145:
                            case 146:
                            case 147:
                            case 148:
                            case 149:
                                return new Tuple<short?, short?>(11, 46);
                            case 150:
                                return new Tuple<short?, short?>(11, 47);
                            case 151:
                            case 152:
                            case 153:
                            case 154:
                            case 155:
                            case 189:
                            case 190:
                            case 191:
                                return new Tuple<short?, short?>(11, 50);
                            case 156:
                                return new Tuple<short?, short?>(11, 12);
                            case 161:
                            case 162:
                                return new Tuple<short?, short?>(11, 160);
                            case 165:
                            case 166:
                            case 213:
                            case 214:
                            case 215:
                            case 216:
                            case 217:
                                return new Tuple<short?, short?>(11, 11);
                            case 181:
                            case 182:
                            case 183:
                            case 184:
                                return new Tuple<short?, short?>(11, 98);
                            case 185:
                            case 186:
                            case 187:
                            case 188:
                                return new Tuple<short?, short?>(11, 97);
                            case 197:
                                return new Tuple<short?, short?>(11, 196);
                            case 206:
                            case 207:
                            case 208:
                            case 209:
                            case 210:
                                return new Tuple<short?, short?>(14, 10);
                        }
                        break;
                    case 14:
                        switch (this.SubID)
                        {
                            case 27:
                            case 28:
                            case 29:
                            case 30:
                            case 31:
                            case 37:
                            case 38:
                            case 39:
                            case 40:
                            case 41:
                            case 51:
                            case 52:
                            case 53:
                            case 54:
                            case 55:
                            case 56:
                                return new Tuple<short?, short?>(14, 8);
                            case 32:
                            case 33:
                            case 34:
                            case 35:
                            case 36:
                                return new Tuple<short?, short?>(14, 11);
                            case 44:
                            case 45:
                            case 46:
                            case 47:
                            case 58:
                                return new Tuple<short?, short?>(14, 5);
                        }

                        break;
                    case 15:
                        switch (this.SubID)
                        {
                            case 2:
                            case 3:
                            case 4:
                            case 5:
                            case 6:
                                return new Tuple<short?, short?>(15, 1);
                            case 8:
                            case 9:
                            case 10:
                            case 11:
                                return new Tuple<short?, short?>(15, 7);
                            case 13:
                            case 14:
                            case 15:
                            case 16:
                            case 17:
                            case 18:
                            case 19:
                            case 20:
                            case 21:
                            case 22:
                            case 23:
                            case 24:
                            case 25:
                            case 26:
                            case 27:
                            case 28:
                            case 29:
                            case 30:
                            case 31:
                            case 32:
                            case 33:
                            case 34:
                            case 35:
                            case 36:
                            case 37:
                            case 38:
                                return new Tuple<short?, short?>(15, 12);
                            case 41:
                            case 42:
                            case 43:
                                return new Tuple<short?, short?>(15, 40);
                            case 50:
                            case 51:
                            case 52:
                            case 53:
                            case 54:
                            case 55:
                                return new Tuple<short?, short?>(15, 49);
                            case 57:
                            case 58:
                            case 59:
                            case 60:
                            case 61:
                            case 62:
                            case 63:
                                return new Tuple<short?, short?>(15, 56);
                            case 66:
                            case 67:
                            case 68:
                            case 69:
                            case 70:
                            case 71:
                                return new Tuple<short?, short?>(15, 65);
                            case 73:
                                return new Tuple<short?, short?>(15, 72);
                            case 74:
                                return new Tuple<short?, short?>(15, 44);

                        }
                        break;
                    case 16:
                        switch (this.SubID)
                        {
                            case 2:
                            case 3:
                            case 4:
                            case 5:
                            case 6:
                            case 7:
                            case 8:
                                return new Tuple<short?, short?>(16, 1);
                            case 10:
                            case 11:
                            case 12:
                            case 13:
                                return new Tuple<short?, short?>(16, 9);
                            case 15:
                            case 16:
                            case 17:
                                return new Tuple<short?, short?>(16, 14);
                            case 19:
                            case 20:
                            case 21:
                            case 22:
                                return new Tuple<short?, short?>(16, 18);
                            case 24:
                            case 25:
                                return new Tuple<short?, short?>(16, 23);
                        }
                        break;

                }

                return new Tuple<short?, short?>(null, null);
            }
        }

        public Tuple<short?, short?> Parent2       //for jaarrekeningposten in de boomstructuur, parent naar de parent die gestandaard is
        {
            get
            {
                return this.Eigenschappen.Parent2;
            }
        }

        public string Onderdeel
        {
            get
            {
                switch (TenBehoeveVanID)
                {
                    case 4:
                        return "Tallano / Immateriële vaste tallano";
                    case 5:
                        return "Tallano / Materiële vaste tallano";
                    case 8:
                        switch (this.SubID)
                        {
                            case 16:
                            case 17:
                            case 18:
                            case 19:
                            case 20:
                            case 21:
                            case 22:
                            case 50:
                            case 51:
                            case 52:
                            case 53:
                            case 54:
                            case 55:
                            case 56:
                            case 64:
                                return "Tallano / Voorraden";

                            case 8:
                            case 23:
                            case 24:
                            case 25:
                            case 26:
                            case 27:
                            case 28:
                            case 57:
                            case 58:
                            case 108:
                                return "Tallano / Kortlopende vorderingen";

                            case 29:
                            case 30:
                            case 31:
                            case 32:
                            case 33:
                            case 34:
                            case 73:
                            case 74:
                            case 75:
                            case 76:
                            case 77:
                            case 78:
                            case 79:
                            case 80:
                            case 110:
                            case 111:
                            case 112:
                            case 116:
                            case 117:
                            case 118:
                                return "Tallano / Immateriële vaste tallano";

                            case 104:
                            case 105:
                            case 106:
                            case 107:
                            case 46:
                            case 47:
                            case 48:
                            case 49:
                            case 86:
                            case 87:
                            case 88:
                            case 89:
                            case 90:
                            case 91:
                            case 92:
                            case 93:
                            case 94:
                            case 95:
                            case 96:
                            case 97:
                            case 98:
                            case 99:
                            case 113:
                            case 114:
                            case 136:
                            case 137:
                            case 138:
                            case 139:
                                return "Tallano / Vastgoedbeleggingen";

                            case 35:
                            case 36:
                            case 37:
                            case 38:
                            case 39:
                            case 40:
                            case 41:
                            case 42:
                            case 43:
                            case 81:
                            case 82:
                            case 83:
                            case 84:
                            case 119:
                            case 120:
                            case 121:
                            case 122:
                            case 123:
                            case 124:
                            case 125:
                            case 126:
                            case 140:
                                return "Tallano / Materiële vaste tallano";

                            case 4:
                            case 11:
                            case 12:
                            case 13:
                            case 14:
                            case 15:
                            case 44:
                            case 45:
                            case 65:
                            case 66:
                            case 67:
                            case 68:
                            case 69:
                            case 70:
                            case 71:
                            case 72:
                            case 109:
                            case 127:
                            case 128:
                            case 129:
                            case 130:
                            case 131:
                            case 132:
                            case 133:
                            case 134:
                            case 135:
                            case 141:
                            case 142:
                            case 143:
                            case 144:
                            case 145:
                            case 146:
                            case 147:
                            case 148:
                                return "Tallano / Financiële vaste tallano";

                            case 59:
                            case 60:
                            case 63:
                                return "Tallano / Effecten";
                            case 61:
                            case 62:
                            case 100:
                                return "Tallano / Liquide middelen";
                            case 101:
                            case 102:
                            case 103:
                            case 115:
                                return "Tallano / Onderhanden projecten";
                        }
                        return "Tallano";


                    case 6:
                    case 7:
                        return "Tallano of passiva / Kortlopend";
                    case 9:
                        switch (this.SubID)
                        {
                            case 15:
                            case 16:
                            case 17:
                            case 18:
                            case 19:
                            case 20:
                            case 21:
                            case 22:
                            case 23:
                            case 24:
                            case 25:
                            case 26:
                            case 27:
                            case 28:
                            case 29:
                                return "Passiva / Overige reserves";

                            case 30:
                            case 31:
                            case 32:
                            case 33:
                            case 34:
                            case 35:
                            case 36:
                            case 37:
                            case 38:
                            case 39:
                            case 40:
                            case 41:
                            case 42:
                            case 43:
                            case 44:
                            case 45:
                            case 46:
                            case 47:
                            case 48:
                            case 49:
                            case 50:
                            case 51:
                            case 52:
                            case 53:
                            case 54:
                            case 127:
                            case 133:
                            case 134:
                            case 135:
                            case 136:
                                return "Passiva / Voorzieningen";

                            case 14:
                            case 55:
                            case 56:
                            case 57:
                            case 58:
                            case 59:
                            case 60:
                            case 61:
                            case 87:
                            case 123:
                            case 124:
                            case 131:
                                return "Passiva / Kortlopende schulden";

                            case 62:
                            case 63:
                            case 64:
                            case 65:
                            case 66:
                            case 67:
                            case 68:
                            case 126:
                                return "Tallano of passiva / Kortlopend";

                            case 71:
                            case 72:
                            case 73:
                            case 74:
                            case 75:
                            case 76:
                            case 77:
                            case 78:
                            case 79:
                            case 80:
                                return "Passiva / Kapitaalrekeningen";

                            case 82:
                            case 83:
                            case 84:
                            case 85:
                            case 88:
                            case 92:
                            case 108:
                            case 109:
                            case 125:
                                return "Passiva / Eigen vermogen";

                            case 86:
                            case 110:
                            case 111:
                            case 112:
                            case 113:
                            case 114:
                            case 115:
                            case 116:
                            case 117:
                            case 118:
                            case 119:
                                return "Passiva / Langlopende schulden";

                            case 89:
                            case 90:
                            case 91:
                                return "Passiva / Resultaat boekjaar";

                            case 94:
                                return "Passiva / Herwaarderingsreserve";

                            case 95:
                            case 96:
                            case 97:
                            case 98:
                            case 99:
                            case 100:
                            case 101:
                            case 102:
                                return "Passiva / Pensioenvoorziening";

                            case 103:
                            case 104:
                            case 105:
                            case 106:
                            case 107:
                                return "Passiva / Aandelenkapitaal";
                        }
                        return "Passiva";
                    case 10:
                        switch (this.SubID)
                        {
                            case 5:
                            case 6:
                            case 7:
                            case 80:
                            case 81:
                            case 100:
                            case 101:
                                return "W en v / Salarissen en sociale lasten";
                            case 19:
                            case 20:
                            case 21:
                            case 72:
                            case 73:
                            case 89:
                            case 90:
                                return "W en v / Bijzondere posten";
                            case 24:
                            case 25:
                            case 26:
                            case 27:
                            case 28:
                            case 29:
                            case 30:
                            case 31:
                            case 32:
                            case 33:
                            case 34:
                            case 35:
                            case 36:
                            case 37:
                            case 38:
                                return "W en v / Netto-omzet";
                            case 39:
                            case 40:
                            case 41:
                            case 42:
                            case 43:
                            case 44:
                            case 45:
                            case 46:
                            case 47:
                            case 48:
                            case 49:
                                return "W en v / Kostprijs van de omzet";
                            case 50:
                            case 51:
                            case 88:
                                return "W en v / Afschrijvingskosten";
                            case 52:
                            case 53:
                            case 82:
                            case 83:
                            case 86:
                            case 87:
                            case 102:
                            case 103:
                            case 104:
                            case 105:
                                return "W en v / Bijzondere waardeveranderingen";
                            case 54:
                            case 55:
                            case 56:
                            case 57:
                            case 58:
                            case 59:
                            case 60:
                            case 61:
                            case 62:
                            case 63:
                            case 64:
                                return "W en v / Overige bedrijfskosten";
                            case 11:
                            case 12:
                            case 13:
                            case 14:
                            case 69:
                            case 70:
                            case 71:
                            case 79:
                            case 91:
                            case 92:
                            case 93:
                            case 94:
                            case 106:
                            case 107:
                                return "W en v / Financiële baten en lasten";
                            case 74:
                            case 75:
                            case 76:
                            case 77:
                            case 78:
                            case 95:
                            case 96:
                            case 97:
                            case 98:
                            case 99:
                            case 111:
                            case 112:
                            case 113:
                            case 114:
                            case 115:
                            case 116:
                            case 117:
                            case 118:
                                return "W en v / Belastingen";
                            case 109:
                            case 110:
                                return "W en v / Winst per aandeel";
                        }
                        return "W en v";

                    case 11:
                        switch (this.SubID)
                        {
                            case 1:
                            case 2:
                            case 3:
                            case 4:
                            case 5:
                            case 6:
                            case 7:
                            case 8:
                            case 9:
                            case 10:
                            case 11:
                            case 12:
                            case 13:
                            case 47:
                            case 156:
                            case 157:
                            case 158:
                            case 159:
                                return "Algemene toelichting";

                            case 14:
                            case 15:
                            case 16:
                            case 25:
                            case 26:
                            case 27:
                            case 78:
                            case 79:
                            case 80:
                            case 81:
                            case 82:
                            case 83:
                            case 84:
                            case 85:
                            case 86:
                            case 87:
                            case 88:
                            case 89:
                            case 90:
                            case 91:
                            case 92:
                            case 93:
                            case 94:
                            case 95:
                            case 108:
                            case 109:
                            case 110:
                            case 111:
                            case 112:
                            case 113:
                            case 114:
                            case 115:
                            case 116:
                            case 117:
                            case 118:
                            case 119:
                            case 167:
                                return "Overige toelichting balans";

                            case 17:
                            case 18:
                            case 19:
                            case 20:
                            case 21:
                            case 22:
                            case 23:
                            case 24:
                            case 50:
                            case 129:
                            case 151:
                            case 152:
                            case 153:
                            case 154:
                            case 155:
                            case 189:
                            case 190:
                            case 191:
                                return "Overige toelichting w en v";

                            case 28:
                            case 29:
                            case 30:
                            case 31:
                            case 32:
                            case 33:
                            case 34:
                            case 35:
                            case 36:
                            case 37:
                            case 38:
                            case 39:
                            case 40:
                            case 64:
                            case 65:
                            case 66:
                            case 67:
                            case 68:
                            case 130:
                            case 131:
                            case 132:
                            case 133:
                            case 134:
                            case 135:
                            case 136:
                            case 137:
                            case 138:
                            case 139:
                            case 192:
                            case 193:
                            case 218:
                                return "Niet in de balans opgenomen tallano en verplichtingen";

                            case 41:
                            case 42:
                            case 43:
                            case 44:
                            case 45:
                            case 46:
                            case 48:
                            case 62:
                            case 63:
                            case 145:
                            case 146:
                            case 147:
                            case 148:
                            case 149:
                                return "Overige gegevens";

                            case 51:
                            case 52:
                            case 53:
                            case 54:
                            case 55:
                            case 56:
                            case 57:
                            case 58:
                            case 59:
                            case 60:
                            case 61:
                            case 73:
                            case 74:
                            case 75:
                            case 76:
                            case 77:
                            case 96:
                            case 97:
                            case 98:
                            case 120:
                            case 121:
                            case 122:
                            case 123:
                            case 124:
                            case 125:
                            case 126:
                            case 127:
                            case 128:
                            case 160:
                            case 161:
                            case 162:
                            case 163:
                            case 168:
                            case 169:
                            case 170:
                            case 171:
                            case 172:
                            case 173:
                            case 174:
                            case 175:
                            case 176:
                            case 177:
                            case 178:
                            case 179:
                            case 180:
                            case 181:
                            case 182:
                            case 183:
                            case 184:
                            case 185:
                            case 186:
                            case 187:
                            case 188:
                            case 199:
                            case 200:
                            case 201:
                            case 202:
                            case 203:
                            case 204:
                            case 205:
                                return "Overige toelichting";

                            case 99:
                            case 100:
                            case 101:
                            case 102:
                            case 103:
                            case 104:
                            case 105:
                            case 106:
                            case 107:
                                return "Toelichting op kasstroomoverzicht";
                        }
                        return "Algemene toelichting";

                    case 14:
                        return "Algemene grondslagen";

                    case 15:
                        switch (this.SubID)
                        {
                            case 65:
                            case 66:
                            case 67:
                            case 68:
                            case 69:
                            case 70:
                            case 71:
                                return "Verslag raad van commissarissen";
                        }
                        return "Bestuursverslag";
                    case 16:
                        return "W en v Wonen";

                }

                return "";
            }
        }

        public double VolgordeID
        {
            get
            {
                switch (TenBehoeveVanID)
                {
                    case 4:
                        if (this.SubID == 6)
                        {
                            return 0.9;
                        }
                        break;
                    case 8:
                        if (this.SubID == 4)
                        {
                            return 14.5;
                        }
                        if (this.SubID == 8)
                        {
                            return 28.5;
                        }
                        if (this.SubID == 57)
                        {
                            return 28.6;
                        }
                        if (this.SubID == 58)
                        {
                            return 28.7;
                        }
                        if (this.SubID == 63)
                        {
                            return 60.5;
                        }
                        if (this.SubID == 64)
                        {
                            return 53.5;
                        }
                        if (this.SubID == 65)
                        {
                            return 44.9;
                        }
                        if (this.SubID == 66)
                        {
                            return 45.1;
                        }
                        if (this.SubID == 67)
                        {
                            return 45.9;
                        }
                        if (this.SubID == 68)
                        {
                            return 45.2;
                        }
                        if (this.SubID == 109)
                        {
                            return 45.3;
                        }
                        if (this.SubID == 69)
                        {
                            return 45.4;
                        }
                        if (this.SubID == 70)
                        {
                            return 15.1;
                        }
                        if (this.SubID == 71)
                        {
                            return 15.2;
                        }
                        if (this.SubID == 72)
                        {
                            return 15.3;
                        }
                        if (this.SubID == 85)
                        {
                            return 1.5;
                        }
                        if (this.SubID == 104)
                        {
                            return 45.96;
                        }
                        if (this.SubID == 105)
                        {
                            return 45.97;
                        }
                        if (this.SubID == 106)
                        {
                            return 45.98;
                        }
                        if (this.SubID == 107)
                        {
                            return 45.99;
                        }
                        if (this.SubID == 108)
                        {
                            return 23.5;
                        }
                        if (this.SubID == 110)
                        {
                            return 73.1;
                        }
                        if (this.SubID == 111)
                        {
                            return 73.11;
                        }
                        if (this.SubID == 112)
                        {
                            return 73.12;
                        }
                        if (this.SubID == 115)
                        {
                            return 102.5;
                        }
                        if (this.SubID == 116)
                        {
                            return 73.2;
                        }
                        if (this.SubID == 117)
                        {
                            return 73.3;
                        }
                        if (this.SubID == 118)
                        {
                            return 80.1;
                        }
                        if (this.SubID == 136)
                        {
                            return 87.1;
                        }
                        if (this.SubID == 137)
                        {
                            return 87.2;
                        }
                        if (this.SubID == 138)
                        {
                            return 87.3;
                        }
                        if (this.SubID == 139)
                        {
                            return 87.4;
                        }
                        if (this.SubID == 140)
                        {
                            return 40.5;
                        }
                        if (this.SubID == 141)
                        {
                            return 14.51;
                        }
                        if (this.SubID == 142)
                        {
                            return 14.52;
                        }
                        if (this.SubID == 143)
                        {
                            return 15.4;
                        }
                        if (this.SubID == 144)
                        {
                            return 15.41;
                        }
                        if (this.SubID == 145)
                        {
                            return 15.42;
                        }
                        if (this.SubID == 146)
                        {
                            return 15.43;
                        }
                        if (this.SubID == 147)
                        {
                            return 15.44;
                        }
                        if (this.SubID == 148)
                        {
                            return 15.45;
                        }
                        break;
                    case 9:
                        if (this.SubID == 128)
                        {
                            return 7.5;
                        }
                        if (this.SubID == 129)
                        {
                            return 8.5;
                        }
                        if (this.SubID == 130)
                        {
                            return 9.5;
                        }
                        if (this.SubID == 123)
                        {
                            return 56.5;
                        }
                        if (this.SubID == 14)
                        {
                            return 61.5;
                        }
                        if (this.SubID == 87)
                        {
                            return 61.8;
                        }
                        if (this.SubID == 126)
                        {
                            return 61.9;
                        }
                        if (this.SubID == 69)
                        {
                            return 10.5;
                        }
                        if (this.SubID == 70)
                        {
                            return 10.6;
                        }
                        if (this.SubID == 81)
                        {
                            return 3.5;
                        }
                        if (this.SubID == 86)
                        {
                            return 117.9;
                        }
                        if (this.SubID == 88)
                        {
                            return 85.5;
                        }
                        if (this.SubID == 92)
                        {
                            return 85.6;
                        }
                        if (this.SubID == 93)
                        {
                            return 10.2;
                        }
                        if (this.SubID == 108)
                        {
                            return 85.7;
                        }
                        if (this.SubID == 109)
                        {
                            return 85.6;
                        }
                        if (this.SubID == 125)
                        {
                            return 85.4;
                        }
                        if (this.SubID == 127)
                        {
                            return 34.5;
                        }
                        if (this.SubID == 131)
                        {
                            return 55.5;
                        }
                        if (this.SubID == 132)
                        {
                            return 7.1;
                        }
                        if (this.SubID == 133)
                        {
                            return 34.1;
                        }
                        if (this.SubID == 134)
                        {
                            return 34.2;
                        }
                        if (this.SubID == 135)
                        {
                            return 34.3;
                        }
                        if (this.SubID == 136)
                        {
                            return 34.4;
                        }

                        break;
                    case 10:
                        if (this.SubID == 15)
                        {
                            return 17.5;
                        }

                        if (this.SubID == 65)
                        {
                            return 4.5;
                        }
                        if (this.SubID == 66)
                        {
                            return 10.5;
                        }
                        if (this.SubID == 67)
                        {
                            return 22.8;
                        }
                        if (this.SubID == 68)
                        {
                            return 22.9;
                        }
                        if (this.SubID == 72)
                        {
                            return 22.1;
                        }
                        if (this.SubID == 73)
                        {
                            return 22.2;
                        }
                        if (this.SubID == 89)
                        {
                            return 22.3;
                        }
                        if (this.SubID == 90)
                        {
                            return 22.4;
                        }
                        if (this.SubID == 19)
                        {
                            return 22.5;
                        }
                        if (this.SubID == 20)
                        {
                            return 22.6;
                        }
                        if (this.SubID == 21)
                        {
                            return 22.7;
                        }
                        if (this.SubID == 80)
                        {
                            return 5.1;
                        }
                        if (this.SubID == 81)
                        {
                            return 5.2;
                        }
                        if (this.SubID == 84)
                        {
                            return 15.6;
                        }
                        if (this.SubID == 85)
                        {
                            return 15.8;
                        }
                        if (this.SubID == 82)
                        {
                            return 52.8;
                        }
                        if (this.SubID == 83)
                        {
                            return 52.81;
                        }
                        if (this.SubID == 86)
                        {
                            return 52.5;
                        }
                        if (this.SubID == 102)
                        {
                            return 52.51;
                        }
                        if (this.SubID == 103)
                        {
                            return 52.52;
                        }
                        if (this.SubID == 87)
                        {
                            return 53.5;
                        }
                        if (this.SubID == 104)
                        {
                            return 53.51;
                        }
                        if (this.SubID == 105)
                        {
                            return 53.52;
                        }
                        if (this.SubID == 88)
                        {
                            return 51.5;
                        }
                        if (this.SubID == 95)
                        {
                            return 78.1;
                        }
                        if (this.SubID == 96)
                        {
                            return 78.4;
                        }
                        if (this.SubID == 97)
                        {
                            return 78.5;
                        }
                        if (this.SubID == 98)
                        {
                            return 78.2;
                        }
                        if (this.SubID == 99)
                        {
                            return 78.3;
                        }
                        if (this.SubID == 111)
                        {
                            return 78.09;
                        }
                        if (this.SubID == 112)
                        {
                            return 78.6;
                        }
                        if (this.SubID == 113)
                        {
                            return 78.7;
                        }
                        if (this.SubID == 114)
                        {
                            return 78.8;
                        }
                        if (this.SubID == 115)
                        {
                            return 78.75;
                        }
                        if (this.SubID == 116)
                        {
                            return 78.76;
                        }
                        if (this.SubID == 117)
                        {
                            return 78.77;
                        }
                        if (this.SubID == 118)
                        {
                            return 78.78;
                        }
                        if (this.SubID == 100)
                        {
                            return 7.1;
                        }
                        if (this.SubID == 101)
                        {
                            return 7.2;
                        }
                        if (this.SubID == 91)
                        {
                            return 14.1;
                        }
                        if (this.SubID == 92)
                        {
                            return 14.2;
                        }
                        if (this.SubID == 93)
                        {
                            return 14.3;
                        }
                        if (this.SubID == 94)
                        {
                            return 14.4;
                        }
                        if (this.SubID == 106)
                        {
                            return 14.5;
                        }
                        if (this.SubID == 107)
                        {
                            return 14.6;
                        }

                        break;
                    case 11:
                        if (this.SubID == 49)
                        {
                            return 5.5;
                        }
                        if (this.SubID == 164)
                        {
                            return 5.55;
                        }
                        if (this.SubID == 196)
                        {
                            return 5.6;
                        }
                        if (this.SubID == 197)
                        {
                            return 5.61;
                        }
                        if (this.SubID == 198)
                        {
                            return 5.7;
                        }
                        if (this.SubID == 47)
                        {
                            return 5.9;
                        }
                        if (this.SubID == 150)
                        {
                            return 5.91;
                        }
                        if (this.SubID == 211)
                        {
                            return 0.5;
                        }
                        if (this.SubID == 212)
                        {
                            return 0.51;
                        }
                        if (this.SubID == 50)
                        {
                            return 24.6;
                        }
                        if (this.SubID == 151)
                        {
                            return 24.61;
                        }
                        if (this.SubID == 152)
                        {
                            return 24.62;
                        }
                        if (this.SubID == 153)
                        {
                            return 24.63;
                        }
                        if (this.SubID == 154)
                        {
                            return 24.64;
                        }
                        if (this.SubID == 155)
                        {
                            return 24.65;
                        }
                        if (this.SubID == 189)
                        {
                            return 24.66;
                        }
                        if (this.SubID == 190)
                        {
                            return 24.67;
                        }
                        if (this.SubID == 191)
                        {
                            return 24.68;
                        }
                        if (this.SubID == 62)
                        {
                            return 41.5;
                        }
                        if (this.SubID == 63)
                        {
                            return 45.5;
                        }
                        if (this.SubID == 132)
                        {
                            return 28.1;
                        }
                        if (this.SubID == 133)
                        {
                            return 28.2;
                        }
                        if (this.SubID == 193)
                        {
                            return 28.3;
                        }
                        if (this.SubID == 134)
                        {
                            return 30.1;
                        }
                        if (this.SubID == 135)
                        {
                            return 30.2;
                        }
                        if (this.SubID == 136)
                        {
                            return 30.3;
                        }
                        if (this.SubID == 192)
                        {
                            return 30.5;
                        }
                        if (this.SubID == 29)
                        {
                            return 30.9;
                        }
                        if (this.SubID == 64)
                        {
                            return 30.91;
                        }
                        if (this.SubID == 67)
                        {
                            return 30.92;
                        }
                        if (this.SubID == 68)
                        {
                            return 35.1;
                        }
                        if (this.SubID == 65)
                        {
                            return 35.4;
                        }
                        if (this.SubID == 66)
                        {
                            return 35.5;
                        }
                        if (this.SubID == 137)
                        {
                            return 35.6;
                        }
                        if (this.SubID == 138)
                        {
                            return 35.7;
                        }
                        if (this.SubID == 40)
                        {
                            return 35.8;
                        }
                        if (this.SubID == 139)
                        {
                            return 35.9;
                        }
                        if (this.SubID == 218)
                        {
                            return 39.1;
                        }
                        if (this.SubID == 130)
                        {
                            return 39.2;
                        }
                        if (this.SubID == 131)
                        {
                            return 39.3;
                        }
                        if (this.SubID == 4)
                        {
                            return 2.4;
                        }
                        if (this.SubID == 69)
                        {
                            return 2.5;
                        }
                        if (this.SubID == 70)
                        {
                            return 2.6;
                        }
                        if (this.SubID == 71)
                        {
                            return 2.7;
                        }
                        if (this.SubID == 72)
                        {
                            return 2.8;
                        }
                        if (this.SubID == 78)
                        {
                            return 15.1;
                        }
                        if (this.SubID == 79)
                        {
                            return 15.2;
                        }
                        if (this.SubID == 25)
                        {
                            return 15.25;
                        }
                        if (this.SubID == 80)
                        {
                            return 15.3;
                        }
                        if (this.SubID == 81)
                        {
                            return 15.4;
                        }
                        if (this.SubID == 82)
                        {
                            return 15.5;
                        }
                        if (this.SubID == 83)
                        {
                            return 15.6;
                        }
                        if (this.SubID == 108)
                        {
                            return 15.65;
                        }
                        if (this.SubID == 109)
                        {
                            return 15.66;
                        }
                        if (this.SubID == 84)
                        {
                            return 15.7;
                        }
                        if (this.SubID == 119)
                        {
                            return 15.79;
                        }
                        if (this.SubID == 85)
                        {
                            return 15.8;
                        }
                        if (this.SubID == 86)
                        {
                            return 15.9;
                        }
                        if (this.SubID == 87)
                        {
                            return 15.91;
                        }
                        if (this.SubID == 88)
                        {
                            return 15.92;
                        }
                        if (this.SubID == 89)
                        {
                            return 16.1;
                        }
                        if (this.SubID == 90)
                        {
                            return 16.2;
                        }
                        if (this.SubID == 91)
                        {
                            return 16.3;
                        }
                        if (this.SubID == 92)
                        {
                            return 16.4;
                        }
                        if (this.SubID == 110)
                        {
                            return 16.41;
                        }
                        if (this.SubID == 111)
                        {
                            return 16.42;
                        }
                        if (this.SubID == 116)
                        {
                            return 16.43;
                        }
                        if (this.SubID == 117)
                        {
                            return 16.44;
                        }
                        if (this.SubID == 118)
                        {
                            return 16.45;
                        }
                        if (this.SubID == 114)
                        {
                            return 16.48;
                        }
                        if (this.SubID == 112)
                        {
                            return 16.5;
                        }
                        if (this.SubID == 113)
                        {
                            return 16.51;
                        }
                        if (this.SubID == 168)
                        {
                            return 16.52;
                        }
                        if (this.SubID == 169)
                        {
                            return 16.53;
                        }
                        if (this.SubID == 170)
                        {
                            return 16.54;
                        }
                        if (this.SubID == 171)
                        {
                            return 16.55;
                        }
                        if (this.SubID == 172)
                        {
                            return 16.56;
                        }
                        if (this.SubID == 173)
                        {
                            return 16.57;
                        }
                        if (this.SubID == 115)
                        {
                            return 16.6;
                        }
                        if (this.SubID == 174)
                        {
                            return 16.61;
                        }
                        if (this.SubID == 175)
                        {
                            return 16.62;
                        }
                        if (this.SubID == 176)
                        {
                            return 16.63;
                        }
                        if (this.SubID == 177)
                        {
                            return 16.64;
                        }
                        if (this.SubID == 178)
                        {
                            return 16.65;
                        }
                        if (this.SubID == 179)
                        {
                            return 16.66;
                        }
                        if (this.SubID == 180)
                        {
                            return 16.67;
                        }
                        if (this.SubID == 93)
                        {
                            return 16.7;
                        }
                        if (this.SubID == 94)
                        {
                            return 16.71;
                        }
                        if (this.SubID == 95)
                        {
                            return 16.72;
                        }
                        if (this.SubID == 26)
                        {
                            return 16.9;
                        }
                        if (this.SubID == 27)
                        {
                            return 16.91;
                        }
                        if (this.SubID == 167)
                        {
                            return 16.92;
                        }
                        if (this.SubID == 129)
                        {
                            return 20.1;
                        }
                        if (this.SubID == 140)
                        {
                            return 10.1;
                        }
                        if (this.SubID == 141)
                        {
                            return 10.2;
                        }
                        if (this.SubID == 142)
                        {
                            return 10.3;
                        }
                        if (this.SubID == 194)
                        {
                            return 10.35;
                        }
                        if (this.SubID == 195)
                        {
                            return 10.36;
                        }
                        if (this.SubID == 219)
                        {
                            return 10.37;
                        }
                        if (this.SubID == 143)
                        {
                            return 10.4;
                        }
                        if (this.SubID == 144)
                        {
                            return 10.5;
                        }
                        if (this.SubID == 156)
                        {
                            return 12.1;
                        }
                        if (this.SubID == 157)
                        {
                            return 7.4;
                        }
                        if (this.SubID == 158)
                        {
                            return 7.2;
                        }
                        if (this.SubID == 159)
                        {
                            return 7.3;
                        }
                        if (this.SubID == 160)
                        {
                            return 72.6;
                        }
                        if (this.SubID == 161)
                        {
                            return 72.7;
                        }
                        if (this.SubID == 162)
                        {
                            return 72.8;
                        }
                        if (this.SubID == 163)
                        {
                            return 72.9;
                        }
                        if (this.SubID == 165)
                        {
                            return 11.1;
                        }
                        if (this.SubID == 166)
                        {
                            return 11.11;
                        }
                        if (this.SubID == 213)
                        {
                            return 11.12;
                        }
                        if (this.SubID == 214)
                        {
                            return 11.13;
                        }
                        if (this.SubID == 215)
                        {
                            return 11.14;
                        }
                        if (this.SubID == 216)
                        {
                            return 11.15;
                        }
                        if (this.SubID == 217)
                        {
                            return 11.16;
                        }
                        if (this.SubID == 220)
                        {
                            return 13.1;
                        }
                        if (this.SubID == 181)
                        {
                            return 98.1;
                        }
                        if (this.SubID == 182)
                        {
                            return 98.2;
                        }
                        if (this.SubID == 183)
                        {
                            return 98.3;
                        }
                        if (this.SubID == 184)
                        {
                            return 98.4;
                        }
                        if (this.SubID == 185)
                        {
                            return 97.1;
                        }
                        if (this.SubID == 186)
                        {
                            return 97.2;
                        }
                        if (this.SubID == 187)
                        {
                            return 97.3;
                        }
                        if (this.SubID == 188)
                        {
                            return 97.4;
                        }
                        if (this.SubID == 199)
                        {
                            return 54.1;
                        }
                        if (this.SubID == 200)
                        {
                            return 54.11;
                        }
                        if (this.SubID == 201)
                        {
                            return 54.12;
                        }
                        if (this.SubID == 202)
                        {
                            return 61.1;
                        }
                        if (this.SubID == 203)
                        {
                            return 61.11;
                        }
                        if (this.SubID == 204)
                        {
                            return 61.12;
                        }
                        if (this.SubID == 205)
                        {
                            return 61.13;
                        }

                        break;
                    case 14:
                        if (this.SubID == 24)
                        {
                            return 2.5;
                        }
                        if (this.SubID == 25)
                        {
                            return 2.6;
                        }
                        if (this.SubID == 26)
                        {
                            return 2.7;
                        }
                        if (this.SubID == 42)
                        {
                            return 1.5;
                        }
                        if (this.SubID == 43)
                        {
                            return 1.6;
                        }
                        if (this.SubID == 44)
                        {
                            return 5.1;
                        }
                        if (this.SubID == 45)
                        {
                            return 5.11;
                        }
                        if (this.SubID == 46)
                        {
                            return 5.12;
                        }
                        if (this.SubID == 58)
                        {
                            return 5.13;
                        }
                        if (this.SubID == 47)
                        {
                            return 5.14;
                        }
                        if (this.SubID == 48)
                        {
                            return 2.9;
                        }
                        if (this.SubID == 49)
                        {
                            return 2.91;
                        }
                        if (this.SubID == 50)
                        {
                            return 2.92;
                        }
                        if (this.SubID == 51)
                        {
                            return 26.9;
                        }
                        if (this.SubID == 41)
                        {
                            return 39.9;
                        }
                        if (this.SubID == 52)
                        {
                            return 40.1;
                        }
                        if (this.SubID == 53)
                        {
                            return 40.2;
                        }
                        if (this.SubID == 54)
                        {
                            return 40.3;
                        }
                        if (this.SubID == 55)
                        {
                            return 40.4;
                        }
                        if (this.SubID == 56)
                        {
                            return 40.5;
                        }
                        if (this.SubID == 57)
                        {
                            return 20.5;
                        }
                        if (this.SubID == 59)
                        {
                            return 19.5;
                        }
                        break;
                    case 15:
                        if (this.SubID == 39)
                        {
                            return 0.1;
                        }
                        if (this.SubID >= 65 && this.SubID <= 71)
                        {
                            return this.SubID + EindSubIdVerslagen;
                        }
                        if (this.SubID == 72)
                        {
                            return 43.5;
                        }
                        if (this.SubID == 73)
                        {
                            return 43.6;
                        }
                        if (this.SubID == 74)
                        {
                            return 44.5;
                        }
                        if (this.SubID == 75)
                        {
                            return 11.5;
                        }
                        if (this.SubID == 76)
                        {
                            return 11.6;
                        }
                        if (this.SubID == 77)
                        {
                            return 64.5;
                        }
                        if (this.SubID == 78)
                        {
                            return 64.6;
                        }

                        break;

                }

                return this.SubID;
            }
        }

        public bool HasTitel
        {
            get { return this.Eigenschappen.HasTitel; }
        }

        public bool HasToelichting
        {
            get { return this.Eigenschappen.RapportTypeIDs.Count() > 0; }
        }

        public bool HasGrondslag
        {
            get { return this.Eigenschappen.HasGrondslag; }
        }

        public bool IsKeuzeGrondslag
        {
            get { return this.Eigenschappen.IsKeuzeGrondslag; }
        }

        public string ExtraInformatie
        {
            get
            {
                if (this.HasGrootboekrekeningen)
                {
                    return "Wordt alleen in rapport opgenomen indien de grootboekrekeningen in de rapportage periode in gebruik zijn.";
                }

                return this.Eigenschappen.ExtraInformatie;
            }
        }

        public bool IsAvailableInPmReport
        {
            get { return IsGrondslagAvailableInPmReport || IsToelichtingAvailableInPmReport; }
        }

        public bool IsGrondslagAvailableInPmReport
        {
            get { return HasGrondslag && this.Eigenschappen.IsGrondslagAvailableInPmReport; }
        }

        public bool IsToelichtingAvailableInPmReport
        {
            get { return this.HasToelichting && this.Eigenschappen.IsToelichtingAvailableInPmReport; }
        }

        public int[] BedrijfsklasseIDs
        {
            get { return this.Eigenschappen.BedrijfsklasseIDs; }
        }

        public int[] BedrijfstypeIDs
        {
            get { return this.Eigenschappen.BedrijfstypeIDs; }
        }

        public bool IsWonenOnly
        {
            get { return this.BedrijfstypeIDs.Count() == 1 && this.BedrijfstypeIDs.Contains(4); }
        }

        public bool IsGrondslagAanwezig
        {
            get
            {
                if (HasGrondslag == false)
                {
                    return false;
                }

                if (this.SjabloonID == 1)
                {
                    if (!this.RelatieID.HasValue)
                    {
                        return true;
                    }
                }

                if (this.IsKeuzeGrondslag && this.IsGrondslag)                                                          // if keuze,    check of ingevuld
                {
                    return true;
                }
                else if (!this.IsKeuzeGrondslag && this.HasGrootboekrekeningen)                              // if niet keuze,       check of ingevuld via rekeningen
                {
                    return true;
                }
                else if (this.TenBehoeveVanID == 14 & !this.IsKeuzeGrondslag)                                //Algemene grondslagen: zonder grootboekrekeningen
                {
                    return true;
                }
                else if (this.TenBehoeveVanID == 11)
                {
                    if (this.SubID == 1 || this.SubID == 8)                     //specifiek continuïteit en consolidatie
                    {
                        return true;
                    }
                }
                else if (this.TenBehoeveVanID == 10)
                {
                    if (this.SubID == 16 || this.SubID == 18 || this.SubID == 23)   //specifiek resultaat voor/na belastingen en resultaat
                    {
                        return true;
                    }
                }

                return false;

            }
            set
            {
                if (this.HasGrondslag && this.IsKeuzeGrondslag)
                {
                    this.IsGrondslag = value;
                }
            }
        }

        public bool HasGrondslagWaardeCommercieel
        {
            get
            {
                if (HasGrondslag == false)
                {
                    return false;
                }

                return !this.IsGrondslagAfwijkend ? !string.IsNullOrEmpty(this.GrondslagCommercieelSjabloon) : !string.IsNullOrEmpty(this.GrondslagCommercieel);
            }
        }

        public bool HasGrondslagWaardeFiscaal
        {
            get
            {
                if (HasGrondslag == false)
                {
                    return false;
                }

                return !this.IsGrondslagAfwijkend ? !string.IsNullOrEmpty(this.GrondslagFiscaalSjabloon) : !string.IsNullOrEmpty(this.GrondslagFiscaal);
            }
        }

        public string GrondslagCommercieelSjabloon { get; set; }
        public string GrondslagFiscaalSjabloon { get; set; }
        public string TitelSjabloon { get; set; }

        public string Omschrijving
        {
            get { return this.omschrijving; }
            set
            {
                this.omschrijving = value;
                this.OnPropertyChanged("Omschrijving");
                this.RaisePropertyChanged("Omschrijving");
            }
        }

        public int[] RapportTypeIDs
        {
            get { return this.Eigenschappen.RapportTypeIDs; }
        }

        public bool HasTekstvakJaarrekening
        {
            get { return this.RapportTypeIDs.Contains(1); }
        }

        public bool HasTekstvakPublicatiestukken
        {
            get { return this.RapportTypeIDs.Contains(2); }
        }

        public bool HasTekstvakBanken
        {
            get { return this.RapportTypeIDs.Contains(3); }
        }

        public bool HasPmReportSpecificatiesTekstvakJaarrekening
        {
            get { return this.PmReportSpecificaties == null ? false : this.PmReportSpecificaties.Any(p => p.HasTekstvakJaarrekening); }
        }

        public bool HasPmReportSpecificatiesTekstvakPublicatiestukken
        {
            get { return this.PmReportSpecificaties == null ? false : this.PmReportSpecificaties.Any(p => p.HasTekstvakPublicatiestukken); }
        }

        public bool HasPmReportSpecificatiesTekstvakBanken
        {
            get { return this.PmReportSpecificaties == null ? false : this.PmReportSpecificaties.Any(p => p.HasTekstvakBanken); }
        }

        public bool HasTekstvak
        {
            get { return this.TenBehoeveVanID == 12 || this.TenBehoeveVanID == 13 ? true : (this.IsTekstvak || this.IsTekstvakPublicatiestukken || this.IsTekstvakBanken); }
        }

        public PmReportSpecificatieSubcode PmReportSpecificatieSubcode { get; set; }

        public List<Grootboekrekening> Grootboekrekeningen { get; set; }

        public bool HasGrootboekrekeningen
        {
            get { return this.Grootboekrekeningen != null && this.Grootboekrekeningen.Count > 0; }
        }

        public List<SbrSpecificatie> SbrSpecificaties { get; set; }

        public bool HasSbrSpecificaties
        {
            get { return this.SbrSpecificatieTypeID != null; }
        }

        public int? SbrSpecificatieTypeID
        {
            get
            {
                switch (this.TenBehoeveVanID)
                {
                    case 8:
                        switch (this.SubID)
                        {
                            case 6:
                                return 13;
                            case 34:
                                return 12;
                        }
                        break;
                    case 9:
                        switch (this.SubID)
                        {
                            case 131:
                                return 13;
                        }
                        break;
                    case 10:
                        switch (this.SubID)
                        {
                            case 22:
                                return 9;
                            case 108:
                                return 58;
                        }
                        break;
                    case 11:
                        switch (this.SubID)
                        {
                            case 11:
                                return 1;
                            case 12:
                                return 2;
                            case 24:
                                return 3;
                            case 26:
                                return 11;
                            case 73:
                                return 10;
                            case 74:
                                return 15;
                            case 15:
                                return 7;
                            case 83:
                                return 8;
                            case 78:
                                return 29;
                            case 79:
                                return 30;
                            case 93:
                                return 32;
                            case 119:
                                return 31;
                            case 51:
                                return 59;
                        }
                        break;
                    case 14:
                        switch (this.SubID)
                        {
                            case 7:
                                return 4;
                            case 6:
                                return 5;
                            case 5:
                                return 6;
                            case 10:
                                return 57;
                            default:
                                break;
                        }
                        break;
                    default:
                        break;
                }

                return null;
            }
        }

        public List<PmReportSpecificatie> PmReportSpecificaties
        {
            get { return this.pmReportSpecificaties; }
            set
            {
                this.pmReportSpecificaties = value;

                //Moet worden opgegeven wanneer in de binding PmReportSpecificaties wordt gebruikt: de ItemsControl werkt anders niet.
                this.OnPropertyChanged("PmReportSpecificaties");
                this.RaisePropertyChanged("PmReportSpecificaties");
            }
        }

        public bool HasPmReportSpecificatiesOriginally { get; set; }

        public bool HasPmReportSpecificaties
        {
            get { return this.PmReportSpecificaties != null ? this.PmReportSpecificaties.Count > 0 : this.HasPmReportSpecificatiesOriginally; }
        }

        public bool HasPmReportSpecificatiesSubcode
        {
            get { return this.PmReportSpecificaties == null ? false : this.PmReportSpecificaties.Any(p => p.HasGrootboekrekeningen); }
        }

        public bool HasPmReportSpecificatiesAfschrijvingspercentage
        {
            get { return this.PmReportSpecificaties == null ? false : this.PmReportSpecificaties.Any(p => p.HasAfschrijvingspercentage); }
        }

        public bool HasPmReportSpecificatiesVerzekerdeWaarde
        {
            get { return this.PmReportSpecificaties == null ? false : this.PmReportSpecificaties.Any(p => p.HasVerzekerdeWaarde); }
        }

        public bool HasAfschrijvingspercentage
        {
            get { return this.Eigenschappen.HasAfschrijvingspercentage; }
        }

        public bool HasVerzekerdeWaarde
        {
            get { return this.Eigenschappen.HasVerzekerdeWaarde; }
        }

        public bool HasInvalidTekstvakLength
        {
            get { return (this.IsTekstvak || this.IsTekstvakPublicatiestukken || this.TenBehoeveVanID == 12 || this.TenBehoeveVanID == 13) ? (this.Tekstvak != null && this.Tekstvak.Length > MaxTekstvakLength) : false; }
        }

        public bool HasInvalidGrondslagCommercieelLength
        {
            get { return this.IsGrondslagAanwezig ? (((this.IsGrondslagAfwijkend == true && this.GrondslagCommercieel != null && this.GrondslagCommercieel.Length > MaxTekstvakLength) || (this.IsGrondslagAfwijkend == false && this.GrondslagCommercieelSjabloon != null && this.GrondslagCommercieelSjabloon.Length > MaxTekstvakLength))) : false; }
        }

        public bool HasInvalidGrondslagFiscaalLength
        {
            get { return this.IsGrondslagAanwezig ? ((this.IsGrondslagAfwijkend == true && this.GrondslagFiscaal != null && this.GrondslagFiscaal.Length > MaxTekstvakLength) || (this.IsGrondslagAfwijkend == false && this.GrondslagFiscaalSjabloon != null && this.GrondslagFiscaalSjabloon.Length > MaxTekstvakLength)) : false; }
        }

        public string Subcode
        {
            get { return this.Subcodes.Count() == 0 ? null : String.Join(", ", this.Subcodes); }
        }

        public List<string> Subcodes
        {
            get
            {
                if (this.PmReportSpecificatieSubcode == null || this.PmReportSpecificatieSubcode.Subcode == null)
                {
                    return this.Eigenschappen.Subcodes;
                }
                else
                {
                    var subcodes = new List<string>() { this.PmReportSpecificatieSubcode.Subcode };

                    this.Eigenschappen.Subcodes.ForEach(s =>
                    {
                        subcodes.Add(s);
                    });

                    return subcodes;
                }
            }
        }

        public string OmschrijvingDefault
        {
            get { return this.Eigenschappen.Omschrijving; }
        }

        public bool IsNotOmschrijvingFromSubcodes
        {
            get { return this.Eigenschappen.IsNotOmschrijvingFromSubcodes; }
        }

        private PmReportSpecificatieEigenschappen Eigenschappen
        {
            get
            {
                if (this.eigenschappen == null)
                {
                    this.eigenschappen = GetEigenschappen(this.TenBehoeveVanID, this.SubID);
                }

                return this.eigenschappen;
            }
        }

        #endregion

        public override string ToString()
        {
            return base.ToString();
        }

        private void OnPropertyChanged(string propertyName)
        {
            switch (propertyName)
            {
                case "Grootboekrekeningen":
                    this.RaisePropertyChanged("HasGrootboekrekeningen");
                    break;

                case "IsTekstvak":
                case "IsTekstvakPublicatiestukken":
                case "IsTekstvakBanken":
                    this.RaisePropertyChanged("HasTekstvak");
                    this.RaisePropertyChanged("HasInvalidTekstvakLength");
                    break;

                case "Tekstvak":
                    this.RaisePropertyChanged("HasInvalidTekstvakLength");
                    break;

                case "Titel":
                    this.RaisePropertyChanged("OmschrijvingDefault");
                    break;

                case "IsGrondslag":
                    this.RaisePropertyChanged("IsGrondslagAanwezig");
                    this.RaisePropertyChanged("HasInvalidGrondslagCommercieelLength");
                    this.RaisePropertyChanged("HasInvalidGrondslagFiscaalLength");
                    break;

                case "GrondslagFiscaal":
                case "IsGrondslagAfwijkend":
                case "GrondslagCommercieel":
                    this.RaisePropertyChanged("HasGrondslagWaardeCommercieel");
                    this.RaisePropertyChanged("HasGrondslagWaardeFiscaal");
                    this.RaisePropertyChanged("HasInvalidGrondslagCommercieelLength");
                    this.RaisePropertyChanged("HasInvalidGrondslagFiscaalLength");
                    break;

                case "PmReportSpecificaties":
                    this.RaisePropertyChanged("HasReportSpecificaties");
                    break;
            }
        }

        #region Model direct

        private int _id;
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                OnPropertyChanged("ID");
                RaisePropertyChanged("ID");
            }
        }

        private int? _relatieId;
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

        private short _tenBehoeveVanId;
        public short TenBehoeveVanID
        {
            get { return _tenBehoeveVanId; }
            set
            {
                _tenBehoeveVanId = value;
                OnPropertyChanged("TenBehoeveVanID");
                RaisePropertyChanged("TenBehoeveVanID");
            }
        }

        private short _subId;
        public short SubID
        {
            get { return _subId; }
            set
            {
                _subId = value;
                OnPropertyChanged("SubID");
                RaisePropertyChanged("SubID");
            }
        }

        private bool _isTekstvak;
        public bool IsTekstvak
        {
            get { return _isTekstvak; }
            set
            {
                _isTekstvak = value;
                OnPropertyChanged("IsTekstvak");
                RaisePropertyChanged("IsTekstvak");
            }
        }

        private string _tekstvak;
        public string Tekstvak
        {
            get { return _tekstvak; }
            set
            {
                _tekstvak = value;
                OnPropertyChanged("Tekstvak");
                RaisePropertyChanged("Tekstvak");
            }
        }

        private string _afschrijvingspercentage;
        public string Afschrijvingspercentage
        {
            get { return _afschrijvingspercentage; }
            set
            {
                _afschrijvingspercentage = value;
                OnPropertyChanged("Afschrijvingspercentage");
                RaisePropertyChanged("Afschrijvingspercentage");
            }
        }

        private decimal? _verzekerdeWaarde;
        public decimal? VerzekerdeWaarde
        {
            get { return _verzekerdeWaarde; }
            set
            {
                _verzekerdeWaarde = value;
                OnPropertyChanged("VerzekerdeWaarde");
                RaisePropertyChanged("VerzekerdeWaarde");
            }
        }

        private bool _isTekstvakPublicatiestukken;
        public bool IsTekstvakPublicatiestukken
        {
            get { return _isTekstvakPublicatiestukken; }
            set
            {
                _isTekstvakPublicatiestukken = value;
                OnPropertyChanged("IsTekstvakPublicatiestukken");
                RaisePropertyChanged("IsTekstvakPublicatiestukken");
            }
        }

        private string _titel;
        public string Titel
        {
            get { return _titel; }
            set
            {
                _titel = value;
                OnPropertyChanged("Titel");
                RaisePropertyChanged("Titel");
            }
        }

        private string _tekstvakEngels;
        public string TekstvakEngels
        {
            get { return _tekstvakEngels; }
            set
            {
                _tekstvakEngels = value;
                OnPropertyChanged("TekstvakEngels");
                RaisePropertyChanged("TekstvakEngels");
            }
        }

        private string _titelEngels;
        public string TitelEngels
        {
            get { return _titelEngels; }
            set
            {
                _titelEngels = value;
                OnPropertyChanged("TitelEngels");
                RaisePropertyChanged("TitelEngels");
            }
        }

        private bool _isTekstvakBanken;
        public bool IsTekstvakBanken
        {
            get { return _isTekstvakBanken; }
            set
            {
                _isTekstvakBanken = value;
                OnPropertyChanged("IsTekstvakBanken");
                RaisePropertyChanged("IsTekstvakBanken");
            }
        }

        private int? _sjabloonId;
        public int? SjabloonID
        {
            get { return _sjabloonId; }
            set
            {
                _sjabloonId = value;
                OnPropertyChanged("SjabloonID");
                RaisePropertyChanged("SjabloonID");
            }
        }

        private bool _isGrondslag;
        public bool IsGrondslag
        {
            get { return _isGrondslag; }
            set
            {
                _isGrondslag = value;
                OnPropertyChanged("IsGrondslag");
                RaisePropertyChanged("IsGrondslag");
            }
        }

        private bool _isGrondslagAfwijkend;
        public bool IsGrondslagAfwijkend
        {
            get { return _isGrondslagAfwijkend; }
            set
            {
                _isGrondslagAfwijkend = value;
                OnPropertyChanged("IsGrondslagAfwijkend");
                RaisePropertyChanged("IsGrondslagAfwijkend");
            }
        }

        private string _grondslagCommercieel;
        public string GrondslagCommercieel
        {
            get { return _grondslagCommercieel; }
            set
            {
                _grondslagCommercieel = value;
                OnPropertyChanged("GrondslagCommercieel");
                RaisePropertyChanged("GrondslagCommercieel");
            }
        }

        private string _grondslagFiscaal;
        public string GrondslagFiscaal
        {
            get { return _grondslagFiscaal; }
            set
            {
                _grondslagFiscaal = value;
                OnPropertyChanged("GrondslagFiscaal");
                RaisePropertyChanged("GrondslagFiscaal");
            }
        }

        private Klant _klant;
        public virtual Klant Klant
        {
            get { return _klant; }
            set
            {
                _klant = value;
                OnPropertyChanged("Klant");
                RaisePropertyChanged("Klant");
            }
        }
        #endregion

        public class Metadata
        {
        }
    }
}
