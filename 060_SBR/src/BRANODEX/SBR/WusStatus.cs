/*
 * Holds two fixed tables that map a status code, kept as a string, to a description text and two
 * flags: whether the status is an error and whether it ends the flow. Both tables are built once,
 * when the class is first used, and every caller shares them through static readonly fields. The
 * rows have public setters, so a change made to one row through any reference is seen by every
 * other user of that table. The one query method reads only WusStatussen, filters it on the
 * flow-end flag, and returns the matching codes in table order as a new list of strings.
 * BivStatussen is exposed as a field for callers and is not read by the method.
 */
namespace BRANODEX.SBR
{
    using System.Collections.Generic;
    using System.Linq;

    /// <summary>
    /// Each instance is one row of a status table: a code with its text and two flags that vary
    /// independently of each other. In WusStatussen, codes "420" and "AUS200" are errors that do
    /// not end the flow, while "500", "1050", "1500" and "1550" end the flow without being errors.
    /// So a row cannot be classified from one flag alone. There is no constructor logic, so nothing
    /// checks that a code is present or unique; the tables below set every property through object
    /// initializers.
    /// </summary>
    public class WusStatus
    {
        /// <summary>
        /// Status table read by GetWusStatussenBasedOnFlowEnd. The field is readonly, so the
        /// reference itself cannot be replaced. Its runtime object is a List&lt;WusStatus&gt;,
        /// though, so code that casts it back can add or remove rows, and every row's properties
        /// can be set; any such change is shared across the whole process. Codes are compared as
        /// strings, so "000" and "0" are separate rows with opposite flags: "000" is neither an
        /// error nor an end, and "0" is both. Converting codes to numbers would merge these two
        /// rows. Row order is the order in which the query method returns codes.
        /// </summary>
        public static readonly IEnumerable<WusStatus> WusStatussen = new List<WusStatus>
        {
            new WusStatus { Code = "400", IsFout = false, IsFlowEnd = false, Omschrijving = "Afleveren uitvragende partij gelukt" },
            new WusStatus { Code = "000", IsFout = false, IsFlowEnd = false, Omschrijving = "Verzonden naar Digipoort" },
            new WusStatus { Code = "100", IsFout = false, IsFlowEnd = false, Omschrijving = "Aanleveren gelukt" },
            new WusStatus { Code = "105", IsFout = false, IsFlowEnd = false, Omschrijving = "Aanleverproces gestart" },
            new WusStatus { Code = "110", IsFout = false, IsFlowEnd = false, Omschrijving = "Aanleverproces wordt aangeboden" },
            new WusStatus { Code = "200", IsFout = false, IsFlowEnd = false, Omschrijving = "Authenticatie gelukt" },
            new WusStatus { Code = "300", IsFout = false, IsFlowEnd = false, Omschrijving = "Validatie berichtinhoud gelukt" },
            new WusStatus { Code = "301", IsFout = false, IsFlowEnd = false, Omschrijving = "Validatie gelukt" },
            new WusStatus { Code = "302", IsFout = false, IsFlowEnd = false, Omschrijving = "Validation [attachment] successful" },
            new WusStatus { Code = "405", IsFout = false, IsFlowEnd = false, Omschrijving = "Afleveren naar uitvragende partij bezig…" },
            new WusStatus { Code = "600", IsFout = false, IsFlowEnd = false, Omschrijving = "Virus scan gelukt" },
            new WusStatus { Code = "700", IsFout = false, IsFlowEnd = false, Omschrijving = "Conversie gelukt" },
            new WusStatus { Code = "800", IsFout = false, IsFlowEnd = false, Omschrijving = "Whitelist check [sender] successful" },
            new WusStatus { Code = "801", IsFout = false, IsFlowEnd = false, Omschrijving = "Whitelist check [receiver] successful" },
            new WusStatus { Code = "900", IsFout = false, IsFlowEnd = false, Omschrijving = @"Controle blacklist gelukt Uitleg De verzender staat niet op de blacklist en heeft toegang tot het proces. Actie [Er is geen aanvullende actie nodig.]" },
            new WusStatus { Code = "2000", IsFout = false, IsFlowEnd = false, Omschrijving = "Bijlagen zijn consistent" },
            new WusStatus { Code = "2400", IsFout = false, IsFlowEnd = false, Omschrijving = "FRIS validatie is gelukt" },
            new WusStatus { Code = "2100", IsFout = false, IsFlowEnd = false, Omschrijving = "Handtekening is correct" },
            new WusStatus { Code = "2200", IsFout = false, IsFlowEnd = false, Omschrijving = "Certificaatcontrole is succesvol" },
            new WusStatus { Code = "500", IsFout = false, IsFlowEnd = true, Omschrijving = "Validatie bij uitvragende partij gelukt" },
            new WusStatus { Code = "0", IsFout = true, IsFlowEnd = true, Omschrijving = "Fout bij opzetten communicatie, zie statusfoutcode voor details" },
            new WusStatus { Code = "210", IsFout = true, IsFlowEnd = true, Omschrijving = "Authenticatie niet gelukt" },
            new WusStatus { Code = "220", IsFout = true, IsFlowEnd = true, Omschrijving = "Authenticatie niet gelukt (probleem XML formaat)." },
            new WusStatus { Code = "230", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij de Autorisatie Service Provider (AuSP)." },
            new WusStatus { Code = "310", IsFout = true, IsFlowEnd = true, Omschrijving = "Validatie inhoud ongeldig / Validation [Content] failed" },
            new WusStatus { Code = "311", IsFout = true, IsFlowEnd = true, Omschrijving = "Validatie niet gelukt" },
            new WusStatus { Code = "312", IsFout = true, IsFlowEnd = true, Omschrijving = "Validation [attachment] failed" },
            new WusStatus { Code = "320", IsFout = true, IsFlowEnd = true, Omschrijving = "Technical issue during validation of content" },
            new WusStatus { Code = "321", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij validatie." },
            new WusStatus { Code = "322", IsFout = true, IsFlowEnd = true, Omschrijving = "Technical issue during validation of attachment." },
            new WusStatus { Code = "410", IsFout = true, IsFlowEnd = true, Omschrijving = "Afleveren uitvragende partij niet gelukt" },
            new WusStatus { Code = "420", IsFout = true, IsFlowEnd = false, Omschrijving = "Technisch probleem bij de afleverservice van de uitvragende partij." },
            new WusStatus { Code = "425", IsFout = true, IsFlowEnd = true, Omschrijving = "Maximaal aantal aanleveringpogingen is bereikt" },
            new WusStatus { Code = "510", IsFout = true, IsFlowEnd = true, Omschrijving = "Validatie bij uitvragende partij niet gelukt" },
            new WusStatus { Code = "610", IsFout = true, IsFlowEnd = true, Omschrijving = "Virus scan niet gelukt (virus gevonden)" },
            new WusStatus { Code = "620", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij uitvoeren van de virusscan" },
            new WusStatus { Code = "710", IsFout = true, IsFlowEnd = true, Omschrijving = "Conversie niet gelukt" },
            new WusStatus { Code = "720", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij conversie service" },
            new WusStatus { Code = "810", IsFout = true, IsFlowEnd = true, Omschrijving = "Whitelist check [sender] failed" },
            new WusStatus { Code = "811", IsFout = true, IsFlowEnd = true, Omschrijving = "Whitelist check [receiver] failed" },
            new WusStatus { Code = "821", IsFout = true, IsFlowEnd = true, Omschrijving = "Technical issue during whitelist check receiver" },
            new WusStatus { Code = "910", IsFout = true, IsFlowEnd = true, Omschrijving = @"Controle blacklist niet gelukt Uitleg De verzender staat op de blacklist, waardoor het bericht niet verder verwerkt zal worden. Actie De verzender neemt contact op met het Logius Servicecentrum en stemt verdere acties af." },
            new WusStatus { Code = "2010", IsFout = true, IsFlowEnd = true, Omschrijving = "Bijlagen zijn niet consistent" },
            new WusStatus { Code = "2020", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij controle bijlagen" },
            new WusStatus { Code = "2401", IsFout = true, IsFlowEnd = true, Omschrijving = "Content not validated" },
            new WusStatus { Code = "2410", IsFout = true, IsFlowEnd = true, Omschrijving = "FRIS validatie is niet gelukt" },
            new WusStatus { Code = "2420", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij FRIS validatie" },
            new WusStatus { Code = "2110", IsFout = true, IsFlowEnd = true, Omschrijving = "Handtekening is incorrect" },
            new WusStatus { Code = "2120", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij controle handtekening" },
            new WusStatus { Code = "2210", IsFout = true, IsFlowEnd = true, Omschrijving = "Certificaat voldoet niet aan de eisen" },
            new WusStatus { Code = "2220", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij controle certificaat" },
            new WusStatus { Code = "9000", IsFout = true, IsFlowEnd = true, Omschrijving = "U bent niet gerechtigd om de statussen op te vragen" },
            new WusStatus { Code = "1200", IsFout = false, IsFlowEnd = false, Omschrijving = @"Autorisatie mutatiemachtigingsbericht gelukt Uitleg De vulling van identiteitBelanghebbende uit het AanleverRequest moet gelijk zijn aan de vulling van het element Gemachtigde van de berichtinhoud. Zodra deze check succesvol is verlopen, is de autorisatie gelukt. Actie [Er is geen aanvullende actie nodig.]" },
            new WusStatus { Code = "1050", IsFout = false, IsFlowEnd = true, Omschrijving = @"Ophalen gelukt Uitleg Het bericht is succesvol opgehaald. Actie [Er is geen aanvullende actie nodig.]" },
            new WusStatus { Code = "1210", IsFout = true, IsFlowEnd = true, Omschrijving = @"Autorisatie mutatiemachtigingsbericht niet gelukt Uitleg De vulling van identiteitBelanghebbende uit het AanleverRequest moet gelijk zijn aan de vulling van het element Gemachtigde van de berichtinhoud. Wanneer dit niet het geval is, zal de autorisatie falen. Actie De verzender past de elementen identiteitBelanghebbende en Gemachtigde aan en verzendt het bericht nogmaals." },
            new WusStatus { Code = "1300", IsFout = false, IsFlowEnd = false, Omschrijving = @"Validatie mutatiemachtigingsbericht gelukt Uitleg De opgegeven nummers (voor gemachtigde en vertegenwoordigde) in het mutatiemachtigingsbericht worden gecontroleerd met de elfproef. Daarnaast wordt gecontroleerd of de opgegeven dienst bestaat. Wanneer alle drie correct zijn, is de validatie gelukt. Actie [Er is geen aanvullende actie nodig.]" },
            new WusStatus { Code = "1310", IsFout = true, IsFlowEnd = true, Omschrijving = @"Validatie mutatiemachtigingsbericht niet gelukt Uitleg De opgegeven nummers (voor gemachtigde en vertegenwoordigde) in het mutatiemachtigingsbericht komen niet door de elfproef of de opgegeven dienst bestaat niet. Actie De verzender past de gegevens van het bericht aan en verstuurt het bericht nogmaals." },
            new WusStatus { Code = "1400", IsFout = false, IsFlowEnd = false, Omschrijving = @"Opvoeren machtigingsclaim gelukt Uitleg Het opvoeren van de machtigingsclaim is gelukt. Actie [Er is geen aanvullende actie nodig.] " },
            new WusStatus { Code = "1410", IsFout = true, IsFlowEnd = true, Omschrijving = @"Opvoeren machtigingsclaim niet gelukt Uitleg Het opvoeren van de machtigingsclaim is niet gelukt, omdat deze reeds bekend is of omdat er reeds een andere gemachtigde is voor deze dienst. Actie De verzender neemt contact op met de vertegenwoordigde partij om de juiste gegevens af te stemmen en verstuurt het bericht zo nodig nogmaals." },
            new WusStatus { Code = "1450", IsFout = false, IsFlowEnd = false, Omschrijving = @"Intrekken machtigingsclaim gelukt Uitleg Het intrekken van de machtigingsclaim is gelukt." },
            new WusStatus { Code = "1460", IsFout = true, IsFlowEnd = true, Omschrijving = @"Intrekken machtigingsclaim niet gelukt Uitleg Het intrekken van de machtigingsclaim is niet gelukt, omdat de machtiging niet bekend of niet actief is. Actie De verzender controleert de gegevens en verstuurt het bericht zo nodig nogmaals." },
            new WusStatus { Code = "1500", IsFout = false, IsFlowEnd = true, Omschrijving = @"Toevoegen abonnement gelukt Uitleg Het abonnement is succesvol toegevoegd, omdat de machtiging is opgevoerd. De partij die is nu gemachtigd, volgens de opgevoerde machtiging, om SBA’s op te halen voor de belanghebbende partij uit de opgevoerde machtiging. Actie [Er is geen aanvullende actie nodig.]" },
            new WusStatus { Code = "1510", IsFout = true, IsFlowEnd = true, Omschrijving = @"Toevoegen abonnement niet gelukt Uitleg Het toevoegen van het abonnement is niet gelukt, omdat het abonnement reeds bekend is. Actie De verzender stemt het abonnement af met de vertegenwoordigde partij en verzendt zo nodig een aangepast bericht." },
            new WusStatus { Code = "1550", IsFout = false, IsFlowEnd = true, Omschrijving = @"Verwijderen abonnement gelukt Uitleg Het abonnement is succesvol verwijderd, omdat de machtiging is ingetrokken. De partij die voorheen gemachtigd was volgens de ingetrokken machtiging, is nu niet meer in staat om SBA’s op te halen voor de vertegenwoordigde partij uit de ingetrokken machtiging Actie [Er is geen aanvullende actie nodig.]" },
            new WusStatus { Code = "1560", IsFout = true, IsFlowEnd = true, Omschrijving = @"Verwijderen abonnement niet gelukt Uitleg Het verwijderen van het abonnement is niet gelukt, omdat het abonnement niet bekend is." },
            new WusStatus { Code = "4000", IsFout = false, IsFlowEnd = false, Omschrijving = "Data regie platform check: aflevering toegestaan." },
            new WusStatus { Code = "4010", IsFout = false, IsFlowEnd = false, Omschrijving = "Data regie platform check: aflevering niet toegestaan." },
            new WusStatus { Code = "4020", IsFout = false, IsFlowEnd = false, Omschrijving = " Data regie platform check: Technisch probleem bij data regie platform check" },
            new WusStatus { Code = "4030", IsFout = false, IsFlowEnd = false, Omschrijving = "Data regie platform niet ingeschakeld voor berichtsoort" },
            new WusStatus { Code = "4100", IsFout = false, IsFlowEnd = false, Omschrijving = "Aflevering naar data regie platform gelukt" },
            new WusStatus { Code = "4110", IsFout = false, IsFlowEnd = false, Omschrijving = "Aflevering naar data regie platform niet gelukt" },
            new WusStatus { Code = "4120", IsFout = false, IsFlowEnd = false, Omschrijving = "Technisch probleem bij aflevering naar data regie platform" },
            new WusStatus { Code = "STS100", IsFout = true, IsFlowEnd = true, Omschrijving = @"Het verzoek voldoet niet aan de koppelvlakspecificaties en kan hierdoor niet door de infrastructurele voorzieningen worden verwerkt." },
            new WusStatus { Code = "AUS200", IsFout = true, IsFlowEnd = false, Omschrijving = @"Er is een fout opgetreden tijdens het valideren van uw certificaat. Het verzoek kan hierdoor niet door de infrastructurele voorzieningen worden verwerkt. Probeer het later opnieuw of neem contact op met de Servicedesk SBR Banke" },
        };

        /// <summary>
        /// A second table whose rows match WusStatussen in order, code and text. The flags differ
        /// for code "400": here it ends the flow, while in WusStatussen it does not. A check of
        /// "400" against this table therefore treats delivery to the requesting party as final. The
        /// same check against WusStatussen keeps waiting for a later status, such as "500", which
        /// ends the flow in both tables. Nothing links the two tables, so a row added to or changed
        /// in one is not reflected in the other. GetWusStatussenBasedOnFlowEnd never consults this
        /// table, so its result does not depend on anything here.
        /// </summary>
        public static readonly IEnumerable<WusStatus> BivStatussen = new List<WusStatus>
        {
            new WusStatus { Code = "400", IsFout = false, IsFlowEnd = true, Omschrijving = "Afleveren uitvragende partij gelukt" },
            new WusStatus { Code = "000", IsFout = false, IsFlowEnd = false, Omschrijving = "Verzonden naar Digipoort" },
            new WusStatus { Code = "100", IsFout = false, IsFlowEnd = false, Omschrijving = "Aanleveren gelukt" },
            new WusStatus { Code = "105", IsFout = false, IsFlowEnd = false, Omschrijving = "Aanleverproces gestart" },
            new WusStatus { Code = "110", IsFout = false, IsFlowEnd = false, Omschrijving = "Aanleverproces wordt aangeboden" },
            new WusStatus { Code = "200", IsFout = false, IsFlowEnd = false, Omschrijving = "Authenticatie gelukt" },
            new WusStatus { Code = "300", IsFout = false, IsFlowEnd = false, Omschrijving = "Validatie berichtinhoud gelukt" },
            new WusStatus { Code = "301", IsFout = false, IsFlowEnd = false, Omschrijving = "Validatie gelukt" },
            new WusStatus { Code = "302", IsFout = false, IsFlowEnd = false, Omschrijving = "Validation [attachment] successful" },
            new WusStatus { Code = "405", IsFout = false, IsFlowEnd = false, Omschrijving = "Afleveren naar uitvragende partij bezig…" },
            new WusStatus { Code = "600", IsFout = false, IsFlowEnd = false, Omschrijving = "Virus scan gelukt" },
            new WusStatus { Code = "700", IsFout = false, IsFlowEnd = false, Omschrijving = "Conversie gelukt" },
            new WusStatus { Code = "800", IsFout = false, IsFlowEnd = false, Omschrijving = "Whitelist check [sender] successful" },
            new WusStatus { Code = "801", IsFout = false, IsFlowEnd = false, Omschrijving = "Whitelist check [receiver] successful" },
            new WusStatus { Code = "900", IsFout = false, IsFlowEnd = false, Omschrijving = @"Controle blacklist gelukt Uitleg De verzender staat niet op de blacklist en heeft toegang tot het proces. Actie [Er is geen aanvullende actie nodig.]" },
            new WusStatus { Code = "2000", IsFout = false, IsFlowEnd = false, Omschrijving = "Bijlagen zijn consistent" },
            new WusStatus { Code = "2400", IsFout = false, IsFlowEnd = false, Omschrijving = "FRIS validatie is gelukt" },
            new WusStatus { Code = "2100", IsFout = false, IsFlowEnd = false, Omschrijving = "Handtekening is correct" },
            new WusStatus { Code = "2200", IsFout = false, IsFlowEnd = false, Omschrijving = "Certificaatcontrole is succesvol" },
            new WusStatus { Code = "500", IsFout = false, IsFlowEnd = true, Omschrijving = "Validatie bij uitvragende partij gelukt" },
            new WusStatus { Code = "0", IsFout = true, IsFlowEnd = true, Omschrijving = "Fout bij opzetten communicatie, zie statusfoutcode voor details" },
            new WusStatus { Code = "210", IsFout = true, IsFlowEnd = true, Omschrijving = "Authenticatie niet gelukt" },
            new WusStatus { Code = "220", IsFout = true, IsFlowEnd = true, Omschrijving = "Authenticatie niet gelukt (probleem XML formaat)." },
            new WusStatus { Code = "230", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij de Autorisatie Service Provider (AuSP)." },
            new WusStatus { Code = "310", IsFout = true, IsFlowEnd = true, Omschrijving = "Validatie inhoud ongeldig / Validation [Content] failed" },
            new WusStatus { Code = "311", IsFout = true, IsFlowEnd = true, Omschrijving = "Validatie niet gelukt" },
            new WusStatus { Code = "312", IsFout = true, IsFlowEnd = true, Omschrijving = "Validation [attachment] failed" },
            new WusStatus { Code = "320", IsFout = true, IsFlowEnd = true, Omschrijving = "Technical issue during validation of content" },
            new WusStatus { Code = "321", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij validatie." },
            new WusStatus { Code = "322", IsFout = true, IsFlowEnd = true, Omschrijving = "Technical issue during validation of attachment." },
            new WusStatus { Code = "410", IsFout = true, IsFlowEnd = true, Omschrijving = "Afleveren uitvragende partij niet gelukt" },
            new WusStatus { Code = "420", IsFout = true, IsFlowEnd = false, Omschrijving = "Technisch probleem bij de afleverservice van de uitvragende partij." },
            new WusStatus { Code = "425", IsFout = true, IsFlowEnd = true, Omschrijving = "Maximaal aantal aanleveringpogingen is bereikt" },
            new WusStatus { Code = "510", IsFout = true, IsFlowEnd = true, Omschrijving = "Validatie bij uitvragende partij niet gelukt" },
            new WusStatus { Code = "610", IsFout = true, IsFlowEnd = true, Omschrijving = "Virus scan niet gelukt (virus gevonden)" },
            new WusStatus { Code = "620", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij uitvoeren van de virusscan" },
            new WusStatus { Code = "710", IsFout = true, IsFlowEnd = true, Omschrijving = "Conversie niet gelukt" },
            new WusStatus { Code = "720", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij conversie service" },
            new WusStatus { Code = "810", IsFout = true, IsFlowEnd = true, Omschrijving = "Whitelist check [sender] failed" },
            new WusStatus { Code = "811", IsFout = true, IsFlowEnd = true, Omschrijving = "Whitelist check [receiver] failed" },
            new WusStatus { Code = "821", IsFout = true, IsFlowEnd = true, Omschrijving = "Technical issue during whitelist check receiver" },
            new WusStatus { Code = "910", IsFout = true, IsFlowEnd = true, Omschrijving = @"Controle blacklist niet gelukt Uitleg De verzender staat op de blacklist, waardoor het bericht niet verder verwerkt zal worden. Actie De verzender neemt contact op met het Logius Servicecentrum en stemt verdere acties af." },
            new WusStatus { Code = "2010", IsFout = true, IsFlowEnd = true, Omschrijving = "Bijlagen zijn niet consistent" },
            new WusStatus { Code = "2020", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij controle bijlagen" },
            new WusStatus { Code = "2401", IsFout = true, IsFlowEnd = true, Omschrijving = "Content not validated" },
            new WusStatus { Code = "2410", IsFout = true, IsFlowEnd = true, Omschrijving = "FRIS validatie is niet gelukt" },
            new WusStatus { Code = "2420", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij FRIS validatie" },
            new WusStatus { Code = "2110", IsFout = true, IsFlowEnd = true, Omschrijving = "Handtekening is incorrect" },
            new WusStatus { Code = "2120", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij controle handtekening" },
            new WusStatus { Code = "2210", IsFout = true, IsFlowEnd = true, Omschrijving = "Certificaat voldoet niet aan de eisen" },
            new WusStatus { Code = "2220", IsFout = true, IsFlowEnd = true, Omschrijving = "Technisch probleem bij controle certificaat" },
            new WusStatus { Code = "9000", IsFout = true, IsFlowEnd = true, Omschrijving = "U bent niet gerechtigd om de statussen op te vragen" },
            new WusStatus { Code = "1200", IsFout = false, IsFlowEnd = false, Omschrijving = @"Autorisatie mutatiemachtigingsbericht gelukt Uitleg De vulling van identiteitBelanghebbende uit het AanleverRequest moet gelijk zijn aan de vulling van het element Gemachtigde van de berichtinhoud. Zodra deze check succesvol is verlopen, is de autorisatie gelukt. Actie [Er is geen aanvullende actie nodig.]" },
            new WusStatus { Code = "1050", IsFout = false, IsFlowEnd = true, Omschrijving = @"Ophalen gelukt Uitleg Het bericht is succesvol opgehaald. Actie [Er is geen aanvullende actie nodig.]" },
            new WusStatus { Code = "1210", IsFout = true, IsFlowEnd = true, Omschrijving = @"Autorisatie mutatiemachtigingsbericht niet gelukt Uitleg De vulling van identiteitBelanghebbende uit het AanleverRequest moet gelijk zijn aan de vulling van het element Gemachtigde van de berichtinhoud. Wanneer dit niet het geval is, zal de autorisatie falen. Actie De verzender past de elementen identiteitBelanghebbende en Gemachtigde aan en verzendt het bericht nogmaals." },
            new WusStatus { Code = "1300", IsFout = false, IsFlowEnd = false, Omschrijving = @"Validatie mutatiemachtigingsbericht gelukt Uitleg De opgegeven nummers (voor gemachtigde en vertegenwoordigde) in het mutatiemachtigingsbericht worden gecontroleerd met de elfproef. Daarnaast wordt gecontroleerd of de opgegeven dienst bestaat. Wanneer alle drie correct zijn, is de validatie gelukt. Actie [Er is geen aanvullende actie nodig.]" },
            new WusStatus { Code = "1310", IsFout = true, IsFlowEnd = true, Omschrijving = @"Validatie mutatiemachtigingsbericht niet gelukt Uitleg De opgegeven nummers (voor gemachtigde en vertegenwoordigde) in het mutatiemachtigingsbericht komen niet door de elfproef of de opgegeven dienst bestaat niet. Actie De verzender past de gegevens van het bericht aan en verstuurt het bericht nogmaals." },
            new WusStatus { Code = "1400", IsFout = false, IsFlowEnd = false, Omschrijving = @"Opvoeren machtigingsclaim gelukt Uitleg Het opvoeren van de machtigingsclaim is gelukt. Actie [Er is geen aanvullende actie nodig.] " },
            new WusStatus { Code = "1410", IsFout = true, IsFlowEnd = true, Omschrijving = @"Opvoeren machtigingsclaim niet gelukt Uitleg Het opvoeren van de machtigingsclaim is niet gelukt, omdat deze reeds bekend is of omdat er reeds een andere gemachtigde is voor deze dienst. Actie De verzender neemt contact op met de vertegenwoordigde partij om de juiste gegevens af te stemmen en verstuurt het bericht zo nodig nogmaals." },
            new WusStatus { Code = "1450", IsFout = false, IsFlowEnd = false, Omschrijving = @"Intrekken machtigingsclaim gelukt Uitleg Het intrekken van de machtigingsclaim is gelukt." },
            new WusStatus { Code = "1460", IsFout = true, IsFlowEnd = true, Omschrijving = @"Intrekken machtigingsclaim niet gelukt Uitleg Het intrekken van de machtigingsclaim is niet gelukt, omdat de machtiging niet bekend of niet actief is. Actie De verzender controleert de gegevens en verstuurt het bericht zo nodig nogmaals." },
            new WusStatus { Code = "1500", IsFout = false, IsFlowEnd = true, Omschrijving = @"Toevoegen abonnement gelukt Uitleg Het abonnement is succesvol toegevoegd, omdat de machtiging is opgevoerd. De partij die is nu gemachtigd, volgens de opgevoerde machtiging, om SBA’s op te halen voor de belanghebbende partij uit de opgevoerde machtiging. Actie [Er is geen aanvullende actie nodig.]" },
            new WusStatus { Code = "1510", IsFout = true, IsFlowEnd = true, Omschrijving = @"Toevoegen abonnement niet gelukt Uitleg Het toevoegen van het abonnement is niet gelukt, omdat het abonnement reeds bekend is. Actie De verzender stemt het abonnement af met de vertegenwoordigde partij en verzendt zo nodig een aangepast bericht." },
            new WusStatus { Code = "1550", IsFout = false, IsFlowEnd = true, Omschrijving = @"Verwijderen abonnement gelukt Uitleg Het abonnement is succesvol verwijderd, omdat de machtiging is ingetrokken. De partij die voorheen gemachtigd was volgens de ingetrokken machtiging, is nu niet meer in staat om SBA’s op te halen voor de vertegenwoordigde partij uit de ingetrokken machtiging Actie [Er is geen aanvullende actie nodig.]" },
            new WusStatus { Code = "1560", IsFout = true, IsFlowEnd = true, Omschrijving = @"Verwijderen abonnement niet gelukt Uitleg Het verwijderen van het abonnement is niet gelukt, omdat het abonnement niet bekend is." },
            new WusStatus { Code = "4000", IsFout = false, IsFlowEnd = false, Omschrijving = "Data regie platform check: aflevering toegestaan." },
            new WusStatus { Code = "4010", IsFout = false, IsFlowEnd = false, Omschrijving = "Data regie platform check: aflevering niet toegestaan." },
            new WusStatus { Code = "4020", IsFout = false, IsFlowEnd = false, Omschrijving = " Data regie platform check: Technisch probleem bij data regie platform check" },
            new WusStatus { Code = "4030", IsFout = false, IsFlowEnd = false, Omschrijving = "Data regie platform niet ingeschakeld voor berichtsoort" },
            new WusStatus { Code = "4100", IsFout = false, IsFlowEnd = false, Omschrijving = "Aflevering naar data regie platform gelukt" },
            new WusStatus { Code = "4110", IsFout = false, IsFlowEnd = false, Omschrijving = "Aflevering naar data regie platform niet gelukt" },
            new WusStatus { Code = "4120", IsFout = false, IsFlowEnd = false, Omschrijving = "Technisch probleem bij aflevering naar data regie platform" },
            new WusStatus { Code = "STS100", IsFout = true, IsFlowEnd = true, Omschrijving = @"Het verzoek voldoet niet aan de koppelvlakspecificaties en kan hierdoor niet door de infrastructurele voorzieningen worden verwerkt." },
            new WusStatus { Code = "AUS200", IsFout = true, IsFlowEnd = false, Omschrijving = @"Er is een fout opgetreden tijdens het valideren van uw certificaat. Het verzoek kan hierdoor niet door de infrastructurele voorzieningen worden verwerkt. Probeer het later opnieuw of neem contact op met de Servicedesk SBR Banke" },
        };

        /// <summary>
        /// The status key, stored as text rather than as a number. The values mix plain digits of
        /// different lengths, such as "0", "000" and "2401", with letter-prefixed codes such as
        /// "STS100" and "AUS200". Parsing these to int would fail for the prefixed codes and would
        /// collapse "0" and "000" into one value. Any lookup against these rows must use an exact
        /// string match. Under default string equality, leading zeros and letter case both count,
        /// so "sts100" does not match the "STS100" row.
        /// </summary>
        public string Code { get; set; }

        /// <summary>
        /// Human-readable text for the code, mostly in Dutch, with some entries in English. Several
        /// longer texts pack three parts into one string: a short title, then an "Uitleg" section
        /// and then an "Actie" section. These are verbatim strings written on one line, so any
        /// spacing inside them, including leading or trailing blanks, is part of the stored value.
        /// Nothing in this class reads or parses the text; it is carried along with the row for
        /// whoever displays it.
        /// </summary>
        public string Omschrijving { get; set; }

        /// <summary>
        /// True when the status reports a failure. This flag does not follow from IsFlowEnd. Most
        /// error rows also end the flow, but "420" and "AUS200" are errors with IsFlowEnd false.
        /// The query method ignores this flag and filters on IsFlowEnd alone. As a result, those
        /// two error codes appear in the result of GetWusStatussenBasedOnFlowEnd(false), next to
        /// in-progress successes such as "100".
        /// </summary>
        public bool IsFout { get; set; }

        /// <summary>
        /// True when the status is final for a flow, whether the flow succeeded or failed. In
        /// WusStatussen, the final rows that are not errors are "500", "1050", "1500" and "1550";
        /// every other final row is an error. This is the only property the query method filters
        /// on. Setting it on a row at runtime moves that row's code from one result set to the
        /// other for every later call.
        /// </summary>
        public bool IsFlowEnd { get; set; }

        /// <summary>
        /// Returns the codes of the WusStatussen rows whose IsFlowEnd equals the argument, in table
        /// order. For example, with true the list begins "500", "0", "210", "220", because "400" is
        /// not final in this table. With false the list begins "400", "000", "100" and also
        /// contains "420" and "AUS200". Each row falls into exactly one of the two results, so
        /// together the two calls split the table's codes with no overlap. Each call builds a fresh
        /// list, and with the rows as declared, neither result is empty.
        /// </summary>
        public static List<string> GetWusStatussenBasedOnFlowEnd(bool isFlowEnd)
        {
            // Where followed by ToList evaluates the filter at once, against the rows as they are
            // at call time. The filter is plain equality on the flag, so the argument value itself
            // is the selector and no other property is involved. Rows whose flag changes after
            // this line stay in the collected list, because it holds the row references gathered
            // here.
            var filteredStatussen = WusStatussen.Where(s => s.IsFlowEnd == isFlowEnd).ToList();
            // Collects only the code strings. Descriptions and flags are dropped, so a caller that
            // needs a row's text or error flag must look the code up again in one of the tables.
            var codes = new List<string>();

            // Walks the filtered rows in their collected order, which is the declaration order of
            // WusStatussen. A code listed twice in the table would therefore appear twice in the
            // result.
            foreach (var status in filteredStatussen)
            {
                // Copies each code reference as it is. A row with a null Code would add a null
                // entry here, since nothing filters such values out.
                codes.Add(status.Code);
            }

            // The returned list belongs to the caller. Adding to it, removing from it or sorting
            // it does not touch WusStatussen or any other caller's result.
            return codes;
        }
    }
}
