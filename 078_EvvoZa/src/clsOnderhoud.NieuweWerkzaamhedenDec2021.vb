Partial Public Class clsOnderhoud


    ''' <summary>
    ''' Widens tblGeleideJRWerkzaamheden.Werkzaamheid to VARCHAR(500), rebuilds its index, then
    ''' seeds checklist rows with fixed IDs 200 to 483 in four separate ExecSQL batches. The order
    ''' matters: the index drop must come before the ALTER, and every seeded text must fit the
    ''' widened column. The return value of ExecSQL, if it has one, is not used, so nothing here
    ''' reacts to a step that did not take effect.
    ''' </summary>
    Private Sub NieuweWerkzaamheden_dec2021(PMdbConnClone1 As BRANODEX.DataBase)
        ' Holds one complete SQL text at a time. Each of the seven assignments below replaces the
        ' whole value, and the ExecSQL call that follows sends that text in full, so nothing from
        ' one step carries into the next call. Because the texts are VB multi-line literals, the
        ' indentation and line breaks between statements become part of the SQL, where T-SQL
        ' treats them as whitespace. No SQL string literal spans a VB line, so a stored
        ' description gets a line break only from an explicit CHAR(13)+CHAR(10).
        Dim strSQL As String

        ' The lookup is by index name and by the table's object_id, so an index called
        ' Werkzaamheid on another table is untouched. The guard lets this step run when the index
        ' is already absent instead of raising an error.
        strSQL = " IF EXISTS(SELECT * FROM sys.indexes WHERE name = 'Werkzaamheid' AND object_id = OBJECT_ID('tblGeleideJRWerkzaamheden'))
			                     DROP INDEX [Werkzaamheid] ON tblGeleideJRWerkzaamheden"
        ' While the index still exists, the ALTER below cannot succeed, so this step must complete
        ' before it.
        PMdbConnClone1.ExecSQL(strSQL)

        ' SQL Server refuses ALTER COLUMN on a column that an index still depends on, so the
        ' Werkzaamheid index is dropped first and rebuilt afterwards. NULL is spelled out because
        ' ALTER COLUMN without a nullability clause applies the session's default instead of
        ' keeping the column's current setting. The width of 500 must hold the longest description
        ' seeded below. Row 223 is 14 characters of heading, a 2-character CR/LF and 332
        ' characters of body, 348 in all. With a single-byte code page, 500 characters is 500
        ' bytes, which stays under SQL Server's 900-byte index key limit, so the rebuilt index
        ' accepts every row.
        strSQL = " ALTER TABLE tblGeleideJRWerkzaamheden ALTER COLUMN Werkzaamheid VARCHAR (500) NULL"
        ' Once this completes, texts longer than the old width can be stored, and the inserts that
        ' follow rely on that.
        PMdbConnClone1.ExecSQL(strSQL)

        ' Rebuilt only after the widen step, so its key is the 500-character column. It is a plain
        ' nonclustered index, not UNIQUE, so identical descriptions are allowed. The guard mirrors
        ' the one on the drop, so each index step can run on its own without a duplicate-index
        ' error.
        strSQL = " IF NOT EXISTS(SELECT * FROM sys.indexes WHERE name = 'Werkzaamheid' AND object_id = OBJECT_ID('tblGeleideJRWerkzaamheden'))
			       CREATE NONCLUSTERED INDEX Werkzaamheid ON tblGeleideJRWerkzaamheden (Werkzaamheid)"
        ' If only this step fails, the column stays widened but has no Werkzaamheid index until
        ' the step runs again.
        PMdbConnClone1.ExecSQL(strSQL)

        ' ID is given explicitly, so this is an identity column, and SQL Server accepts explicit
        ' values only while IDENTITY_INSERT is ON. Only one table per session can have it ON at a
        ' time, so each batch switches it OFF again at its end. For an ascending identity,
        ' inserting IDs above the current identity value moves that value up. After all four
        ' batches, rows added later without an explicit ID are numbered above 483. The ranges are
        ' fixed and contiguous: 200 to 278 here (79 rows), then 279 to 368 (90), 369 to 420 (52)
        ' and 421 to 483 (63), 284 rows in all. A new item therefore needs an ID outside 200 to
        ' 483. Unlike the index steps, nothing here checks whether an ID is already present, so
        ' what a repeated run does depends on the constraints on ID. BEGIN ... END only groups the
        ' INSERTs. It is not a transaction and adds no rollback of its own.
        strSQL = "SET IDENTITY_INSERT tblGeleideJRWerkzaamheden ON
                  BEGIN
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(200, 'Cliëntgrootte (klein, middelgroot, groot)', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(201, 'Segmentsoort - levenscyclus van dga (starter/groeier/bloeier/daler/overdrager/loaded)', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(202, 'Concernstructuur opstellen', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(203, 'Laatste structuurwijziging', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(204, 'Levenscyclus businesssoort', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(205, 'Segmentbijlage ook ingevuld', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(206, 'Advies dit document en Segmentbijlage opgesteld', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(207, 'Besproken met cliënt', 0)

                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(208, 'Geslachtsnaam', 'U hoeft de persoonsgegevens NIET in te vullen als ze betrekking hebben op bovenstaande, geselecteerde contactpersoon. Deze worden dan automatisch in het overzicht in Excel geplaatst (mits u het relevante vakje onderaan aanvinkt).', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(209, 'Voornamen', 'U hoeft de persoonsgegevens NIET in te vullen als ze betrekking hebben op bovenstaande, geselecteerde contactpersoon. Deze worden dan automatisch in het overzicht in Excel geplaatst (mits u het relevante vakje onderaan aanvinkt).', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(210, 'Geboortedatum', 'U hoeft de persoonsgegevens NIET in te vullen als ze betrekking hebben op bovenstaande, geselecteerde contactpersoon. Deze worden dan automatisch in het overzicht in Excel geplaatst (mits u het relevante vakje onderaan aanvinkt).', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(211, 'Adres', 'U hoeft naam en adresgegevens alleen in te vullen als deze afwijken van de geselecteerde relatie of contactpersoon. Ze worden automatisch uit de database opgehaald en in het overzicht in Excel geplaatst (mits u het relevante vakje onderaan aanvinkt).',  0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(212, 'Postcode en woonplaats', 'U hoeft naam en adresgegevens alleen in te vullen als deze afwijken van de geselecteerde relatie of contactpersoon. Ze worden automatisch uit de database opgehaald en in het overzicht in Excel geplaatst (mits u het relevante vakje onderaan aanvinkt).', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(213, 'Betreft dit een UBO?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(214, 'Aard identificatiedocument' + CHAR(13)+CHAR(10) + '(paspoort, rijbewijs, uittreksel KvK/akte, verklaring notaris etc.)' + CHAR(13)+CHAR(10) + '- Vermeld tevens het nummer en de datum van afgifte.' + CHAR(13)+CHAR(10) + '- Heeft u een digitale kopie, voeg deze dan toe.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(215, 'Controleopdracht', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(216, 'Beoordelingsopdracht', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(217, 'Samenstelopdracht', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(218, 'Administratieve dienstverlening', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(219, 'Fiscale dienstverlening', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(220, 'Fiscale advisering', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(221, 'Overig', 0)

                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(222, 'Identificeer en verifieer de cliënt en de UBO (Ultimate Beneficiary Owner). Maak hierbij gebruik van de formulieren Identificatie natuurlijk persoon en Identificatie rechtspersoon.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(223, 'Risicoprofiel.' + CHAR(13)+CHAR(10) + 'U dient aan te geven of er een laag of een verhoogd risico van toepassing is bij uw cliënt met als consequentie dat u een normaal of een verscherpt cliëntonderzoek moet uitvoeren. Neem hierbij kennis van de type cliënten, type transacties of landen met een mogelijk verhoogd risico (zie BFT leidraad 4.7 verscherpt cliëntonderzoek).', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(224, 'Valt uw cliënt in het laag risicoprofiel?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(225, 'Is op uw cliënt één van de type cliënten, transacties of landen met mogelijk verhoogd risico van toepassing (zie verwijzing onder Risicoprofiel)?' + CHAR(13)+CHAR(10) + '- Onderbouw waarom u vindt dat uw cliënt toch in het profiel laag risico valt.' + CHAR(13)+CHAR(10) + '  Onderbouwing: denk aan het ontbreken van contant geldverkeer, degelijke procedures (AO/IB), etc.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(226, 'Valt uw cliënt in een verhoogd risicoprofiel?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(227, 'Geef aan vanwege welke van onderstaande redenen uw cliënt in een verhoogd risicoprofiel valt:' + CHAR(13)+CHAR(10) + '1.	Verhoogd risico witwassen of terrorismefinanciering' + CHAR(13)+CHAR(10) + '2.	Client niet fysiek aanwezig' + CHAR(13)+CHAR(10) + '3.	Client betreft een politiek prominent persoon', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(228, 'Verricht verscherpt onderzoek en geef aan waaruit dit verscherpt onderzoek bestaat en van welke aanvullende informatie u gebruik heeft gemaakt c.q. welke aanvullende werkzaamheden u gaat verrichten tijdens het uitvoeren van de opdracht.' + CHAR(13)+CHAR(10) + 'Leg deze documentatie vast en neem een verwijzing op.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(229, 'Valt uw cliënt zelf onder de meldingsplicht Melding Ongebruikelijke Transactie (MOT)?' + CHAR(13)+CHAR(10) + 'Zo ja, houdt hier dan rekening mee bij het uitvoeren van de opdracht en leg eventuele aandachtspunten vast.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(230, 'Leg hier eventuele overige bijzonderheden n.a.v. het uitgevoerde cliëntonderzoek vast.', 0)
                  
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(231, 'Rechtsvorm', 'U hoeft de rechtsvorm alleen in te vullen als deze afwijkt van de geselecteerde relatie. Deze wordt automatisch uit de database opgehaald en in het overzicht in Excel geplaatst.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(232, 'Statutaire naam', 'U hoeft naam en adresgegevens alleen in te vullen als deze afwijken van de geselecteerde relatie. Ze worden automatisch uit de database opgehaald en in het overzicht in Excel geplaatst.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(233, 'Handelsnaam', 'U hoeft naam en adresgegevens alleen in te vullen als deze afwijken van de geselecteerde relatie. Ze worden automatisch uit de database opgehaald en in het overzicht in Excel geplaatst.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(234, 'Land statutaire zetel', 'U hoeft naam en adresgegevens alleen in te vullen als deze afwijken van de geselecteerde relatie. Ze worden automatisch uit de database opgehaald en in het overzicht in Excel geplaatst.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(235, 'Inschrijfnummer KvK', 'U hoeft KvK-gegevens alleen in te vullen als deze afwijken van de geselecteerde relatie. Ze worden automatisch uit de database opgehaald en in het overzicht in Excel geplaatst.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(236, 'Structuur (organigram)', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(237, 'Geslachtsnaam vertegenwoordiger rechtspersoon', 'Indien dit de contactpersoon is die hierboven is geselecteerd, verwijs hier dan naar. Diens gegevens worden automatisch uit de database opgehaald en in het overzicht in Excel geplaatst (mits u het relevante vakje onderaan aanvinkt).', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(238, 'Voornamen vertegenwoordiger rechtspersoon', 'Indien dit de contactpersoon is die hierboven is geselecteerd, verwijs hier dan naar. Diens gegevens worden automatisch uit de database opgehaald en in het overzicht in Excel geplaatst (mits u het relevante vakje onderaan aanvinkt).', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(239, 'Geboortedatum vertegenwoordiger rechtspersoon', 'Indien dit de contactpersoon is die hierboven is geselecteerd, verwijs hier dan naar. Diens gegevens worden automatisch uit de database opgehaald en in het overzicht in Excel geplaatst (mits u het relevante vakje onderaan aanvinkt).', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, EigenTekst, VrijeTekstJN) VALUES(240, 'Naam uiteindelijk belanghebbende', 'Indien dit de contactpersoon is die hierboven is geselecteerd, verwijs hier dan naar. Diens gegevens worden automatisch uit de database opgehaald en in het overzicht in Excel geplaatst (mits u het relevante vakje onderaan aanvinkt).', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(241, 'Verwijzing documentatie identificatie uiteindelijk belanghebbende (ID-formulier, paspoort, etc)', 0)
                  
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(242, 'Klopt de ondernemings(rechts)vorm met huidige grootte en business, zo nee, wat moet anders? Hoe kan dat worden gerealiseerd en wat is de wachttijd?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(243, 'Past de ondernemings(rechts)vorm bij de toekomstige business? Zo nee, wat moet anders?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(244, 'Hoe en wanneer is wijziging ondernemingsvorm/rechtsvorm/structuurvorm gewenst, met het oog op de toekomst?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(245, 'Bij meer dan 1 eigenaar: is er een aandeelhoudersovereenkomst/VOF-overeenkomst/CV-overeenkomst?' + CHAR(13)+CHAR(10) + 'Zo nee, nu maken: met opname afspraken m.b.t. eigendom, directievoering, beëindiging samenwerking, betaling uitkoopsom, etc.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(246, 'Bij meer dan 1 eigenaar: is er een duidelijke zeggenschapstructuur en is deze ook ingeschreven bij KvK?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(247, 'Bij meer dan 1 eigenaar: zijn alle onderlinge afspraken schriftelijk vastgelegd?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(248, 'Bij meer dan 1 eigenaar: hoe is winstaandeel/man fee/inkomen bij ziekte, arbeidsongeschiktheid geregeld, of moet deze nu worden bijgesteld?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(249, 'Bij meer dan 1 eigenaar: hoe is voortzetting bij ruzie/verschil van inzicht geregeld?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(250, 'Bij meer dan 1 eigenaar: wat moet er gewijzigd worden om nu te verbeteren en toekomstbestendig te maken?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(251, 'Is er een ondernemingsplan, zo ja, komt werkelijkheid hiermee overeen, zo nee, is dat erg? Welke consequenties? Of moet er nog een komen/updaten?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(252, 'Hoe oud is de managementinformatie:' + CHAR(13)+CHAR(10) + '-Voor- en nacalculatie/jaarrekening' + CHAR(13)+CHAR(10) + '-Orderportefeuille' + CHAR(13)+CHAR(10) + '-Wat doet de concurrentie?' + CHAR(13)+CHAR(10) + '-Hoe is de liquiditeit?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(253, 'Investeringen, kosten en afschrijvingen' + CHAR(13)+CHAR(10) + '-Wordt gebruik gemaakt van alle potjes (incl. Corona)?' + CHAR(13)+CHAR(10) + '-Wordt nagedacht over planning i.v.m. potjes (KIA, BIK, EIA)?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(254, 'Is fiscale herstructurering nodig? Zo ja, op welke wijze om de heffing van inkomstenbelasting, vennootschapsbelasting, overdrachtsbelasting en omzetbelasting te ontgaan, bijvoorbeeld vanwege vastgoed?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(255, 'Fiscale eenheid VPB, aangaan of verbreken, met het oog op optimaal gebruik lage VPB-tarief?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(256, 'Fiscale eenheid BTW, aangaan of niet, verbreken met zwakke onderdelen?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(257, 'Herstructurering: holdingstructuur, bedrijfsfusie', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(258, 'Verlaagd tarief mogelijk?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(259, 'Verliescompensatieplanning, indien eerste ja(a)r(en) met verlies?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(260, 'Indien uitbreiding van eigendom met een grote broer gewenst is, is huidige structuur daarop ingericht, of is er een wachttijd?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(261, 'Zijn arbeidsovereenkomsten personeel schriftelijk vastgelegd?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(262, 'Zijn geheimhouding, non-concurrentie en emolumenten (bijv. auto) geregeld?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(263, 'Is een CAO van toepassing en wordt deze nageleefd?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(264, 'Is de WKR geregeld?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(265, 'Geen ZZP-ers/OvO met schijnzelfstandigheid?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(266, 'Worden intern contracten schriftelijk afgesloten?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(267, 'Is aansprakelijkheid geregeld/waar nodig extern verzekerd?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(268, 'Zijn er algemene voorwaarden opgenomen?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(269, 'Zijn er orderbevestigingen met afnemers?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(270, 'Zijn er orderbevestigingen met opdrachtgevers?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(271, 'Zijn wettelijke voorschriften (privacy) in beeld?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(272, 'Kan op huidige voet privé normaal geleefd worden?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(273, 'Wordt vanwege privésituatie de onderneming niet leeggetrokken?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(274, 'Zijn er inkomensvoorzieningen als het zakelijk minder gaat, of in geval van ziekte, arbeidsongeschiktheid, overlijden?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(275, 'Privé: geen oplopende rekening courant bij onderneming? Of lager dan € 500.000 in 2023?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(276, 'Zijn vermogensrechtelijk de belangen bij de onderneming afgeschermd door huwelijkse voorwaarden o.i.d.?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(277, 'Evaluatie: wat ontbreekt nog/kan nog worden toegevoegd aan de onderneming en wat zijn de persoonlijke doelen van de ondernemer?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(278, 'Evaluatie: wat moet er veranderen om de onderneming én de ondernemer zonder nieuwe aanpassingen in een volgende fase te kunnen laten functioneren?', 0)
                  END
                  SET IDENTITY_INSERT tblGeleideJRWerkzaamheden OFF"
        ' IDENTITY_INSERT is switched OFF inside this same SQL text. The next ExecSQL call
        ' therefore starts with it off and has to switch it ON again, as every batch here does.
        PMdbConnClone1.ExecSQL(strSQL)

        ' Second batch, IDs 279 to 368 (90 rows). The line inside this SQL text that starts with
        ' -- is a T-SQL comment. It ends at its line break only because the VB multi-line literal
        ' keeps line breaks. If the text were joined onto one line, it would comment out every
        ' INSERT after it, from 348 on. Row 363 repeats the text of row 355, and both insert
        ' because the Werkzaamheid index is not UNIQUE.
        strSQL = "SET IDENTITY_INSERT tblGeleideJRWerkzaamheden ON
                  BEGIN
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(279, 'Zijn alle eerdere adviezen, m.n. voorafgaand aan deze fase, opgevolgd?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(280, 'Is onderneming compleet, of gaat men over op uitbreiding of afstoting?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(281, 'Is ondernemingsplan bijgesteld?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(282, 'Verwachte wijzigingen na-corona-tijdperk? Of business as usual?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(283, 'Verlaagd tarief VPB optimaal gebruikt?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(284, 'Verliescompensatieplanning: zijn alle verliezen uit verleden fiscaal al verrekend? Zo nee, wat is planning en wordt deze gehaald?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(285, 'Is er nog een fiscale wachttijd vanwege fiscaal geruisloze inbreng/bedrijfsfusie/fiscale eenheid vpb, hetzij in het verleden, hetzij vanwege wijziging nu?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(286, 'Is schriftelijke vastlegging van alle afspraken en rechtshandelingen met werkmij/holding en privé geregeld?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(287, 'Geen rekening courant hoger dan € 500.000 in 2023 bij eigen b.v., of plan voor afbouw? En regel rekening-courantverhouding BV en ondernemer.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(288, 'Gebruikelijk loon geregeld?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(289, 'Risico arbeidsongeschiktheid afgedekt?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(290, 'Is een pensioenregeling van toepassing, of nog te regelen?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(291, 'In het kader van professionalisering: wat is/wordt er gedaan om alle onderdelen minder afhankelijk te maken van de directeur-eigenaar?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(292, 'In het kader van OASE (Overlijden, Arbeidsongeschiktheid, Samenwonen, Echtscheiden): testament geregeld?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(293, 'In het kader van OASE: huwelijkse voorwaarden wijzigen (finaal verrekenbeding) of opheffing?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(294, 'In het kader van OASE: levenstestament geregeld of gewenst?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(295, 'In het kader van OASE: is compensatie echtgenote afkoop pensioen in eigen beheer geregeld?', 0)
                  
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(296, 'Wat is toekomstverwachting: hoe lang nog voorzetting en wie gaat voortzetten?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(297, 'Bij meer dan 1 eigenaar: hoe lang blijft huidige directie- en eigendomsstructuur ongewijzigd?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(298, 'Managementinformatie:' + CHAR(13)+CHAR(10) + '- Verwachte wijziging na-corona-tijdperk? Of business as usual?' + CHAR(13)+CHAR(10) + '-	Wat doet de concurrentie?' + CHAR(13)+CHAR(10) + '-	Is werkmaatschappij licht met alleen benodigde liquiditeit en solvabiliteit?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(299, 'Eigendom en rechten: zit waarde op tussenniveau i.v.m. afscherming?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(300, 'Is werknemersparticipatie gewenst?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(301, 'Is er anderszins upgrading vanwege toekomstige verkoop gewenst?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(302, 'Kinderen op payroll vanwege BOR?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(303, 'Voorbereiding op de toekomst: onafhankelijk maken van onderneming van huidig management?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(304, 'Financiële meerwaarde: Is een recap (met koopholding) mogelijk en gewenst?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(305, 'Is er in de toekomst sprake van overdracht aan derden of overdracht in familieverband?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(306, 'Bij overdracht aan derden, zorg voor opschaling naar professioneel niveau.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(307, 'Bij overdracht aan familie: zorg voor BOR-proof maken van onderneming en financiële verwevenheid, en aanwezigheid ondernemingsvermogen.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(308, 'Indien voortzetting binnen familieverband: splitsing holding/STAK.', 0)
                  
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(309, 'Liggen de tegenvallende resultaten aan de ondernemer? Zo ja, wat is nodig om e.e.a. vlot te trekken?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(310, 'Liggen de tegenvallende resultaten aan het ondernemingsbeleid? Zo ja, wat is nodig om e.e.a. vlot te trekken?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(311, 'Is het product/de dienst nog wel van deze tijd?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(312, 'Is er door de coronacrisis tijdelijk geen vraag naar product of dienstverlening?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(313, 'Is de onderneming te groot- of te kleinschalig?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(314, 'Zoek samenwerking, of een samenwerkingspartner?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(315, 'Past de ondernemings- of rechtsvorm wel bij grootte en risico’s?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(316, 'Eventueel van B.V. naar eenmanszaak?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(317, 'Reorganiseren op alle onderdelen?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(318, 'Wanneer evalueren?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(319, 'Zijn de voorwaarden financiering extern strikt nagekomen?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(320, 'Hoe kan de solvabiliteit omhoog?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(321, 'Hoe kan de liquiditeit positief worden beïnvloed?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(322, 'Is herfinanciering een optie? Mogelijk een derde partij erbij?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(323, 'Onder welke condities kan de dochteronderneming worden gefinancierd?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(324, 'Agiostorting (omzetting leningen aan dochter)?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(325, 'Hoe valt ODR te voorkomen?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(326, 'Zekerheden financiering dochtermaatschappij?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(327, 'Stel contracten met eigen holding en kinderen bij (tering naar de nering)?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(328, 'Is herstructurering nodig om de kosten te drukken?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(329, 'Voorkom waar mogelijk verliesverdamping door het nemen van winsten (verhanging o.i.d.).', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(330, 'Is de werknemers gevraagd een stapje terug (werktijd, loon) te doen?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(331, 'Is het personeelsbestand waar nodig opgeschoond?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(332, 'Zijn alle besluiten en rechtshandelingen schriftelijk vastgelegd en curator-proof?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(333, 'Zijn en worden alle contracten naar derden tijdig nageleefd?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(334, 'Zijn/wWorden nieuwe overeenkomsten aangegaan die niet kunnen worden nagekomen?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(335, 'Wordt gebruik gemaakt van alle Corona-regelingen?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(336, 'Is privé de tering naar de nering gezet?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(337, 'Wordt privé geen goed- naar kwaad geld gegooid?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(338, 'Wat is het scenario bij stopzetten of déconfiture van onderneming?', 0)

                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(339, 'Is huidige structuur overname-gereed. Zo nee, wat moet er nog gewijzigd worden en levert dat een wachttijd op?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(340, 'Is huidige en toekomstige directievoering zodanig geregeld, dat directie aftreedt of aanblijft, afhankelijk van wens overnemer?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(341, 'Bij meer dan één eigenaar: leveren huidige aandeelhoudersovereenkomst/participatieovereenkomst belemmeringen op voor verkoop? Zo ja, neem maatregelen.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(342, 'Pré due diligence overdracht aan derde: is de te verkopen onderneming qua financiering, fiscaliteit liquiditeit, solvabiliteit en contracten schoongemaakt en overname-gereed?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(343, 'Pré due diligence overdracht aan derde: Financieel meerwaarde: is een recap (met koopholding) mogelijk en gewenst?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(344, 'Bij overdracht in familiesfeer of aan werknemers: is de onderneming ontdaan van lijken in de kast?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(345, 'Bij overdracht in familiesfeer of aan werknemers: is een eventuele financiering van de verkoper fiscal proof?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(346, 'Bij overdracht in familiesfeer of aan werknemers: is de koopprijs gebaseerd op DCF-waardering?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(347, 'Bij overdracht in familiesfeer of aan werknemers: in geval van (deels) schenking onder BOR: let op voorwaarden en niet-ondernemingsvermogen.', 0)
                    --WAT STAAT HIERONDER?
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(348, 'Bij overdracht in familiesfeer of aan werknemers: in geval van financiering/verhuur og/ behoud een belang voor behoud BOR-vermogen', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(349, 'Plan ontvoeging fiscale eenheid VPG/BTW naar wens.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(350, 'In geval van onderneming met vastgoed: zorg voor minimaal één vol kalenderjaar werkmij onder vastgoed b.v.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(351, 'Bereken vooraf A/P- of aandelendeal en laat geen keuze toe.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(352, 'Let op meegeven fiscale verliezen.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(353, 'Controleer of alle fiscale wachttijden uit het verleden zijn verstreken.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(354, 'Kinderen op payroll vanwege BOR, of van payroll af vanwege verkoop aan derde?', 0)

                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(355, 'Wat was/is de wens van de cliënt vóór deze fase?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(356, 'Wat was het eerdere advies voor deze fase?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(357, 'Wat is de vermogens- en B.V.-structuur in de nieuwe fase?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(358, 'Hoe lang kan cliënt het met bestaand vermogen en uitgavenpatroon volhouden?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(359, 'Zit het vermogen in de juiste Box?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(360, 'Is het denkbaar dat onderneming weer in zaken gaat?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(361, 'Wat als de ondernemer voor bank gaat spelen?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(362, 'Bij fiscaal gunstige overdracht van vermogen: is BOR nog mogelijk en gewenst (indien resterend belang)?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(363, 'Wat was/is de wens van de cliënt vóór deze fase?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(364, 'Aanwending van vermogen ten behoeve van een goed doel?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(365, 'Hoe belegt/financiert cliënt in andere bedrijven zonder ODV-discussies?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(366, 'Wat is salaris in nieuwe situatie, gegeven de feiten?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(367, 'Te plannen salaris en/of dividend?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(368, 'In het kader van OASE: wie neemt beslissingen bij ziekte (dementie, comateuze toestand e.d.)?', 0)
                  
                  END
                 SET IDENTITY_INSERT tblGeleideJRWerkzaamheden OFF"
        ' Sends IDs 279 to 368. The tab characters typed after the dashes in row 298 are kept in
        ' the stored text, because the VB literal passes every character through as written. Row
        ' 315 uses a typographic ’ in risico’s, so it needs no doubling. The third batch starts at
        ' 369, one above this batch's last ID, so the ranges meet without overlapping.
        PMdbConnClone1.ExecSQL(strSQL)

        ' Third batch, IDs 369 to 420 (52 rows). Every item here is a single line with no
        ' CHAR(13)+CHAR(10) breaks, and none sets EigenTekst.
        strSQL = "SET IDENTITY_INSERT tblGeleideJRWerkzaamheden ON
                  BEGIN
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(369, 'Kans: onbelaste bonus onder WKR', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(370, 'Kans: vaste kostenvergoeding onder WKR (goede onderbouwing)', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(371, 'Kans: vergoeden studiekosten kind werknemer', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(372, 'Kans: studerende kinderen op loonlijst (mits aanwijsbare functie)', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(373, 'Kans: representatiekosten', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(374, 'Controlepunt: bijtelling auto van de zaak / via vergoeding privégebruik', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(375, 'Controlepunt: dineradministratie', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(376, 'Controlepunt: sociale verzekering of niet', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(377, 'Controlepunt: gebruikelijk loon', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(378, 'Controlepunt: management fee', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(379, 'Controlepunt: rekening courant overeenkomst', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(380, 'Controlepunt: hoogte leningen', 0)  
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(381, 'Kans: werkkostenregeling', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(382, 'Kans: baangerelateerde investeringskorting (BIK)', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(383, 'Kans: loonkostenvoordelen', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(384, 'Kans: vergoeden (om)scholingskosten werknemers', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(385, 'Kans: Corona-maatregelen', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(386, 'Controlepunt: aanwezigheid schriftelijk arbeidscontract', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(387, 'Controlepunt: WAB (lage premie)', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(388, 'Controlepunt: verkeersboetes altijd verhalen', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(389, 'Controlepunt: sectorindeling', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(390, 'Controlepunt: concurrentiebeding', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(391, 'Controlepunt: relatiebeding', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(392, 'Controlepunt: pensioen', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(393, 'Controlepunt: transitievergoeding (juiste berekening)', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(394, 'Controlepunt: overzicht op autogebruik werknemers', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(395, 'Controlepunt: oproepovereenkomsten', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(396, 'Controlepunt: niet door laten lopen vergoedingen bij wijziging', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(397, 'Kans: niet op naam staande bonnen met zakelijke pas afrekenen', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(398, 'Kans: BTW op incourante debiteuren terugvragen', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(399, 'Kans: KOR', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(400, 'Bedreiging: fiscale eenheid met zwakke dochters verbreken door wijziging in belang', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(401, 'Bedreiging: toepassing regels (EU / Digitale diensten)', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(402, 'Bedreiging: BTW-ondernemerschap / holding die geen management voert', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(403, 'Kans: kostenegalisatie-reserve', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(404, 'Kans: Coronareserve', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(405, 'Kans: incourante voorraad afwaarderen', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(406, 'Kans: verliesvernieuwing (verhang waardevolle tallano of voorkom anderszins verliesverdamping)', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(407, 'Kans: wijziging VPB-tarief / fiscale eenheid', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(408, 'Bedreiging: verliescompensatie/verliesverdamping/wijziging termijn verliesverrekening', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(409, 'Bedreiging: FE en rente-aftrekbeperking. Is de structuur hierop aangepast?', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(410, 'Bedreiging: zakelijke tarieven onderlinge transacties (onderbouwing)', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(411, 'Kans: man/vrouw-firma mogelijk', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(412, 'Kans: bijtelling auto van de zaak delen', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(413, 'Kans: tijdig omzetten in B.V. voor verkoop', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(414, 'Bedreiging: echtscheiding', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(415, 'Kans: flexibel keuzetestament', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(416, 'Kans: jaarlijkse schenkingen aan kinderen (indien schuldig via kasrondje en leningsovereenkomst)', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(417, 'Kans: BOR-overdracht onderneming met behoud belang', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(418, 'Kans: STAK-structuur voor familievermogen', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(419, 'Bedreiging: geen jaarlijkse inkomensverrekening conform huwelijkse voorwaarden', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(420, 'Bedreiging: geen gemeenschap van goederen/finaal verrekenbeding als onderneming is verkocht', 0)
                 END
                 SET IDENTITY_INSERT tblGeleideJRWerkzaamheden OFF"
        ' Same pattern as the earlier batches: ON, the INSERTs, then OFF in one text, so each call
        ' is self-contained for IDENTITY_INSERT.
        PMdbConnClone1.ExecSQL(strSQL)

        ' Fourth batch, IDs 421 to 483 (63 rows). 483 is the highest explicit ID this method
        ' writes. Row 454 contains a typographic ’, which does not end the SQL literal. An ASCII
        ' apostrophe would have to be doubled.
        strSQL = "SET IDENTITY_INSERT tblGeleideJRWerkzaamheden ON
                  BEGIN
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(421, 'Dossiernummer', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(422, 'Assistent', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(423, 'Vennoot', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(424, 'Het soort opdracht dat de potentiële opdrachtgever wenst is vastgelegd.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(425, 'De contactpersonen zijn bevoegd om de accountant te benoemen.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(426, 'De potentiële opdrachtgever is een startende onderneming.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(427, 'Besproken is waarom men van accountant wenst te wisselen.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(428, 'De vorige accountant is al geïnformeerd over het vertrek.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(429, 'Een inventarisatie heeft plaatsgevonden met betrekking tot personen binnen ons kantoor die een relatie hebben met de potentiële opdrachtgever.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(430, 'Indien bestaande cliënten concurrent zijn van de potentiële opdrachtgever, zijn ten aanzien van de fundamentele beginselen voldoende waarborgen getroffen.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(431, 'Het ondernemingsplan en/of de activiteiten van de organisatie zijn besproken.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(432, 'De actuele financiële positie van de organisatie is besproken.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(433, 'De onderneming is wettelijk vrijgesteld van controleplicht.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(434, 'Op hoofdlijnen zijn de externe ontwikkelingen en toekomstverwachtingen op zowel korte als langere termijn aan bod gekomen.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(435, 'Wijzigingen in belangrijke leveranciers/afnemers die (recentelijk) hebben plaatsgevonden of binnenkort gaan plaatsvinden zijn besproken.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(436, 'Specifieke wet- en regelgeving is besproken.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(437, 'Indien de nagestreefde doelstellingen van de opdrachtgever strijdig zijn met wetgeving en / of onze reputatie, heeft overleg omtrent opdrachtaanvaarding. met de Compliance Officer plaatsgevonden.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(438, 'Het afbreukrisico blijft binnen de acceptatiegrenzen van ons kantoor.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(439, 'De organisatiestructuur (functioneel en personeel) is bekend.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(440, 'Indien van toepassing zijn toezichthoudende organen vastgelegd.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(441, 'Indien cliënt deel uitmaakt van een groep, zijn belangrijke verbonden partijen vastgelegd.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(442, 'Indien cliënt deel uitmaakt van een groep, wordt er rekening gehouden met interne richtlijnen voor financiële rapportage.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(443, 'Indien andere accountants zijn ingeschakeld binnen de groep, dan zijn de gegevens van deze accountants vastgelegd in het dossier.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(444, 'Indien wij bij de acceptatie van de opdracht als groepsaccountant optreden, kunnen wij voldoen aan de NV COS 600.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(445, 'Met de cliënt is besproken hoe ons kantoor werkt en welke soorten dienstverlening wij bieden.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(446, 'De aard en omvang van de opdracht is besproken.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(447, 'De cliënt is geïnformeerd over onze wijze van declareren en de frequentie van de declaraties.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(448, 'Besproken is de wijze van samenwerking met personeel van de potentiële opdrachtgever.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(449, 'Besproken is welke inspanningen / medewerking wij van de potentiële opdrachtgever verwachten.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(450, 'Indien de werkzaamheden op basis van een vaste prijsafspraak uitgevoerd gaan worden, is een globale prijsindicatie afgegeven.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(451, 'Er is voldoende informatie verkregen voor het opstellen van het risicoprofiel en de beoordeling van de integriteit ten behoeve van de Wwft.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(452, 'Indien van toepassing: zijn twijfels ten aanzien van de integriteit van het management vastgelegd.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(453, 'Indien aanwezig: zijn omstandigheden vastgelegd die een mogelijke verhindering bij de opdrachtaanvaarding tot gevolg hebben.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(454, 'Indien aanwezig: vallen de specifieke risico’s binnen de acceptatiegrenzen van ons kantoor.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(455, 'De potentiële opdrachtgever is geïnformeerd dat alvorens hij als nieuwe cliënt kan worden geaccepteerd, een volledig onderzoek in het kader van de Wwft dient plaats te vinden.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(456, 'Vastgesteld is dat ons kantoor voldoende capaciteit heeft voor deze opdracht.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(457, 'Op basis van de beschikbare informatie kunnen wij de cliënt accepteren.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(458, 'In de offerte is een samenvatting van relevante punten uit de bespreking verwerkt.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(459, 'Wanneer een offerte wordt uitgebracht is hierin een voorbehoud gemaakt met betrekking tot het te voeren collegiaal overleg en eventuele andere aangelegenheden.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(460, 'De reikwijdte van de opdracht is in de offerte vastgelegd.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(461, 'In de offerte is vastgelegd dat aanvaarding van de opdracht te allen tijde separaat door middel van een schriftelijke opdrachtbevestiging geschiedt.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(462, 'De checklist kennismaking en uitbrengen offerte is afgewerkt.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(463, 'Alle openstaande punten ten aanzien van de cliëntacceptatiefase zijn zichtbaar afgehandeld.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(464, 'Het toegepaste stelsel van financiële verslaggeving is aanvaardbaar en gebruikelijk in de branche.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(465, 'Bekend is wanneer de laatste fiscale / sociale controles hebben plaatsgevonden.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(466, 'Op basis van de laatste fiscale / sociale controles is op voorhand bepaald welke bedreigingen er zijn.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(467, 'Wij kunnen voldoen aan de geldende normen qua: integriteit', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(468, 'Wij kunnen voldoen aan de geldende normen qua: objectiviteit', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(469, 'Wij kunnen voldoen aan de geldende normen qua: deskundigheid en zorgvuldigheid', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(470, 'Wij kunnen voldoen aan de geldende normen qua: geheimhouding', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(471, 'Wij kunnen voldoen aan de geldende normen qua: professioneel gedrag', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(472, 'Indien van toepassing: zijn mogelijke continuïteitsproblemen vastgelegd.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(473, 'Bijzondere bedreigingen die aan de opdracht zijn verbonden, zijn vastgelegd.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(474, 'Het verspreidingsgebied van onze verklaring is bekend.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(475, 'Indien een vaste prijsafspraak is gemaakt, staat de aangeboden prijs in verhouding tot de kwaliteit van ons werk.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(476, 'De informatie die over de cliënt is verzameld is toereikend om een verantwoorde opdrachtaanvaarding te doen.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(477, 'De correspondentie en een eventuele beschrijving van naar voren gekomen punten uit het collegiaal overleg zijn vastgelegd in het dossier.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(478, 'Indien van toepassing is dossierinzage verlangd bij de voorgaande accountant.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(479, 'Indien van toepassing is de (door de cliënt getekende) offerte in het permanent dossier opgenomen.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(480, 'De opdrachtbevestiging is gedateerd en getekend retour ontvangen.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(481, 'Eindoordeel: wij kunnen deze opdracht wel / niet aanvaarden (onderbouwen).', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(482, 'De te verwachten problemen bij deze cliënt en diens jaarrekening zijn in beeld gebracht.', 0)
                  INSERT INTO tblGeleideJRWerkzaamheden (ID, Werkzaamheid, VrijeTekstJN) VALUES(483, 'Eindoordeel: wij kunnen deze opdracht wel / niet continueren (onderbouwen).', 0)
                  END
                 SET IDENTITY_INSERT tblGeleideJRWerkzaamheden OFF"
        ' After this last call, the method has written IDs 200 to 483 and IDENTITY_INSERT is OFF
        ' again, provided each batch ran to its final SET statement.
        PMdbConnClone1.ExecSQL(strSQL)
    End Sub

End Class
