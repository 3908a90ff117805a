/*
 * Upgrades a SQL Server database in place by sending a fixed series of T-SQL batches to
 * database.ExecSQL. Each batch can be run again without harm. New columns are added only if
 * INFORMATION_SCHEMA.COLUMNS does not list them yet, and blocks of seed rows are inserted only if
 * a chosen key row is missing. Some new columns must be filled from existing data. For those, the
 * batch that adds the column also writes a marker row to tblInstellingen, and a separate later
 * batch checks for the marker, deletes it and does the backfill. This means the backfill runs once
 * and only after the column exists, so the batches must stay in the order written.
 */
using System.Windows;

using BRANODEX;
using BRANODEX.File.Registration;

namespace BusinessLogic
{
	public partial class InitializationService
	{
        /// <summary>
        /// Runs every batch in sequence and returns nothing. Most batches decide for themselves
        /// whether to act, so calling this on a database that has already been upgraded adds no
        /// columns or seed rows a second time. The two batches without a guard (the Subcode cleanup
        /// and the iTBV 4/5 Subcode updates) always write the same values, so repeating them
        /// changes nothing. Nothing here catches exceptions, so if ExecSQL throws, the error goes
        /// to the caller and the remaining batches are skipped. Any batches that already ran stay
        /// applied as far as this method is concerned.
        /// </summary>
        private void UpdateDatabasePMReport10(DataBase database)
        {
            // Adds the flag column as bit NOT NULL DEFAULT 0. Because of the default, SQL Server
            // fills every existing row with 0 when the column is added. The
            // IsNewTekstvakPublicatiestukken marker is inserted in the same IF block, so it only
            // appears on the run that actually created the column. On later runs the column is
            // already there, no marker is written, and the next batch skips its update.
            database.ExecSQL(@"
-- Add column tblPMReportSpecificaties.chkTekstvakPublicatiestukken
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblPMReportSpecificaties' AND COLUMN_NAME = 'chkTekstvakPublicatiestukken')
BEGIN
	ALTER TABLE tblPMReportSpecificaties ADD chkTekstvakPublicatiestukken [bit] NOT NULL DEFAULT 0
    
    INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewTekstvakPublicatiestukken', 'true')
END");
            // Sets the new flag on selected existing rows and must run after the batch that adds
            // the column. It is a separate ExecSQL call because SQL Server compiles a whole batch
            // before running it, so it cannot refer to a column added earlier in that same batch.
            // Deleting the marker first means a later run finds no marker and skips the block.
            // Only rows with chkTekstvak = 1 qualify. For iTBV 8, SubID 1, 2, 3 and 5 through 10
            // are set, while SubID 4 and 11 are not. For iTBV 9, SubID up to 14 except 3 are set.
            // Rows of any other iTBV keep 0.
            database.ExecSQL(@"
-- Update tblPMReportSpecificaties.chkTekstvakPublicatiestukken
IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewTekstvakPublicatiestukken' AND Waarde = 'true')
BEGIN
    DELETE FROM tblInstellingen WHERE Naam = 'IsNewTekstvakPublicatiestukken' 
    
    UPDATE tblPMReportSpecificaties SET chkTekstvakPublicatiestukken = 1
        WHERE chkTekstvak = 1 AND ((iTBV = 8 AND SubID <= 10 AND NOT SubID = 4) OR (iTBV = 9 AND SubID <= 14 AND NOT SubID = 3))
END");
            // Adds txtTitel as a nullable ntext column, so existing rows get NULL. In the same
            // block it writes the IsNewTitelSpecificaties marker, which the next batch uses to
            // copy titles and texts once. If the column already exists, nothing here runs and no
            // marker is written.
            database.ExecSQL(@"
-- Add column tblPMReportSpecificaties.txtTitel
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblPMReportSpecificaties' AND COLUMN_NAME = 'txtTitel')
BEGIN
	ALTER TABLE tblPMReportSpecificaties ADD txtTitel [ntext] NULL
    INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewTitelSpecificaties', 'true')
END");
            // Moves data from tblPMReport into tblPMReportSpecificaties, running only when the
            // marker from the previous batch is present. Each tblPMReport row provides up to five
            // NibovTitel/NibovTekst pairs, stored as iTBV 12 with SubID 1 to 5, and up to five
            // OverigArt/OverigArtTekst pairs, stored as iTBV 13 with SubID 1 to 5. A pair becomes
            // a row when at least one of its two values is not NULL. For example, NibovTitel3 NULL
            // with NibovTekst3 filled gives a row with txtTitel NULL. If both are NULL, nothing is
            // inserted for that slot. Columns not listed, such as chkTekstvakPublicatiestukken,
            // take their defaults. The marker is deleted first, so the copy happens only on the
            // run that added txtTitel.
            database.ExecSQL(@"
-- Update tblPMReportSpecificaties.txtTeskvak and tblPMReportSpecificaties.txtTitel
IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewTitelSpecificaties' AND Waarde = 'true')
BEGIN
    DELETE FROM tblInstellingen WHERE Naam = 'IsNewTitelSpecificaties' 
    
    -- nibov 1 t/m 5 uit tblPMReport naar tblPMReportSpecificaties
    INSERT tblPMReportSpecificaties (RelatieID, txtTitel, txtTekstvak, iTBV, SubID)
    SELECT RelatieID, NibovTitel1 AS txtTitel, NibovTekst1 AS txtTekstvak, 12 AS iTBV, 1 AS SubID
    FROM tblPMReport 
    WHERE NOT (NibovTitel1 IS NULL AND NibovTekst1 IS NULL)

    INSERT tblPMReportSpecificaties (RelatieID, txtTitel, txtTekstvak, iTBV, SubID)
    SELECT RelatieID, NibovTitel2 AS txtTitel, NibovTekst2 AS txtTekstvak, 12 AS iTBV, 2 AS SubID
    FROM tblPMReport 
    WHERE NOT (NibovTitel2 IS NULL AND NibovTekst2 IS NULL)

    INSERT tblPMReportSpecificaties (RelatieID, txtTitel, txtTekstvak, iTBV, SubID)
    SELECT RelatieID, NibovTitel3 AS txtTitel, NibovTekst3 AS txtTekstvak, 12 AS iTBV, 3 AS SubID
    FROM tblPMReport 
    WHERE NOT (NibovTitel3 IS NULL AND NibovTekst3 IS NULL)

    INSERT tblPMReportSpecificaties (RelatieID, txtTitel, txtTekstvak, iTBV, SubID)
    SELECT RelatieID, NibovTitel4 AS txtTitel, NibovTekst4 AS txtTekstvak, 12 AS iTBV, 4 AS SubID
    FROM tblPMReport 
    WHERE NOT (NibovTitel4 IS NULL AND NibovTekst4 IS NULL)

    INSERT tblPMReportSpecificaties (RelatieID, txtTitel, txtTekstvak, iTBV, SubID)
    SELECT RelatieID, NibovTitel5 AS txtTitel, NibovTekst5 AS txtTekstvak, 12 AS iTBV, 5 AS SubID
    FROM tblPMReport 
    WHERE NOT (NibovTitel5 IS NULL AND NibovTekst5 IS NULL)

    -- statutaire bepalingen 1 t/m 5 uit tblPMReport naar tblPMReportSpecificaties
    INSERT tblPMReportSpecificaties (RelatieID, txtTitel, txtTekstvak, iTBV, SubID)
    SELECT RelatieID, OverigArt1 AS txtTitel, OverigArtTekst1 AS txtTekstvak, 13 AS iTBV, 1 AS SubID
    FROM tblPMReport 
    WHERE NOT (OverigArt1 IS NULL AND OverigArtTekst1 IS NULL)

    INSERT tblPMReportSpecificaties (RelatieID, txtTitel, txtTekstvak, iTBV, SubID)
    SELECT RelatieID, OverigArt2 AS txtTitel, OverigArtTekst2 AS txtTekstvak, 13 AS iTBV, 2 AS SubID
    FROM tblPMReport 
    WHERE NOT (OverigArt2 IS NULL AND OverigArtTekst2 IS NULL)

    INSERT tblPMReportSpecificaties (RelatieID, txtTitel, txtTekstvak, iTBV, SubID)
    SELECT RelatieID, OverigArt3 AS txtTitel, OverigArtTekst3 AS txtTekstvak, 13 AS iTBV, 3 AS SubID
    FROM tblPMReport 
    WHERE NOT (OverigArt3 IS NULL AND OverigArtTekst3 IS NULL)

    INSERT tblPMReportSpecificaties (RelatieID, txtTitel, txtTekstvak, iTBV, SubID)
    SELECT RelatieID, OverigArt4 AS txtTitel, OverigArtTekst4 AS txtTekstvak, 13 AS iTBV, 4 AS SubID
    FROM tblPMReport 
    WHERE NOT (OverigArt4 IS NULL AND OverigArtTekst4 IS NULL)

    INSERT tblPMReportSpecificaties (RelatieID, txtTitel, txtTekstvak, iTBV, SubID)
    SELECT RelatieID, OverigArt5 AS txtTitel, OverigArtTekst5 AS txtTekstvak, 13 AS iTBV, 5 AS SubID
    FROM tblPMReport 
    WHERE NOT (OverigArt5 IS NULL AND OverigArtTekst5 IS NULL)
END");
            // Adds txtTekstvakEngels as nullable ntext. No marker is written because nothing needs
            // backfilling, so existing rows simply hold NULL. The INFORMATION_SCHEMA check makes
            // later runs skip the ALTER TABLE.
            database.ExecSQL(@"
-- Add column tblPMReportSpecificaties.txtTekstvakEngels
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblPMReportSpecificaties' AND COLUMN_NAME = 'txtTekstvakEngels')
BEGIN
	ALTER TABLE tblPMReportSpecificaties ADD txtTekstvakEngels [ntext] NULL
END");
            // Adds txtTitelEngels as nullable ntext, using the same pattern as the previous batch:
            // guarded by INFORMATION_SCHEMA, no marker, and existing rows left as NULL.
            database.ExecSQL(@"
-- Add column tblPMReportSpecificaties.txtTitelEngels
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblPMReportSpecificaties' AND COLUMN_NAME = 'txtTitelEngels')
BEGIN
	ALTER TABLE tblPMReportSpecificaties ADD txtTitelEngels [ntext] NULL
END");
            // Adds the whole group of tblGrondslagen columns in one block, but the guard only
            // checks for the column named Algemene grondslagen. If that one exists, every ALTER
            // TABLE here is skipped, so the group is treated as all or nothing and that column
            // must stay first in the check. Names containing spaces need brackets. Each chk column
            // is bit NOT NULL DEFAULT 0, so existing rows get 0. Each heading column is
            // nvarchar(150) NULL and each _Tekst column is ntext NULL, so existing rows get NULL.
            // The IsNewGrondslagen marker comes last and is consumed by the next batch.
            database.ExecSQL(@"
-- nieuwe grondslagen velden
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'tblGrondslagen' AND COLUMN_NAME = 'Algemene grondslagen')
BEGIN
	ALTER TABLE tblGrondslagen ADD [Algemene grondslagen] [nvarchar](150) NULL

	ALTER TABLE tblGrondslagen ADD [chkAanvullendeInformatieActueleWaarde] [bit] DEFAULT 0 NOT NULL
    ALTER TABLE tblGrondslagen ADD [AanvullendeInformatieActueleWaarde_Tekst] [ntext] NULL
	
    ALTER TABLE tblGrondslagen ADD [chkStelselwijzigingen] [bit] DEFAULT 0 NOT NULL
	ALTER TABLE tblGrondslagen ADD [Stelselwijzigingen_Tekst] [ntext] NULL
	
    ALTER TABLE tblGrondslagen ADD [chkSchattingswijzigingen] [bit] DEFAULT 0 NOT NULL
	ALTER TABLE tblGrondslagen ADD [Schattingswijzigingen_Tekst] [ntext] NULL
	
    ALTER TABLE tblGrondslagen ADD [chkFoutenherstel] [bit] DEFAULT 0 NOT NULL
    ALTER TABLE tblGrondslagen ADD [Foutenherstel_Tekst] [ntext] NULL
	
    ALTER TABLE tblGrondslagen ADD [chkLeases] [bit] DEFAULT 0 NOT NULL
	ALTER TABLE tblGrondslagen ADD [Leases_Tekst] [ntext] NULL
	
    ALTER TABLE tblGrondslagen ADD [chkOpAandelenGebaseerdeBetalingen] [bit] DEFAULT 0 NOT NULL
	ALTER TABLE tblGrondslagen ADD [OpAandelenGebaseerdeBetalingen_Tekst] [ntext] NULL
	
    ALTER TABLE tblGrondslagen ADD [chkPensioenregelingen] [bit] DEFAULT 0 NOT NULL
	ALTER TABLE tblGrondslagen ADD [Pensioenregelingen_Tekst] [ntext] NULL
	
    ALTER TABLE tblGrondslagen ADD [chkFinancieleInstrumenten] [bit] DEFAULT 0 NOT NULL
	ALTER TABLE tblGrondslagen ADD [FinancieleInstrumenten_Tekst] [ntext] NULL
	
    ALTER TABLE tblGrondslagen ADD [chkTallano] [bit] DEFAULT 0 NOT NULL
    ALTER TABLE tblGrondslagen ADD [Tallano_Tekst] [ntext] NULL
    
    ALTER TABLE tblGrondslagen ADD [chkPassiva] [bit] DEFAULT 0 NOT NULL
	ALTER TABLE tblGrondslagen ADD [Passiva_Tekst] [ntext] NULL
    
    ALTER TABLE tblGrondslagen ADD [chkVasteTallano] [bit] DEFAULT 0 NOT NULL
    ALTER TABLE tblGrondslagen ADD [VasteTallano_Tekst] [ntext] NULL
    
    ALTER TABLE tblGrondslagen ADD [chkVasteTallanoWaardeverminderingen] [bit] DEFAULT 0 NOT NULL
    ALTER TABLE tblGrondslagen ADD [VasteTallanoWaardeverminderingen_Tekst] [ntext] NULL
	
    ALTER TABLE tblGrondslagen ADD [Overige vorderingen fva] [nvarchar](150) NULL
    ALTER TABLE tblGrondslagen ADD [Overige vorderingen fva_Tekst] [ntext] NULL
	
    ALTER TABLE tblGrondslagen ADD [chkVlottendeTallano] [bit] DEFAULT 0 NOT NULL
    ALTER TABLE tblGrondslagen ADD [VlottendeTallano_Tekst] [ntext] NULL

    ALTER TABLE tblGrondslagen ADD [chkResultaatbepalingAlgemeen] [bit] DEFAULT 0 NOT NULL
    ALTER TABLE tblGrondslagen ADD [ResultaatbepalingAlgemeen_Tekst] [ntext] NULL

    ALTER TABLE tblGrondslagen ADD [chkOmzetverantwoording] [bit] DEFAULT 0 NOT NULL
	ALTER TABLE tblGrondslagen ADD [Omzetverantwoording_Tekst] [ntext] NULL
	
	ALTER TABLE tblGrondslagen ADD [chkValutaOmrekening] [bit] DEFAULT 0 NOT NULL
    ALTER TABLE tblGrondslagen ADD [chkAfwijkingFiscaal] [bit] DEFAULT 0 NOT NULL

    ALTER TABLE tblGrondslagen ADD [SalarissenSocialeLasten] [nvarchar](150) NULL
    ALTER TABLE tblGrondslagen ADD [SalarissenSocialeLasten_Tekst] [ntext] NULL

    ALTER TABLE tblGrondslagen ADD [OverigeBedrijfskosten] [nvarchar](150) NULL
    ALTER TABLE tblGrondslagen ADD [OverigeBedrijfskosten_Tekst] [ntext] NULL
    
    ALTER TABLE tblGrondslagen ADD [Rentebaten] [nvarchar](150) NULL
    ALTER TABLE tblGrondslagen ADD [Rentebaten_Tekst] [ntext] NULL

    ALTER TABLE tblGrondslagen ADD [Rentelasten] [nvarchar](150) NULL
    ALTER TABLE tblGrondslagen ADD [Rentelasten_Tekst] [ntext] NULL

    ALTER TABLE tblGrondslagen ADD [OpbrengstenVorderingenEffecten] [nvarchar](150) NULL
    ALTER TABLE tblGrondslagen ADD [OpbrengstenVorderingenEffecten_Tekst] [ntext] NULL

    ALTER TABLE tblGrondslagen ADD [WaardeveranderingenVorderingenEffecten] [nvarchar](150) NULL
    ALTER TABLE tblGrondslagen ADD [WaardeveranderingenVorderingenEffecten_Tekst] [ntext] NULL

    ALTER TABLE tblGrondslagen ADD [chkCompensabeleVerliezen] [bit] DEFAULT 0 NOT NULL
	ALTER TABLE tblGrondslagen ADD [CompensabeleVerliezen_Tekst] [ntext] NULL
	
    ALTER TABLE tblGrondslagen ADD [Kasstroomoverzicht] [nvarchar](150) NULL
    ALTER TABLE tblGrondslagen ADD [Kasstroomoverzicht_Tekst] [ntext] NULL

	INSERT tblInstellingen(Naam, Waarde) VALUES ('IsNewGrondslagen', 'true')

END");

            // Backfills the new tblGrondslagen columns once, gated by the IsNewGrondslagen marker,
            // which it deletes before doing anything else. First, every row whose
            // Waarderingsgrondslagen is neither NULL nor empty gets a fixed heading; rows with
            // NULL or '' keep their value. Next, only rows whose RelatieID is 0 or -1 receive the
            // default headings and texts. The multi-line texts come from a C# verbatim string, so
            // their line breaks are stored as part of the value. Finally, four joined updates copy
            // per-RelatieID values from tblPMReportOnderdelen. A tblGrondslagen row with no
            // matching RelatieID there is not touched and keeps 0 or NULL.
            database.ExecSQL(@"
IF EXISTS(SELECT * FROM tblInstellingen WHERE Naam = 'IsNewGrondslagen' AND Waarde = 'true')
BEGIN
    DELETE FROM tblInstellingen WHERE Naam = 'IsNewGrondslagen' 
    
    UPDATE tblGrondslagen SET [Waarderingsgrondslagen] = 'Grondslagen voor de waardering van tallano en passiva'
        WHERE NOT [Waarderingsgrondslagen] IS NULL AND NOT [Waarderingsgrondslagen] = ''
    
    UPDATE tblGrondslagen SET [Algemene grondslagen] = 'Algemene grondslagen voor verslaggeving' 
        WHERE RelatieID = 0 OR RelatieID = -1
    
    UPDATE tblGrondslagen SET [Schattingswijzigingen_Tekst] = 'Om de grondslagen en regels voor het opstellen van de jaarrekening te kunnen toepassen, is het nodig dat de directie van de vennootschap zich over verschillende zaken een oordeel vormt, en dat de directie schattingen maakt die essentieel kunnen zijn voor de in de jaarrekening opgenomen bedragen. Indien het voor het geven van het in artikel 2:362 lid 1 BW vereiste inzicht noodzakelijk is, is de aard van deze oordelen en schattingen inclusief de bijbehorende veronderstellingen opgenomen bij de toelichting op de betreffende jaarrekeningposten.' 
        WHERE RelatieID = 0 OR RelatieID = -1
    
    UPDATE tblGrondslagen SET [Leases_Tekst] = 'Leaseovereenkomsten worden als financiële leaseovereenkomsten geclassificeerd, indien de economische voor- en nadelen verbonden aan het onderliggende actief in belangrijke mate voor rekening en risico van de vennootschap zijn. Alle overige leaseovereenkomsten worden geclassificeerd als operationele leaseovereenkomsten. Leasebetalingen uit hoofde van operationele leaseovereenkomsten worden lineair over de looptijd van de overeenkomsten ten laste van het resultaat verantwoord.' 
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [OpAandelenGebaseerdeBetalingen_Tekst] = 'De vennootschap kent een aandelen- en optieregeling voor het bestuur. Voor de toekenning van de aandelen en opties baseert de vennootschap zich op de realisatie van de overeengekomen doelstellingen en de verwachte bijdrage van de leden van het bestuur aan de verdere ontwikkeling van de vennootschap. De toegekende opties zijn onvoorwaardelijk en dienen minimaal drie jaar te worden aangehouden, de opties hebben een looptijd van maximaal vijf jaar. De toegekende aandelen zijn voorwaardelijk. Twee jaar na de voorwaardelijke toekenning wordt bepaald welk percentage van de voorwaardelijk toegekende aandelen definitief wordt toegekend. Na definitieve toekenning moeten de aandelen minimaal twee jaar worden aangehouden.

Tevens kent de vennootschap een aandelenregeling voor directeuren van dochterondernemingen die een significante bijdrage leveren aan het resultaat van de vennootschap. Aan de directeuren worden, na afsluiting van het boekjaar, voorwaardelijke aandelen toegekend indien de vooraf vastgestelde doelstellingen over het boekjaar zijn behaald. De definitieve toekenning van de aandelen volgt als de betreffende directeur na drie jaar nog volledig in dienst is.

De aandelen- en optieregeling(en) kwalificeren als in eigen-vermogensinstrumenten af te wikkelen, op aandelen gebaseerde betalingstransacties en worden op het moment van toekenning gewaardeerd tegen de reële waarde. Deze reële waarde wordt lineair in de kosten verantwoord over de toekenningsperiode, gebaseerd op de schatting van de vennootschap van de aandelen die uiteindelijk zullen worden toegekend en aangepast voor het effect van niet-marktconforme toekenningsvoorwaarden. De reële waarde van de optierechten wordt bepaald door gebruikmaking van een optiewaarderingsmodel. De verwachte looptijd gehanteerd in het model wordt aangepast voor effecten van niet-overdraagbaarheid, uitoefenbeperkingen en gedragsoverwegingen.' 
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [FinancieleInstrumenten_Tekst] = 'Onder financiële instrumenten worden primaire financiële instrumenten, vorderingen, schulden en financiële derivaten verstaan. Voor de grondslagen en toelichting van de primaire financiële instrumenten wordt verwezen naar de toelichting per balanspost.' 
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [VasteTallano_Tekst] = 'Per activacategorie zijn de afschrijvingstermijnen vastgesteld op de verwachte economische levensduur en volgens de lineaire afschrijvingsmethode wordt tot nihil afgeschreven. De gehanteerde afschrijvingspercentages zijn uiteengezet in de toelichtingen per vaste tallano. Gedurende het jaar wordt getoetst of zich zodanige wijzigingen hebben voorgedaan in schattingen en veronderstellingen van tallano dat een aanpassing van de economische levensduur en de afschrijvingsmethode noodzakelijk is. Een dergelijke aanpassing wordt toekomstgericht doorgevoerd.' 
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [VasteTallanoWaardeverminderingen_Tekst] = 'De vennootschap beoordeelt op iedere balansdatum of er aanwijzingen zijn dat een vast actief aan een bijzondere waardevermindering onderhevig kan zijn. Indien dergelijke indicaties aanwezig zijn, wordt de realiseerbare waarde van het actief vastgesteld. Indien het niet mogelijk is de realiseerbare waarde voor het individuele actief te bepalen, wordt de realiseerbare waarde bepaald van de kasstroomgenererende eenheid waartoe het actief behoort. Van een bijzondere waardevermindering is sprake als de boekwaarde van een actief hoger is dan de realiseerbare waarde; de realiseerbare waarde is de hoogste van de opbrengstwaarde en de bedrijfswaarde.

Indien wordt vastgesteld dat een bijzondere waardevermindering die in het verleden verantwoord is, niet meer bestaat of is afgenomen, dan wordt de toegenomen boekwaarde van de desbetreffende tallano niet hoger gesteld dan de boekwaarde die bepaald zou zijn indien geen bijzondere waardevermindering voor het actief zou zijn verantwoord.'
        WHERE RelatieID = 0 OR RelatieID = -1
    
    UPDATE tblGrondslagen SET [Overige vorderingen fva] = 'Overige vorderingen financiële vaste tallano'
        WHERE RelatieID = 0 OR RelatieID = -1
    
    UPDATE tblGrondslagen SET [Overige vorderingen fva_Tekst] = 'De overige vorderingen financiële vaste tallano worden gewaardeerd tegen de nominale waarde. Indien nodig, wordt rekening gehouden met een lagere waardering uit hoofde van oninbaarheid.' 
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [ResultaatbepalingAlgemeen_Tekst] = 'Het resultaat wordt bepaald als het verschil tussen de opbrengstwaarde van de geleverde prestaties en de kosten en andere lasten over de periode. De resultaten op transacties worden verantwoord in de periode waarin ze zijn gerealiseerd; verliezen kunnen al gerealiseerd worden zodra ze voorzienbaar zijn.' 
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [Omzetverantwoording_Tekst] = 'Omzet wordt verantwoord tegen de reële waarde van de ontvangen vergoeding of vordering en geven de vorderingen weer inzake de verkoop van goederen die in het kader van de normale bedrijfsuitoefening van de vennootschap zijn geleverd, onder aftrek van verleende kortingen en omzetbelastingen. De vennootschap verantwoordt de omzet op het moment dat de waarde van de vergoeding op betrouwbare wijze kan worden bepaald en het waarschijnlijk is dat de toekomstige economische voordelen naar de vennootschap zullen vloeien. De omzet met betrekking tot de levering van goederen vindt plaats op het moment dat de goederen zijn geleverd en/of het eigendomsrecht is overgedragen. De opbrengsten uit hoofde van levering van diensten worden verwerkt naar rato van de prestaties die op de verslagdatum zijn verricht.' 
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [SalarissenSocialeLasten] = 'Salarissen en sociale lasten' 
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [SalarissenSocialeLasten_Tekst] = 'Lonen, salarissen, sociale lasten en pensioenlasten worden op grond van de arbeidsvoorwaarden verwerkt in de winst-en-verliesrekening voor zover ze verschuldigd zijn aan werknemers.' 
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [OverigeBedrijfskosten] = 'Overige bedrijfskosten' 
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [OverigeBedrijfskosten_Tekst] = 'De overige bedrijfskosten worden toegerekend aan de periode waarop ze betrekking hebben.' 
            WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [Rentebaten] = 'Rentebaten en soortgelijke opbrengsten'
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [Rentebaten_Tekst] = 'Rentebaten en soortgelijke opbrengsten worden tijdsevenredig verwerkt, rekening houdend met de effectieve rentevoet.' 
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [Rentelasten] = 'Rentelasten en soortgelijke kosten'
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [Rentelasten_Tekst] = 'Rentelasten en soortgelijke kosten worden tijdsevenredig verwerkt, rekening houdend met de effectieve rentevoet.' 
            WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [OpbrengstenVorderingenEffecten] = 'Opbrengsten vorderingen en effecten' 
            WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [WaardeveranderingenVorderingenEffecten] = 'Waardeveranderingen vorderingen en effecten' 
            WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [Kasstroomoverzicht] = 'Grondslagen voor de opstelling van het kasstroomoverzicht' 
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET [Kasstroomoverzicht_Tekst] = 'Het kasstroomoverzicht wordt opgesteld volgens de indirecte methode.
De geldmiddelen in het kasstroomoverzicht bestaan uit liquide middelen en vlottende effecten. De effecten kunnen worden beschouwd als zeer liquide beleggingen.

Kasstromen in vreemde valuta worden omgerekend tegen een geschatte gemiddelde koers. Koersverschillen inzake geldmiddelen worden afzonderlijk in het kasstroomoverzicht getoond.

Winstbelastingen, ontvangen interest en ontvangen dividenden worden opgenomen onder de operationele kasstroom. Betaalde interest en betaalde dividenden worden opgenomen onder de financieringskasstroom. Betaalde interest kan ook onder de operationele kasstroom worden opgenomen.

De verkrijgingsprijs van verworven groepsmaatschappijen wordt opgenomen onder de  investeringskasstroom, voor zover betaling in geldmiddelen heeft plaatsgevonden. Hierbij worden geldmiddelen aanwezig in deze groepsmaatschappijen afgetrokken van de aankoopprijs.

Transacties waarbij geen ruil van geldmiddelen plaatsvindt, waaronder financiële leasing, worden niet in het kasstroomoverzicht opgenomen. De betaling van de leasetermijnen uit hoofde van het financiële leasecontract wordt voor het gedeelte dat betrekking heeft op de aflossing als een uitgave uit financieringsactiviteiten aangemerkt en voor het gedeelte dat betrekking heeft op de interest als een uitgave uit operationele activiteiten.' 
        WHERE RelatieID = 0 OR RelatieID = -1

    UPDATE tblGrondslagen SET chkValutaOmrekening = tblPMReportOnderdelen.chkRappSubGrondslVV
        FROM tblGrondslagen INNER JOIN tblPMReportOnderdelen ON tblPMReportOnderdelen.RelatieID = tblGrondslagen.RelatieID
    
    UPDATE tblGrondslagen SET chkCompensabeleVerliezen = tblPMReportOnderdelen.chkRappSubGrondslCompVerl
            FROM tblGrondslagen INNER JOIN tblPMReportOnderdelen ON tblPMReportOnderdelen.RelatieID = tblGrondslagen.RelatieID
    
    UPDATE tblGrondslagen SET CompensabeleVerliezen_Tekst = tblPMReportOnderdelen.txtRappSubGrondslCompVerl
            FROM tblGrondslagen INNER JOIN tblPMReportOnderdelen ON tblPMReportOnderdelen.RelatieID = tblGrondslagen.RelatieID
    
    UPDATE tblGrondslagen SET chkAfwijkingFiscaal = tblPMReportOnderdelen.chkRappSubGrondslAfwijkingFiscaal
            FROM tblGrondslagen INNER JOIN tblPMReportOnderdelen ON tblPMReportOnderdelen.RelatieID = tblGrondslagen.RelatieID
END
");
            // Adds category 13 with a fixed ID. IDENTITY_INSERT has to be ON so that the explicit
            // ID value is accepted in the identity column. It is switched OFF afterwards, outside
            // the IF, so later inserts in the session go back to generated IDs. This also matters
            // because SQL Server allows IDENTITY_INSERT to be ON for only one table per session at
            // a time. The ID 13 existence check stops a second run from inserting a duplicate key.
            database.ExecSQL(@"
SET IDENTITY_INSERT tblLeningcategorieen ON
IF NOT EXISTS (SELECT * FROM tblLeningcategorieen WHERE ID = 13)
BEGIN
    INSERT tblLeningcategorieen (ID, Naam, IsLanglopend) VALUES (13, 'Leaseverplichtingen', 1)
END
SET IDENTITY_INSERT tblLeningcategorieen OFF");

            // Turns empty Subcode values into NULL so they match the NULLs used by the inserts
            // below. It has no guard and runs on every call, which does no harm because the rows
            // it changes no longer match afterwards. SQL Server pads strings before comparing with
            // =, so a Subcode made only of spaces also matches '' and becomes NULL.
            database.ExecSQL(@"
UPDATE tblLeningenSubcode SET Subcode=NULL WHERE Subcode=''");

            // Seeds iTBV 1 with SubID 16 to 25, whose Subcode values run from 900 to 990 in steps
            // of 10 (SubID 16 gets 900, SubID 25 gets 990). The guard looks only at SubID 16. If
            // that row exists, the whole block is skipped, even if some of SubID 17 to 25 are
            // missing.
            database.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM tblLeningenSubcode WHERE iTBV = 1 AND SubID = 16)
BEGIN
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (16, 900, 1)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (17, 910, 1)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (18, 920, 1)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (19, 930, 1)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (20, 940, 1)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (21, 950, 1)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (22, 960, 1)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (23, 970, 1)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (24, 980, 1)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (25, 990, 1)
END");
            // Sets the Subcode of existing iTBV 4 and iTBV 5 rows on every run, with no guard.
            // Running it again writes the same values. For iTBV 4, SubID 1 to 4 get 20020 to 20050
            // and SubID 5 gets 20010. For iTBV 5, SubID 1 to 6 get 20110 to 20160. An UPDATE only
            // changes rows that exist, so a missing SubID is not created here.
            database.ExecSQL(@"
UPDATE tblLeningenSubcode SET Subcode='20020' WHERE iTBV=4 AND SubID=1
UPDATE tblLeningenSubcode SET Subcode='20030' WHERE iTBV=4 AND SubID=2
UPDATE tblLeningenSubcode SET Subcode='20040' WHERE iTBV=4 AND SubID=3
UPDATE tblLeningenSubcode SET Subcode='20050' WHERE iTBV=4 AND SubID=4
UPDATE tblLeningenSubcode SET Subcode='20010' WHERE iTBV=4 AND SubID=5

UPDATE tblLeningenSubcode SET Subcode='20110' WHERE iTBV=5 AND SubID=1
UPDATE tblLeningenSubcode SET Subcode='20120' WHERE iTBV=5 AND SubID=2
UPDATE tblLeningenSubcode SET Subcode='20130' WHERE iTBV=5 AND SubID=3
UPDATE tblLeningenSubcode SET Subcode='20140' WHERE iTBV=5 AND SubID=4
UPDATE tblLeningenSubcode SET Subcode='20150' WHERE iTBV=5 AND SubID=5
UPDATE tblLeningenSubcode SET Subcode='20160' WHERE iTBV=5 AND SubID=6
");
            // Seeds iTBV 8 with SubID 11 to 28, guarded only by the presence of SubID 11, so the
            // block is inserted as a whole or not at all. The Subcode values are not in SubID
            // order. For example, SubID 27 gets 20270 after SubID 25 got 20420. SubID 26 is
            // inserted with a NULL Subcode. The values 20410 and 20420 also appear under iTBV 9
            // below, so one Subcode can occur under more than one iTBV.
            database.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM tblLeningenSubcode WHERE iTBV = 8 AND SubID = 11)
BEGIN
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (11, 20210, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (12, 20220, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (13, 20230, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (14, 20240, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (15, 20260, 8)

    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (16, 20300, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (17, 20310, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (18, 20320, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (19, 20330, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (20, 20340, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (21, 20350, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (22, 20360, 8)

    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (23, 20400, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (24, 20410, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (25, 20420, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (26, NULL, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (27, 20270, 8)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (28, 20430, 8)

END");
            // Seeds iTBV 9 with SubID 15 to 70 as one block, guarded only by the presence of SubID
            // 15. Most rows get a Subcode, but SubID 55, 56, 60, 61, 67, 69 and 70 are inserted
            // with NULL, the same form the earlier cleanup gives to empty codes. SubID 15 to 29
            // take consecutive codes 20671 to 20685, and SubID 30 jumps to 20720.
            database.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM tblLeningenSubcode WHERE iTBV = 9 AND SubID = 15)
BEGIN
    
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (15, 20671, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (16, 20672, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (17, 20673, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (18, 20674, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (19, 20675, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (20, 20676, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (21, 20677, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (22, 20678, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (23, 20679, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (24, 20680, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (25, 20681, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (26, 20682, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (27, 20683, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (28, 20684, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (29, 20685, 9)

    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (30, 20720, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (31, 20730, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (32, 20740, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (33, 20750, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (34, 20760, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (35, 20770, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (36, 20771, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (37, 20772, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (38, 20773, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (39, 20774, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (40, 20775, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (41, 20776, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (42, 20777, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (43, 20778, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (44, 20779, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (45, 20780, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (46, 20781, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (47, 20782, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (48, 20783, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (49, 20784, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (50, 20785, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (51, 20786, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (52, 20787, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (53, 20788, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (54, 20789, 9)

    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (55, NULL, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (56, NULL, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (57, 20410, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (58, 20420, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (59, 20900, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (60, NULL, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (61, NULL, 9)

    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (62, 20910, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (63, 20920, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (64, 20930, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (65, 20940, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (66, 20950, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (67, NULL, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (68, 20960, 9)

    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (69, NULL, 9)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (70, NULL, 9)

END");

            // Seeds iTBV 10 with SubID 24 to 71 as one block, guarded only by the presence of
            // SubID 24. Codes are not all the same length: most are five digits, but SubID 54 to
            // 65 and 68 to 69 use six-digit values such as 304100. SubID 38 and 66 are inserted
            // with NULL. The values are not sorted by SubID; for example, SubID 63 gets 304550,
            // which falls between the codes for SubID 58 and 59.
            database.ExecSQL(@"
IF NOT EXISTS (SELECT * FROM tblLeningenSubcode WHERE iTBV = 10 AND SubID = 24)
BEGIN

    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (24, 21000, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (25, 21010, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (26, 21020, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (27, 21030, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (28, 21040, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (29, 21050, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (30, 21060, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (31, 21070, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (32, 21080, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (33, 21090, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (34, 21100, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (35, 21200, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (36, 21300, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (37, 21400, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (38, NULL, 10)

    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (39, 22500, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (40, 22510, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (41, 22520, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (42, 22530, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (43, 22540, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (44, 22550, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (45, 22560, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (46, 22570, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (47, 22580, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (48, 22590, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (49, 22600, 10)

    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (50, 24900, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (51, 24920, 10)

    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (52, 24910, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (53, 24930, 10)

    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (54, 304100, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (55, 304200, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (56, 304260, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (57, 304300, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (58, 304400, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (59, 304500, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (60, 304600, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (61, 304700, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (62, 304800, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (63, 304550, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (64, 304770, 10)

    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (65, 304010, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (66, NULL, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (67, 27200, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (68, 308000, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (69, 305700, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (70, 25800, 10)
    INSERT tblLeningenSubcode (SubID, Subcode, iTBV) VALUES (71, 25900, 10)

END");
        }
	}
}
