Partial Public Class clsOnderhoud

#Region "Onderhoud"

    ''' <summary>
    ''' Adds the fixed set of guided annual-accounts work steps, IDs 750 to 840 (91 rows), to
    ''' tblGeleideJRWerkzaamheden. The IDs are written explicitly, so every database this runs on
    ''' gets the same ID for the same step. Nothing here checks whether these IDs already exist.
    ''' Whether a second run is rejected or adds duplicates depends on the constraints on the ID
    ''' column.
    ''' </summary>
    Private Sub NieuweWerkzaamheden_januari2025(PMdbConnClone1 As BRANODEX.DataBase)
        ' strSQL holds one complete T-SQL batch at a time and is reassigned four times, so each
        ' ExecSQL call sends only the batch assigned just before it. The batches hold 28, 24, 16
        ' and 23 rows, which adds up to the 91 rows in the summary (28 + 24 + 16 + 23 = 91).
        Dim strSQL As String

        ' IDENTITY_INSERT is per session, and only one table per session can have it ON at a time.
        ' Each batch therefore switches it ON and OFF again inside its own string. That way no
        ' batch relies on state left by an earlier ExecSQL call, and the table is not left in
        ' explicit-ID mode for later statements. The BEGIN/END pair only groups the statements and
        ' is not a transaction. If one INSERT fails, the rows inserted before it in the same batch
        ' stay in the table.
        strSQL = "SET IDENTITY_INSERT tblGeleideJRWerkzaamheden ON
                  BEGIN
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(750, 'Introductie cliënt:' + CHAR(13)+CHAR(10) + 'Vraag de identificatiegegevens op van de cliënt.', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(751, 'Introductie cliënt:' + CHAR(13)+CHAR(10) + 'Vraag de permanente stukken op van de onderneming.', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(752, 'Introductie cliënt:' + CHAR(13)+CHAR(10) + 'Gaat cliënt ermee akkoord dat wij bij derden gegevens opvragen over de onderneming?', 0)

	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(753, 'Bedrijfsverkenning:' + CHAR(13)+CHAR(10) + 'Stel vast in welke branche de cliënt zijn/haar werkzaamheden uitoefent.', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(754, 'Bedrijfsverkenning:' + CHAR(13)+CHAR(10) + 'Stel het organogram op.', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(755, 'Bedrijfsverkenning:' + CHAR(13)+CHAR(10) + 'Vul samen met de cliënt de bedrijfsverkenning in conform het model ''bedrijfsverkenning''.', 0)

	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(756, 'Fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Heeft onze organisatie voldoende kennis en ervaring om de opdracht uit te kunnen voeren?', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(757, 'Fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Hoe is de klant bij ons kantoor terechtgekomen?', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(758, 'Fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Is er nader onderzoek gedaan naar de cliënt?' + CHAR(13)+CHAR(10) + '- Google zoekopdracht middels de zoektermen: naam van het bedrijf en cliënt, fraude, Wwft, witwassen, integriteit en onderzoek.' + CHAR(13)+CHAR(10) + '- Informatie vanuit derden' + CHAR(13)+CHAR(10) + '- Informatie vanuit nieuwsberichten.' + CHAR(13)+CHAR(10) + '- Overige informatiebronnen.' + CHAR(13)+CHAR(10) + '•	Neem deze informatie (bv een schermafdruk) op in het dossier.', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(759, 'Fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Zijn er vanuit de branche waarin de cliënt werkzaam is aandachtspunten voor wat betreft de integriteit onderkend?', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(760, 'Fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Kan door aanvaarding van deze opdracht onze relatie met andere opdrachtgevers in gevaar komen?', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(761, 'Fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Kan door aanvaarding van deze opdracht onze objectiviteit in gevaar komen?', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(762, 'Fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Hebben wij voldoende personeel en deskundigheid in huis om de opdracht vakbekwaam en zorgvuldig uit te voeren?', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(763, 'Fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Is er collegiaal overleg gevoerd (verplicht tussen accountants). Beoordeel de uitkomsten en leg deze vast. Op het moment dat er geen (tijdige) reactie ontvangen wordt van de vorige accountant / dienstverlener, leg dan vast welke werkzaamheden gedaan zijn om toch de opdracht te kunnen aanvaarden.', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(764, 'Fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Is er voor de uitvoering van de opdracht externe deskundigheid nodig en is deze ook beschikbaar?', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(765, 'Fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Voorziet je potentiële conflicten tussen ons kantoor en de opdrachtgever (betaling, integriteit, opdracht zelf, aanlevering stukken)?', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(766, 'Fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Dient onze organisatie nog aanvullende maatregelen te nemen in verband met de geheimhouding? (automatisering, beveiliging toegang). Dit kan b.v. spelen bij prominente personen.', 0)

	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(767, 'Conclusie fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Is er sprake van bedreigingen die de aanvaarding van de opdracht in de weg staan?', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(768, 'Conclusie fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Kunnen de bedreigingen die geconstateerd zijn, door het nemen van waarborgen worden weggenomen of teruggebracht tot een aanvaardbaar niveau? Zo ja, hoe?', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(769, 'Conclusie fundamentele beginselen:' + CHAR(13)+CHAR(10) + 'Kunnen wij de opdracht aanvaarden?', 0)

	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(770, 'WWft:' + CHAR(13)+CHAR(10) + 'Is de cliënt toereikend geïdentificeerd (inclusief UBO indien van toepassing) en ligt dit ook in voldoende mate vast?', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(771, 'WWft:' + CHAR(13)+CHAR(10) + 'Is het risicoprofiel van de klant normaal? Zo ja, is op uw cliënt één van onderstaande situaties van toepassing:' + CHAR(13)+CHAR(10) + '- Type cliënt geeft een verhoogd risico?' + CHAR(13)+CHAR(10) + '- Type transacties geven een verhoogd risico?' + CHAR(13)+CHAR(10) + '- Type landen geven een verhoogd risico?' + CHAR(13)+CHAR(10) + 'Zie handleiding BFT', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(772, 'WWft:' + CHAR(13)+CHAR(10) + 'Is het risicoprofiel van de klant hoog? Geef aan wat de reden is:' + CHAR(13)+CHAR(10) + '- Verhoogd risico op witwassen en financiering van terrorisme' + CHAR(13)+CHAR(10) + '- Cliënt betreft een PEP' + CHAR(13)+CHAR(10) + '- Cliënt is bij de identificatie niet fysiek aanwezig', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(773, 'Wwft:' + CHAR(13)+CHAR(10) + 'Is het risicoprofiel van de klant hoog? Zo ja, verricht dan verscherpt cliëntonderzoek en geef aan welke extra werkzaamheden uitgevoerd zijn en leg dit vast in het dossier.', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(774, 'Wwft:' + CHAR(13)+CHAR(10) + 'Valt de cliënt onder de meldingsplicht ongebruikelijke transacties (MOT)? Indien ja, houdt hier dan rekening mee bij de uitvoering van de opdracht.', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(775, 'Wwft:' + CHAR(13)+CHAR(10) + 'Is er sprake van overige bijzonderheden?', 0)

	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(776, 'Opdrachtbevestiging:' + CHAR(13)+CHAR(10) + 'Geef aan welk soort opdracht uitgevoerd wordt:' + CHAR(13)+CHAR(10) + '- Samenstelopdracht' + CHAR(13)+CHAR(10) + '- Beoordelingsopdracht' + CHAR(13)+CHAR(10) + '- Controleopdracht' + CHAR(13)+CHAR(10) + '- Administratieve/fiscale dienstverlening' + CHAR(13)+CHAR(10) + '- Fiscaal advies' + CHAR(13)+CHAR(10) + '- Overige (eenmalige) opdracht', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(777, 'Opdrachtbevestiging:' + CHAR(13)+CHAR(10) + 'Is de opdrachtbevestiging opgesteld, verzonden en ondertekend retour ontvangen en opgeslagen in het permanente dossier?', 0)
                END
                SET IDENTITY_INSERT tblGeleideJRWerkzaamheden OFF"
        ' Runs the first batch as a single statement string on the connection passed in. The
        ' second batch starts only after this call returns.
        PMdbConnClone1.ExecSQL(strSQL)

        ' This second batch holds IDs 778 to 801 (24 rows): general points, continuity, other
        ' points, events after the balance-sheet date, Wwft and completion by the accountant. It
        ' repeats the IDENTITY_INSERT ON/OFF pair so it can run independently of the first batch.
        strSQL = "SET IDENTITY_INSERT tblGeleideJRWerkzaamheden ON
                  BEGIN
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(778, 'Algemeen:' + CHAR(13)+CHAR(10) + 'Is er beoordeeld of er (ethische) problemen en bijzonderheden of afwijkingen zijn bij de uitvoering van de opdracht?', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(779, 'Algemeen:' + CHAR(13)+CHAR(10) + 'Is er beoordeeld of er problemen of afwijkingen zijn bij waardering of presentatie in de jaarrekening?', 0)
	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(780, 'Algemeen:' + CHAR(13)+CHAR(10) + 'Wat zijn de conclusies ten aanzien van de afsluitende cijferbeoordeling?', 0)

	                INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(781, 'Continuïteit:' + CHAR(13)+CHAR(10) + 'Is er geconstateerd dat er bedreigingen zijn omtrent continuïteit? Let hierbij in het bijzonder ook op de eventuele gevolgen van de coronacrisis, oorlog in Oekraïne en/of energieprijzen?', 0)
	    
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(782, 'Overig:' + CHAR(13)+CHAR(10) + 'Zijn de vragen, die zijn gesteld bij het samenstellen, schriftelijk/mondeling gecommuniceerd en liggen de uitkomsten hiervan vast en voldoen deze uitkomsten?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(783, 'Overig:' + CHAR(13)+CHAR(10) + 'Zijn alle correcties verwerkt en zijn deze zichtbaar in een nieuwe saldibalans of een leadsheet die in het dossier is opgenomen?', 0)

		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(784, 'Gebeurtenissen na balansdatum:' + CHAR(13)+CHAR(10) + 'Is nagegaan of er belangrijke gebeurtenissen na balansdatum hebben plaatsgevonden door bijvoorbeeld opgaven van een onderneming, tussentijdse resultaten in het volgende boekjaar etc.?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(785, 'Gebeurtenissen na balansdatum:' + CHAR(13)+CHAR(10) + 'Is er geïnformeerd naar de afloop van per balansdatum lopende processen en geschillen en van al die zaken waaromtrent bij het opstellen van de balans onzekerheden bestonden en/of voorzieningen zijn getroffen?', 0)

		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(786, 'WWft:' + CHAR(13)+CHAR(10) + 'Is er geconstateerd dat er aanwijzingen voor onwettig handelen zijn, respectievelijk of er indicaties zijn die wijzen op meldingen van ongebruikelijke transacties omtrent de Wwft?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(787, 'WWft:' + CHAR(13)+CHAR(10) + 'Is er geïnformeerd naar de afloop van per balansdatum lopende processen en geschillen, en van al die zaken waaromtrent bij het opstellen van de balans onzekerheden bestonden en/of voorzieningen zijn getroffen?', 0)

		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(788, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Is de jaarrekening (na lezing) toereikend van opzet, vrij van materiële fouten en ook niet op andere manieren misleidend?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(789, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Is het financieel overzicht opgesteld conform het van toepassing zijnde stelsel inzake financiële verslaggeving en is het passend in het licht van de activiteiten van de entiteit (Standaard 4410.31)?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(790, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Is tijdens de uitvoering van de samenstelopdracht relevante niet-naleving van wet- en regelgeving gebleken?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(791, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Komt het dossier in aanmerking voor een opdrachtgerichte kwaliteitsbeoordeling?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(792, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Zijn er belemmeringen of aandachtspunten voor het voortzetten van de opdracht in het volgend boekjaar?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(793, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Indien de opdracht wordt teruggegeven: is die reden voor het teruggeven voldoende gecommuniceerd?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(794, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Heeft de accountant het dossier beoordeeld/ blijkt de betrokkenheid van de accountant in voldoende mate?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(795, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Is het dossier toereikend gedocumenteerd?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(796, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Zijn de werkzaamheden conform COS 4410 en de professionele standaarden uitgevoerd en kan de samenstellingsverklaring worden afgegeven?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(797, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Is er een bevestiging bij de jaarrekening ontvangen?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(798, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Wat is de datum van ondertekeningen van de bevestiging bij de jaarrekening (LOR)?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(799, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Kan de standaardtekst van de samenstellingsverklaring gehanteerd worden?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(800, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Komt de datum van de definitieve opmaak van de jaarrekening overeen met de datering van de verklaring?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(801, 'Afronding door accountant:' + CHAR(13)+CHAR(10) + 'Neem een definitief exemplaar van de jaarrekening met de tekst van de verklaring op in het dossier.', 0)
                END
                SET IDENTITY_INSERT tblGeleideJRWerkzaamheden OFF"
        ' Executes the second batch. If the first batch failed partway, this one still runs,
        ' because each call is independent.
        PMdbConnClone1.ExecSQL(strSQL)

        ' This third batch holds IDs 802 to 817 (16 rows): minimum required documents,
        ' identification, activities and organisation, the Wwft risk profile and the engagement
        ' itself. The percentages in the texts (25% control or profit share, more than 3 entities)
        ' are part of the stored question text. No code here evaluates them.
        strSQL = "SET IDENTITY_INSERT tblGeleideJRWerkzaamheden ON
                  BEGIN
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(802, 'Minimaal benodigde stukken:' + CHAR(13)+CHAR(10) + 'Een actueel KvK-uittreksel van de onderneming/rechtspersoon die de gevraagde dienst betreft, en van elke rechtspersoon die direct of indirect 25% of meer van de zeggenschap en/of recht op de winst of vermogen van de onderneming heeft.', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(803, 'Minimaal benodigde stukken:' + CHAR(13)+CHAR(10) + 'Een ID-bewijs van alle bestuurders van de onderneming (of de bestuurders van andere vennootschappen die statutair bestuurder zijn). ', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(804, 'Minimaal benodigde stukken:' + CHAR(13)+CHAR(10) + 'Een ID-bewijs van alle (andere) aandeelhouders / vennoten met direct of indirect 25% of meer van de zeggenschap in, en/of recht op de winst of vermogen van de onderneming/rechtspersoon die de eigenlijke dienst betreft. ', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(805, 'Minimaal benodigde stukken:' + CHAR(13)+CHAR(10) + 'De oprichtingsakte of laatste statutenwijziging.', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(806, 'Minimaal benodigde stukken:' + CHAR(13)+CHAR(10) + 'Beschrijf de onderlinge verhoudingen/percentages van de aandeelhouders. Of (en in ieder geval bij een structuur met meer dan 3 entiteiten) voeg a.u.b. een organogram van de structuur bij mét de onderlinge verhoudingen en percentages (een leesbare kopie van een handgetekende schets is ook prima). Bij verhoogd en zeer hoog risico ook een aandeelhoudersregister bijvoegen.', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(807, 'Minimaal benodigde stukken:' + CHAR(13)+CHAR(10) + 'Uittreksel UBO-register.', 0)
	
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(808, 'Identificatie:' + CHAR(13)+CHAR(10) + 'Zijn de cliënt(en) en (bij rechtspersonen) diens vertegenwoordigers/bestuurders in persoon cf de voorschriften van de Wwft door een medewerker van uw kantoor geïdentificeerd, en is de identificatie voldoende geverifieerd, rekening houdend met de risico’s hieronder genoemd?', 0)
	
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(809, 'Activiteiten en organisatie:' + CHAR(13)+CHAR(10) + 'Wat is de kern van de activiteiten van de cliënt?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(810, 'Activiteiten en organisatie:' + CHAR(13)+CHAR(10) + 'Wat is het beeld van de kwaliteit van de administratie van en overige interne organisatie bij de cliënt?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(811, 'Activiteiten en organisatie:' + CHAR(13)+CHAR(10) + 'Wat is het beeld van, c.q. zijn er bijzonderheden bekend rond de integriteit van de ondernemingsleiding en houding qua naleving van wet- en regelgeving?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(812, 'Activiteiten en organisatie:' + CHAR(13)+CHAR(10) + 'Doen een of meer van de volgende situaties zich voor:' + CHAR(13)+CHAR(10) + '- Cliënt is een politiek prominent persoon of is daarmee verbonden;' + CHAR(13)+CHAR(10) + '- Met de eigenlijke eigenaren is geen of weinig contact;' + CHAR(13)+CHAR(10) + '- Cliënt heeft deelnemingen in of handelt regelmatig met partijen uit landen die qua Wwft verdacht zijn;' + CHAR(13)+CHAR(10) + '- Cliënt is zelf Wwft-instelling;' + CHAR(13)+CHAR(10) + '- Andere bedreigingen die te maken hebben met cliënt, product, dienst, transactie of levering aan landen of gebieden.', 0)
		
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(813, 'Wwft-risicoprofiel cliënt:' + CHAR(13)+CHAR(10) + 'Mede gezien de beantwoording van het voorgaande: Op welk risiconiveau (wat betreft witwassen en financieren van terrorisme; inclusief fiscale fraude) schat u de cliënt in; laag, standaard/normaal, verhoogd, of zeer hoog? Licht vooral een verhoogd of zeer hoog risico a.u.b. toe.', 0)
	
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(814, 'Opdracht:' + CHAR(13)+CHAR(10) + 'Wat is de kern van de opdracht, de gevraagde dienst of het gevraagde advies?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(815, 'Opdracht:' + CHAR(13)+CHAR(10) + 'Aanvullingen betreffende de inhoud van de opdracht:' + CHAR(13)+CHAR(10) + '(In te vullen door betreffende adviseur - vooral bekeken vanuit risico’s rond de werkzaamheden in het kader van eventuele witwaspraktijken of financiering van terrorisme).', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(816, 'Opdracht:' + CHAR(13)+CHAR(10) + 'Eventuele aanvullingen of andere opmerkingen betreffende de structuur van de cliënt (onderlinge verhoudingen qua zeggenschap, eigendom en eventuele winstrechten, financiering, gelieerde partijen etc.), diens activiteiten en risicoprofiel van de cliënt wat betreft Wwft, incl. uiteraard consequenties daarvan voor de werkzaamheden:', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(817, 'Opdracht:' + CHAR(13)+CHAR(10) + 'Overige opmerkingen (incl. eventuele vastlegging van het overleg van onze adviseur/medewerker met een collega of verantwoordelijke bestuurder):', 0)
                END
                SET IDENTITY_INSERT tblGeleideJRWerkzaamheden OFF"
        ' Executes the third batch.
        PMdbConnClone1.ExecSQL(strSQL)

        ' This last batch holds IDs 818 to 840 (23 rows). These are the balance-sheet review
        ' questions. Unlike the earlier batches, they have no heading and no CR LF, so each text
        ' is a single line.
        strSQL = "SET IDENTITY_INSERT tblGeleideJRWerkzaamheden ON
                  BEGIN
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(818, 'Sluit de beginbalans aan met de definitieve jaarrekening van vorig boekjaar.', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(819, 'Zijn evt. onbekende ontvangsten en betalingen met cliënt overlegd?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(820, 'Zijn de afschrijvingen geboekt?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(821, 'Is de afschrijvingsstaat in het dossier opgeborgen en sluit deze aan met de administratie?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(822, 'Is van de investeringen een kopie in het balansdossier opgenomen?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(823, 'Zijn de debiteuren nagelopen en eventueel onbekende ontvangsten en/of oude openstaande posten afgestemd met cliënt?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(824, 'Sluit de debiteurenadministratie aan op de financiële administratie?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(825, 'Is de openstaande postenlijst, uitgesplitst naar ouderdom, toegevoegd aan het dossier?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(826, 'Zijn eventuele rekening-courantverhoudingen met moeder- en dochterondernemingen en aandeelhouder met elkaar afgestemd?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(827, 'Zijn belangrijke overlopende posten (vorderingen) met cliënt afgestemd en geboekt?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(828, 'Zijn de jaaropgaves van de financiële instellingen en een kopie van het laatste kasblad opgenomen in het dossier?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(829, 'Zijn de administratieve saldi van de bankrekeningen aagesloten met de eerste dagafschriften in de volgende periode?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(830, 'Is de juistheid van het saldo kruisposten beoordeeld en is vastgesteld of het saldo in de nieuwe periode afloopt?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(831, 'Is een dossierspecificatie opgesteld waarin het verloop van de voorzieningen wordt weergegeven en is deze aangesloten op de saldibalans?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(832, 'Zijn de crediteuren nagelopen en eventueel onbekende betalingen en/of oude openstaande posten afgestemd met cliënt?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(833, 'Sluit de crediteurenadminstratie aan met de financiële administratie?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(834, 'Is de openstaande postenlijst crediteuren in het dossier opgenomen?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(835, 'Zijn belangrijke overlopende posten (schulden) met cliënt afgestemd en geboekt?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(836, 'Is de dossierspecificatie van de balanspost vennootschapsbelasting per jaar vastgelegd?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(837, 'Is de aangifte omzetbelasting van de periode aangesloten met de in de financiële administratie verantwoorde omzet en betaalde voorheffing?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(838, 'Zijn de eventuele correcties privé-gebruik (en andere correcties) geboekt?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(839, 'Is een dossierspecificatie opgesteld van de balanspost omzetbelasting?', 0)
		            INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(840, 'Is de afloop van de balanspost omzetbelasting van het voorafgaande boekjaar beoordeeld en vastgelegd?', 0)
                END
                SET IDENTITY_INSERT tblGeleideJRWerkzaamheden OFF"
        ' Executes the last batch. Together, the four batches give a contiguous run of IDs with no
        ' gaps: 750 to 777, 778 to 801, 802 to 817 and 818 to 840. New steps need IDs outside this
        ' range.
        PMdbConnClone1.ExecSQL(strSQL)

    End Sub

#End Region

End Class
