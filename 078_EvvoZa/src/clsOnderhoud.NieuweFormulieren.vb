' Seeds the form catalogue table tblGeleideJRFormulieren with fixed rows, one private routine per
' batch, each sending a single SQL Server batch through the ExecSQL method of the
' BRANODEX.DataBase object it receives. The first routine also changes the table's shape: it adds
' the nullable Toelichting column that every later batch fills, and it renames rows 1 and 2 before
' inserting. All rows are written with explicit IDs under IDENTITY_INSERT. The four routines use
' contiguous, non-overlapping ranges (5–23, 24–30, 31–33 and 34–37), so the order of calls
' matters. The routines share no state except the table itself and read nothing back.
Imports System.Data.SqlClient
Imports BRANODEX.Configuration
Imports System.Windows.Controls.Grid

Partial Public Class clsOnderhoud

    ''' <summary>
    ''' Works in three steps on the same connection object: it adds the Toelichting column, copies
    ''' FormulierOmschrijving into FormulierNaam for IDs 1 and 2, and then inserts nineteen rows
    ''' with IDs 5 through 23. Most of those INSERTs name Toelichting, so they rely on the ALTER
    ''' having added the column, either in this call or earlier. Explicit IDs give each form the
    ''' same number in every database that runs this batch, instead of a number that depends on the
    ''' identity counter.
    ''' </summary>
    Private Sub NieuweFormulieren_dec2021(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        'Het maken van een nieuw formulier
        'Nieuwe formulieren kunnen worden toegevoegd welke niet onder de geleide JR vallen, toevoegen nieuwe kolom in database ten behoeve van de toelichting

        Dim SQLString1 As String = " ALTER TABLE tblGeleideJRFormulieren ADD [Toelichting] [nvarchar](MAX) NULL"
        ' Because the column is declared nvarchar(MAX) NULL, it can be added to a table that
        ' already holds rows. Existing rows get NULL. Rows inserted later without a Toelichting
        ' value also stay NULL; in the batch below these are IDs 5, 6 and 8, which list only ID,
        ' FormulierNaam and FormulierOmschrijving.
        PMdbConnClone1.ExecSQL(SQLString1)

        ' The error count is checked right after the ALTER, and GetErrorText(1) is called when it
        ' is above zero. Either way the routine goes on to the UPDATE and the INSERTs. An ALTER
        ' that fails, for example because Toelichting already exists, does not stop the remaining
        ' statements.
        If PMdbConnClone1.ErrorCount > 0 Then
            PMdbConnClone1.GetErrorText(1)
        End If

        ' Only the rows with ID 1 and ID 2 are touched. In each, FormulierNaam is overwritten with
        ' that same row's FormulierOmschrijving, so the name and the description become equal. If
        ' either ID is absent, the statement simply affects fewer rows; it does not fail.
        SQLString1 = " UPDATE tblGeleideJRFormulieren SET FormulierNaam=FormulierOmschrijving WHERE ID In(1, 2)"
        ' Running the UPDATE before the inserts has no effect on them, because the new rows start
        ' at ID 5 and the WHERE clause only matches 1 and 2. The UPDATE therefore never overwrites
        ' the names set by the INSERT statements below.
        PMdbConnClone1.ExecSQL(SQLString1)

        'Toevoegen nieuwe formulieren
        SQLString1 = "SET IDENTITY_INSERT tblGeleideJRFormulieren ON
                  BEGIN
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving) VALUES(5,'Voorblad segmentadvisering','Advies Inventarisatie aard, stadium en grootte client')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving) VALUES(6,'Identificatie natuurlijk persoon','Identificatieformulier Wwft_Natuurlijk Persoon')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(7,'Vragenlijst Cliëntonderzoek Wwft','Vragenlijst Cliëntonderzoek Wwft', 'Deze vragenlijst is bedoeld om u behulpzaam te zijn bij het vastleggen van de benodigde documentatie vereist vanuit de Wwft. Wij adviseren u om naast deze vragenlijst kennis te nemen van de specifieke leidraad naleving Wwft voor accountants (incl. bijlagen) van het Bureau Financieel Toezicht (BFT) en NBA-handreiking 1124.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving) VALUES(8,'Identificatieformulier Wwft_Rechtspersoon','Identificatieformulier Wwft_Rechtspersoon')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(9,'Segmentadvisering Starters','Aandachts-/ bespreekpunten segment Starters', 'Kenmerken:' + CHAR(13)+CHAR(10) + '- Zo begonnen, over structuur is vaak niet nagedacht en deze is niet altijd logisch of toekomstbestendig' + CHAR(13)+CHAR(10) + '- Ondernemen op onderbuikgevoel' + CHAR(13)+CHAR(10) + '- Onderdelen in de structuur (verkoop – productie – inkoop – nazorg) zijn nog niet op elkaar afgestemd' + CHAR(13)+CHAR(10) + '- Financiering' + CHAR(13)+CHAR(10) + '- Groeiende cash/knelpunten in liquiditeit' + CHAR(13)+CHAR(10) + '- Leeftijd ondernemer 20<35' + CHAR(13)+CHAR(10) + '- Professionalisering processen hobbelt achteraan. Opschaling naar professioneel niveau is vaak gewenst' + CHAR(13)+CHAR(10) + '- Adviseurs vaak onbezoldigde familie, vrienden, dus nog niet professioneel' + CHAR(13)+CHAR(10) + '- Nog geen waarde van onderneming' + CHAR(13)+CHAR(10) + '- Juridische en fiscale ondernemingsstructuur is vaak niet toekomstbestendig' + CHAR(13)+CHAR(10) + '- Men is als vrienden begonnen, maar de onderlinge spelregels zijn nog niet geregeld' + CHAR(13)+CHAR(10) + '- Familiefinanciering')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(10,'Segmentadvisering Groeiers','Aandachts-/ bespreekpunten segment groeiers', 'Kenmerken:' + CHAR(13)+CHAR(10) + '- Stabiele producten/dienstverlening, omzet en kosten.' + CHAR(13)+CHAR(10) + '- Groeiende cash.' + CHAR(13)+CHAR(10) + '- Financiering afbetaald, of normaal onderdeel van bedrijfsactiviteiten.' + CHAR(13)+CHAR(10) + '- Leeftijd ondernemer 30<45.' + CHAR(13)+CHAR(10) + '- Structuur onderneming niet altijd meegegroeid met onderneming.' + CHAR(13)+CHAR(10) + '- Door oorzaken van binnenuit of van buitenaf groeit professionalisering processen niet mee met de operationele activiteiten.' + CHAR(13)+CHAR(10) + '- Adviseur van onderneming is niet meegegroeid met onderneming.' + CHAR(13)+CHAR(10) + '- Structuur van de onderneming, is nog steeds dezelfde als bij de start.' + CHAR(13)+CHAR(10) + '- Waarde en risico zitten nog in dezelfde B.V.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(11,'Segmentadvisering Bloeiers','Aandachts-/ bespreekpunten segment bloeiers', 'Kenmerken:' + CHAR(13)+CHAR(10) + '- Stabiele producten/dienstverlening, omzet en kosten.' + CHAR(13)+CHAR(10) + '- Groeiende cash.' + CHAR(13)+CHAR(10) + '- Financiering afbetaald, of normaal onderdeel van bedrijfsactiviteiten.' + CHAR(13)+CHAR(10) + '- Leeftijd ondernemer bij vroegbloeiers <40; bloeiers >40; laatbloeiers >50.' + CHAR(13)+CHAR(10) + '- Structuur onderneming niet altijd meegegroeid met onderneming.' + CHAR(13)+CHAR(10) + '- Structuur onderneming niet altijd voorbereid voor volgende fase.' + CHAR(13)+CHAR(10) + '- Tunnelvisie van ondernemer en/of adviseur.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(12,'Segmentadvisering Dalers','Aandachts-/ bespreekpunten segment dalers', 'Kenmerken:' + CHAR(13)+CHAR(10) + '- Door oorzaken van binnenuit of van buitenaf lukt het niet de onderneming uit de rode cijfers te krijgen.' + CHAR(13)+CHAR(10) + '- Onderneming heeft geen geld om de adviseur te betalen, advies in te winnen en uit te voeren.' + CHAR(13)+CHAR(10) + '- De adviseur kan daardoor niet efficiënt te werk gaan, loopt achter de feiten aan, moet lang op zijn geld wachten.' + CHAR(13)+CHAR(10) + '- Vaak problemen met fiscus (betaling, nakoming verplichtingen).' + CHAR(13)+CHAR(10) + '- Structuur van de onderneming, waaronder kostenstructuur, vaak niet aangepast aan gewijzigde omstandigheden.' + CHAR(13)+CHAR(10) + '- Moeilijk financiering te krijgen.' + CHAR(13)+CHAR(10) + '- De ondernemer heeft (komt voor) een grote schuld aan zijn BV.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(13,'Segmentadvisering Overdragers','Aandachts-/ bespreekpunten segment overdragers', 'Kenmerken:' + CHAR(13)+CHAR(10) + '- Ondernemer kan geen afscheid nemen en/of staat opvolgers in de weg.' + CHAR(13)+CHAR(10) + '-	Er is alleen nagedacht over uitbouw en vergroting, maar nooit over veilig stellen van vermogen.' + CHAR(13)+CHAR(10) + '- Vermogen zit bij man, vrouw bezit weinig, huwelijkse voorwaarden, nooit verrekend.' + CHAR(13)+CHAR(10) + '- Kinderen zijn werkzaam in niet-directiefuncties.' + CHAR(13)+CHAR(10) + '- Panden, ODV, stamrecht zit niet altijd in de achterblijvende BV of leidt tot extra overdrachtsbelasting of vennootschapsbelasting.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(14,'Segmentadvisering Gefortuneerden','Aandachts-/ bespreekpunten segment gefortuneerden: de periode na het ondernemen', 'Kenmerken:' + CHAR(13)+CHAR(10) + '- Ondernemer gaat óf een nieuwe fase in, of is hier langzaam in gegroeid. In beide gevallen heeft hij een behoorlijk bedrag in geld in de B.V.' + CHAR(13)+CHAR(10) + '- Niet zelden stapt de ondernemer weer in nieuwe ondernemingen.' + CHAR(13)+CHAR(10) + '- Soms gaat een gefortuneerde ondernemer voor een goed doel.' + CHAR(13)+CHAR(10) + '- Successieplanning is vaak onderschat.' + CHAR(13)+CHAR(10) + '- Private banking staat klaar om het geld in ontvangst te nemen, zonder dat de ondernemer weet wat hij echt wil.' + CHAR(13)+CHAR(10) + '- Box III of geld in de holding is vaak een afweging.' + CHAR(13)+CHAR(10) + '- Een gewenningspauze-jaar wordt vaak overgeslagen.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(15,'Checkpunten bij segmentadvisering: DGA', 'Bijlage bij aandachts-/ bespreekpunten segmentadvisering: DGA','Betreft categorie DGA. Dit document invullen naast:' + CHAR(13)+CHAR(10) + '- Voorblad segmentadvisering' + CHAR(13)+CHAR(10) + '- Lijst van segementadvisering.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(16,'Checkpunten bij segmentadvisering: Personeel en loon', 'Bijlage bij aandachts-/ bespreekpunten segmentadvisering: personeel en loon','Betreft categorie Personeel en loon. Dit document invullen naast:' + CHAR(13)+CHAR(10) + '- Voorblad segmentadvisering' + CHAR(13)+CHAR(10) + '- Lijst van segementadvisering.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(17,'Checkpunten bij segmentadvisering: BTW', 'Bijlage bij aandachts-/ bespreekpunten segmentadvisering: BTW','Betreft categorie BTW. Dit document invullen naast:' + CHAR(13)+CHAR(10) + '- Voorblad segmentadvisering' + CHAR(13)+CHAR(10) + '- Lijst van segementadvisering.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(18,'Checkpunten bij segmentadvisering: Winstbelasting', 'Bijlage bij aandachts-/ bespreekpunten segmentadvisering: winstbelasting','Betreft categorie Winstbelasting. Dit document invullen naast:' + CHAR(13)+CHAR(10) + '- Voorblad segmentadvisering' + CHAR(13)+CHAR(10) + '- Lijst van segementadvisering.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(19,'Checkpunten bij segmentadvisering: VOF', 'Bijlage bij aandachts-/ bespreekpunten segmentadvisering: VOF','Betreft categorie VOF. Dit document invullen naast:' + CHAR(13)+CHAR(10) + '- Voorblad segmentadvisering' + CHAR(13)+CHAR(10) + '- Lijst van segementadvisering.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(20,'Checkpunten bij segmentadvisering: Estate-planning', 'Bijlage bij aandachts-/ bespreekpunten segmentadvisering: Estate-planning','Betreft categorie Estate-planning. Dit document invullen naast:' + CHAR(13)+CHAR(10) + '- Voorblad segmentadvisering' + CHAR(13)+CHAR(10) + '- Lijst van segementadvisering.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(21,'Checklist kennismaking en uitbrengen offerte', 'Handboek A: Kantoor - Cliëntbeheer en -acceptatie','Bevat de checklist kennismaking en uitbrengen offerte voor een samenstellings- en beoordelingsopdracht.' + CHAR(13)+CHAR(10) + 'Toelichting:' + CHAR(13)+CHAR(10) + '- Indien vragen met NEE worden beantwoord dient aanvullende documentatie plaats te vinden en / of dienen aanvullende werkzaamheden te worden uitgevoerd die uit het dossier moeten blijken. Verwijs daar waar nodig naar vastleggingen / opmerkingen waaruit de onderbouwing van het antwoord blijkt.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(22,'Checklist opdrachtaanvaarding samenstellingsopdracht', 'Handboek B: Opdrachtaanvaarding en continuatie','Bevat de checklist opdrachtaanvaarding voor een samenstellingsopdracht.' + CHAR(13)+CHAR(10) + 'Toelichting:' + CHAR(13)+CHAR(10) + '- Indien vragen met NEE worden beantwoord dient aanvullende documentatie plaats te vinden en / of dienen aanvullende werkzaamheden te worden uitgevoerd die uit het dossier moeten blijken. Verwijs daar waar nodig naar vastleggingen / opmerkingen waaruit de onderbouwing van het antwoord blijkt.')
                  INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(23,'Checklist opdrachtcontinuatie', 'Opdrachtcontinuatie (administratieve ondersteuning of samenstellingsopdracht)','Bevat de checklist opdrachtcontinuatie tbv administratieve ondersteuning of samenstellingsopdracht (Kies in Aard Opdracht).' + CHAR(13)+CHAR(10) + 'Toelichting:' + CHAR(13)+CHAR(10) + '- Indien vragen met NEE worden beantwoord dient aanvullende documentatie plaats te vinden en / of dienen aanvullende werkzaamheden te worden uitgevoerd die uit het dossier moeten blijken. Verwijs daar waar nodig naar vastleggingen / opmerkingen waaruit de onderbouwing van het antwoord blijkt.')
                  END
                  SET IDENTITY_INSERT tblGeleideJRFormulieren OFF"
        ' The whole block goes out as one batch, so IDENTITY_INSERT ON, the nineteen INSERTs and
        ' OFF all run in one session. SQL Server accepts explicit ID values only while
        ' IDENTITY_INSERT is ON for that table, and it allows this for one table per session at a
        ' time. BEGIN/END only groups statements; it is not a transaction. Each CHAR(13)+CHAR(10)
        ' stores a carriage return plus line feed. Row 9's Toelichting is therefore saved as a
        ' 'Kenmerken:' line followed by one line per dash item.
        PMdbConnClone1.ExecSQL(SQLString1)
    End Sub

    ''' <summary>
    ''' Inserts seven rows with IDs 24 to 30. This range starts directly after 23, the highest ID
    ''' written by the first routine. No column is added here, so Toelichting must already exist.
    ''' Categorie is not supplied for these rows. Every row gets the same opening instruction in
    ''' Toelichting; only row 27 adds more text.
    ''' </summary>
    Private Sub NieuweFormulieren_maart2023(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        'Basisset uitvoering omzetten naar Standaard Onderhoudsdossier SO-2022
        Dim SQLString1 As String
        'Toevoegen nieuwe formulieren
        SQLString1 = "SET IDENTITY_INSERT tblGeleideJRFormulieren ON
                  BEGIN
                      INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(24,'S2.01 Checklist opdrachtcontinuatie SO-2022','Uitvoering accountantsopdrachten: opdrachtaanvaarding en -continuatie', 'Indien vragen met een ''nee'' worden beantwoord, dient aanvullende documentatie plaats te vinden en/of dienen aanvullende werkzaamheden te worden uitgevoerd die uit het dossier moeten blijken. Verwijs daar waar nodig naar vastleggingen / opmerkingen waaruit de onderbouwing van het antwoord blijkt.')
                      INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(25,'S3.04 Model vastlegging inzicht in de entiteit SO-2022','Uitvoering accountantsopdrachten: opdrachtplanning (en risicoanalyse)', 'Indien vragen met een ''nee'' worden beantwoord, dient aanvullende documentatie plaats te vinden en/of dienen aanvullende werkzaamheden te worden uitgevoerd die uit het dossier moeten blijken. Verwijs daar waar nodig naar vastleggingen / opmerkingen waaruit de onderbouwing van het antwoord blijkt.')
                      INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(26,'S3.08 Model planningschecklist SO-2022','Uitvoering accountantsopdrachten: opdrachtplanning (en risicoanalyse)', 'Indien vragen met een ''nee'' worden beantwoord, dient aanvullende documentatie plaats te vinden en/of dienen aanvullende werkzaamheden te worden uitgevoerd die uit het dossier moeten blijken. Verwijs daar waar nodig naar vastleggingen / opmerkingen waaruit de onderbouwing van het antwoord blijkt.')
                      INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(27,'S4.01 Werkprogramma consolidatie SO-2022','Uitvoering accountantsopdrachten: uitvoering', 'Indien vragen met een ''nee'' worden beantwoord, dient aanvullende documentatie plaats te vinden en/of dienen aanvullende werkzaamheden te worden uitgevoerd die uit het dossier moeten blijken. Verwijs daar waar nodig naar vastleggingen / opmerkingen waaruit de onderbouwing van het antwoord blijkt.' + CHAR(13)+CHAR(10) + CHAR(13)+CHAR(10) + 'Doelstelling:' + CHAR(13)+CHAR(10) + 'Het vaststellen van de volledigheid van de in de consolidatie betrokken groepsmaatschappijen en de juistheid van de verwerking van de cijfers van de groepsmaatschappijen in de geconsolideerde jaarrekening. In dit werkprogramma zijn niet de werkzaamheden opgenomen ten behoeve van de in de balans van de houdstervennootschap opgenomen post deelneming(en) zelf.')
                      INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(28,'S4.01 Werkprogramma SO-2022','Uitvoering accountantsopdrachten: uitvoering', 'Indien vragen met een ''nee'' worden beantwoord, dient aanvullende documentatie plaats te vinden en/of dienen aanvullende werkzaamheden te worden uitgevoerd die uit het dossier moeten blijken. Verwijs daar waar nodig naar vastleggingen / opmerkingen waaruit de onderbouwing van het antwoord blijkt.')
                      INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(29,'S5.03 Checklist opdrachtafronding SO-2022','Uitvoering accountantsopdrachten: afronding en bespreking', 'Indien vragen met een ''nee'' worden beantwoord, dient aanvullende documentatie plaats te vinden en/of dienen aanvullende werkzaamheden te worden uitgevoerd die uit het dossier moeten blijken. Verwijs daar waar nodig naar vastleggingen / opmerkingen waaruit de onderbouwing van het antwoord blijkt.')
                      INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting) VALUES(30,'S5.06 Checklist dossierafsluiting SO-2022','Uitvoering accountantsopdrachten: afronding en bespreking', 'Indien vragen met een ''nee'' worden beantwoord, dient aanvullende documentatie plaats te vinden en/of dienen aanvullende werkzaamheden te worden uitgevoerd die uit het dossier moeten blijken. Verwijs daar waar nodig naar vastleggingen / opmerkingen waaruit de onderbouwing van het antwoord blijkt.')
                  END
                  SET IDENTITY_INSERT tblGeleideJRFormulieren OFF"
        ' Inside these T-SQL literals a doubled single quote is an escaped quote, so ''nee'' is
        ' stored as 'nee'. Row 27 adds two CR LF pairs before 'Doelstelling:'. This leaves one
        ' empty line between the general instruction and the goal paragraph when the text is shown
        ' with its line breaks.
        PMdbConnClone1.ExecSQL(SQLString1)
    End Sub

    ''' <summary>
    ''' Adds three rows with IDs 31 to 33, continuing after 30. This is the first batch here to fill
    ''' the Categorie column, and it sets 'Wwft' on all three rows. The table must therefore already
    ''' have a Categorie column when this runs, in addition to the Toelichting column added by the
    ''' first routine. The same IDENTITY_INSERT ON/OFF wrapping in a single batch applies here.
    ''' </summary>
    Private Sub NieuwFormulier_maart2024(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        'Concreet produceerbare wijziging irt artikel 160 ROW: Wwft-formulieren
        Dim SQLString1 As String

        'Toevoegen nieuwe formulieren
        SQLString1 = "SET IDENTITY_INSERT tblGeleideJRFormulieren ON
                                  BEGIN
                                      INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting, Categorie) VALUES(31,'Checklist nieuwe cliënt Wwft','Voorbereiding cliëntenonderzoek Wwft', 'Deze checklist wordt (in samenhang met de ‘Checklist cliëntenonderzoek Wwft’) ingevuld voor alle nieuwe cliënten. De voor de werkzaamheden belangrijke bevindingen worden vervolgens vastgelegd in de ‘Checklist bedrijfsverkenning’.', 'Wwft')
                                      INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting, Categorie) VALUES(32,'Checklist cliëntenonderzoek Wwft','Checklist cliëntenonderzoek Wwft', 'Deze checklist wordt (in samenhang met de ‘Checklist nieuwe cliënt Wwft’) ingevuld voor alle nieuwe cliënten en eventuele bestaande cliënten waar dit nooit eerder voor is gebeurd. De voor de werkzaamheden belangrijke bevindingen worden vervolgens vastgelegd in de ‘Checklist bedrijfsverkenning’.', 'Wwft')
                                      INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting, Categorie) VALUES(33,'Checklist bedrijfsverkenning Wwft','Checklist bedrijfsverkenning Wwft', 'In deze checklist worden de voor de werkzaamheden belangrijke bevindingen vastgelegd ná voltooiing van de ‘Checklist nieuwe cliënt Wwft’ en de ‘Checklist cliëntenonderzoek Wwft’.', 'Wwft')
                                  END
                                  SET IDENTITY_INSERT tblGeleideJRFormulieren OFF"
        ' The three Toelichting texts refer to one another by name: 31 and 32 are filled in
        ' together, and 33 records findings after both. These INSERTs set no column that links the
        ' rows, so that sequence exists only in the text and in the ascending IDs. The typographic
        ' quotes in the texts are ordinary characters inside the literal and need no escaping,
        ' unlike a straight single quote.
        PMdbConnClone1.ExecSQL(SQLString1)
    End Sub

    ''' <summary>
    ''' Adds four rows with IDs 34 to 37, following on from 33, so the next new batch would start at
    ''' 38. Categorie is 'Wwft' for IDs 34, 35 and 36 and 'Checklijsten' for ID 37. For IDs 34, 35
    ''' and 37 the Toelichting value is an exact copy of FormulierOmschrijving. Only ID 36 has a
    ''' separate explanatory text.
    ''' </summary>
    Private Sub NieuwFormulier_januari2025(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        'Toelichting: Update Wwft-formulieren
        'Aan de categorie Wwft de formulieren toevoegen:

        '-           Checklist FKS Opdrachtaanvaarding en -continuatie (2024)
        '-           Afsluitende checklist samenstellingsverklaring (2024)
        '-           Checklist cliënt-onderzoek Wwft/afgeleide identificatie (2024)
        '-           Checklist jaarafsluiting ADV-fase (risicogericht samenstellen) (2024)

        Dim SQLString As String

        ' This routine builds its batch in a local named SQLString rather than SQLString1. Its
        ' layout matches the other routines: IDENTITY_INSERT ON, a BEGIN/END group of INSERTs,
        ' then OFF, all in one string, so the explicit IDs are accepted within a single session.
        ' The literal contains characters such as the euro sign and accented letters as plain
        ' text.
        SQLString = "SET IDENTITY_INSERT tblGeleideJRFormulieren ON
                                  BEGIN
                                    INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting, Categorie) VALUES(34,'Checklist opdrachtaanvaarding en -continuering','Checklist opdrachtaanvaarding en -continuering FKS (2024)', 'Checklist opdrachtaanvaarding en -continuering FKS (2024)', 'Wwft')
                                    INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting, Categorie) VALUES(35,'Afsluitende checklist samenstellingsverklaring','Afsluitende checklist samenstellingsverklaring (2024)', 'Afsluitende checklist samenstellingsverklaring (2024)', 'Wwft')
                                    INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting, Categorie) VALUES(36,'Checklist cliëntonderzoek Wwft / afgeleide identificatie','Checklist cliëntonderzoek Wwft / afgeleide identificatie (2024)', 'Bij zakelijke relaties die naar verwachting enige tijd zullen duren is een vergaande identificatie en Wwft-risicotoets nodig. Tevens is een Wwft-risicotoets nodig bij incidentele opdrachten waarvoor meer dan > € 15.000 gefactureerd wordt en opdrachten waarbij bijzonderheden qua risico spelen. Ook bij een afgeleide identificatie moet ons kantoor daarbij een beeld krijgen (en dit in ons dossier vastleggen) van de cliënt; dit betreft de aspecten zeggenschap, eigendom en eventuele winstrechten, maar ook de activiteiten en het risicoprofiel van de cliënt wat betreft witwassen en financiering van terrorisme. Tip: kantoren die een uitgebreide bedrijfsbeschrijving van de cliënt hebben kunnen die natuurlijk ook meesturen; bij het invullen van dit Wwft-formulier kan dan daarnaar worden verwezen in plaats van de info over te typen.', 'Wwft')
                                    INSERT INTO tblGeleideJRFormulieren (ID, FormulierNaam, FormulierOmschrijving, Toelichting, Categorie) VALUES(37,'Checklist jaarafsluiting ADV-fase (risicogericht samenstellen)','Checklist jaarafsluiting ADV-fase (risicogericht samenstellen) (2024)', 'Checklist jaarafsluiting ADV-fase (risicogericht samenstellen) (2024)', 'Checklijsten')
                                  END
                                  SET IDENTITY_INSERT tblGeleideJRFormulieren OFF"

        ' The batch is run with ExecSQL and the routine ends. Like the second and third routines,
        ' it does not look at the error count afterwards. Whether the four rows were written can
        ' only be seen in the table itself.
        PMdbConnClone1.ExecSQL(SQLString)
    End Sub

End Class
