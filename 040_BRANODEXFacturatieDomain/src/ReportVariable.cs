using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Values are implicit, counting from 0 with Klant_Naam. Inserting, removing or reordering a
    /// member renumbers every member after it, so any stored number would then name a different
    /// variable. Add new members at the end. Comments below mention markers such as # that some
    /// variables accept for plural or date formatting.
    /// </summary>
    public enum ReportVariable
    {
        /// <summary>
        /// Naam van de relatie die op de factuur staat.
        /// ondersteunt meervoudsvorm: #
        /// </summary>
        Klant_Naam,

        /// <summary>
        /// Relatienummer (debiteur).
        /// </summary>
        Klant_Nummer,
        Klant_Vestigingsadres,
        Klant_Factuuradres,

        /// <summary>
        /// Ter attentie van.
        /// </summary>
        Klant_Tav,
        Klant_IBAN,
        Klant_BtwNr,
        Klant_AlgemeneTekst,
        Klant_MandaatID,
        Entiteit_Naam,
        Entiteit_Email,
        Entiteit_Telefoonnr,
        Entiteit_Bank,
        Entiteit_IBAN,
        Entiteit_BtwNr,
        Entiteit_KvkNr,
        Entiteit_IncassantID,
        /// <summary>
        /// Vestigingsadres is the whole address; the next five members give its street, number,
        /// postcode, city and country separately.
        /// </summary>
        Entiteit_Vestigingsadres,
        Entiteit_VestigingStraat,
        Entiteit_VestigingHuisnr,
        Entiteit_VestigingPostcode,
        Entiteit_VestigingPlaats,
        Entiteit_VestigingLand,
        Factuur_Datum,
        Factuur_Nummer,
        Factuur_Valutateken,
        Factuur_Betalingstermijn,
        Factuur_UitersteBetaaldatum,
        Factuur_Koptekst,
        Factuur_Betaallink,
        Klantgroepering_Naam,
        Hoofdgroepering_Naam,
        Regel_Datum,
        Regel_Omschrijving,
        Regel_Toelichting,
        Regel_Persoon,
        Regel_Werkcode,
        Regel_Functie,
        Regel_Aantal,
        Regel_Eenheid,
        Regel_Tarief,
        Regel_Btw,
        Regel_Bedrag,
        Totaal_Bedrag,
        Totaal_Opslagtekst,
        Totaal_Opslag,
        Totaal_Kortingtekst,
        Totaal_Korting,

        /// <summary>
        /// Bedrag exclusief btw
        /// </summary>
        Totaal_ExBtw,

        /// <summary>
        /// Oude naming: Totaal_BedragBtw
        /// </summary>
        Totaal_Btw,

        /// <summary>
        /// Bedrag inclusief btw
        /// </summary>
        Totaal_InclBtw,
        Totaal_BtwTekst,
        Afspraak_Naam,
        Afspraak_Omschrijving,
        Afspraak_Periode,
        Abonnement_Licentienr,
        Abonnement_Wachtwoord,
        Email_Aanhef,
        Periode_HuidigeMaand,
        Periode_VorigeMaand,
        Periode_VolgendeMaand,
        Periode_HuidigeKwartaal,
        Periode_VorigeKwartaal,
        Periode_VolgendeKwartaal,

        /// <summary>
        /// Huidige jaar waar de handtekening in ingevuld wordt.
        /// ondersteunt formatering op jaaraantal: #jj
        /// </summary>
        Periode_HuidigeJaar,

        /// <summary>
        /// Vorige jaar waar de handtekening in ingevuld wordt.
        /// ondersteunt formatering op jaaraantal: #jj
        /// </summary>
        Periode_VorigeJaar,

        /// <summary>
        /// Volgende jaar waar de handtekening in wordt ingevuld.
        /// ondersteunt formatering op jaaraantal: #jj
        /// </summary>
        Periode_VolgendeJaar,

        /// <summary>
        /// Week and WeekEnJaar variables come as current, previous and next triples, like the
        /// Periode ones above.
        /// </summary>
        Week_Huidige,
        Week_Vorige,
        Week_Volgende,
        WeekEnJaar_Huidige,
        WeekEnJaar_Vorige,
        WeekEnJaar_Volgende,

        /// <summary>
        /// Dit wordt beschouwd als vandaag op het moment van handtekenen (op de client).
        /// ondersteunt formatering op datumnotatie: #d %dd%, #m %dm%, #y %dj%
        /// </summary>
        Datum_Vandaag,

        /// <summary>
        /// Dit wordt beschouwd als morgen op het moment van handtekenen (op de client).
        /// ondersteunt formatering op datumnotatie: #d %dd%, #m %dm%, #y %dj%
        /// </summary>
        Datum_Morgen,

        /// <summary>
        /// Dit wordt beschouwd als gisteren op het moment van handtekenen (op de client).
        /// ondersteunt formatering op datumnotatie: #d %dd%, #m %dm%, #y %dj%
        /// </summary>
        Datum_Gisteren,

        // Variables the invoicing program names as well; they follow the ones above, so the
        // numbers above stay as they are.
        Abonnement_PS_Licentienummer,
        Abonnement_PS_Licentiewachtwoord,
        Afspraak_OmschrijvingTekst,
        Entiteit_Adres,
        Entiteit_AutomatischeIncasso_IncassantID,
        Entiteit_BankNaam,
        Entiteit_Bankrekeningnummer,
        Entiteit_BtwNummer,
        Entiteit_Huisnummer,
        Entiteit_KvKNummer,
        Entiteit_Land,
        Entiteit_Plaats,
        Entiteit_Postcode,
        Entiteit_Straat,
        Entiteit_Telefoonnummer,
        Factuur_BetaalLink,
        Factuur_BetalingstermijnInDagen,
        Factuur_Referentie,
        Factuur_Tekst,
        Klant_Adres,
        Klant_AutomatischeIncasso_MachtigingID,
        Klant_Bankrekeningnummer,
        Klant_BtwIdentificatienummer,
        Klant_Klantnummer,
        Klant_Tekst,
        Klant_TerAttentieVan,
        Periode_Jaar,
        Periode_JaarVolgende,
        Periode_JaarVorige,
        Periode_Kwartaal,
        Periode_KwartaalVolgende,
        Periode_KwartaalVorige,
        Periode_Maand,
        Periode_MaandVolgende,
        Periode_MaandVorige,
        Regel_KlantNaam,
        Regel_Medewerker,
        Regel_ProductNaam,
        SheetURL,
        Totaal_BedragExclusiefBtw,
        Totaal_BtwBedrag,
        Totaal_KortingBedrag,
        Totaal_KortingPercentageTekst,
        Totaal_Omschrijving,
        Totaal_OpslagBedrag,
        Totaal_OpslagPercentageTekst,
        Totaal_RegelBedrag,
        Totaalbedrag_korting_excl_btw,
        Totaalbedrag_opslag_excl_btw,
        Totaalbedrag_opslag_korting_excl_btw,
        WeekEnJaar_NormHuidige,
        WeekEnJaar_NormVolgende,
        WeekEnJaar_NormVorige,
        Week_WeekNummer,
        Week_WeekNummerVolgende,
        Week_WeekNummerVorige,
    }
}
