Partial Public Class clsOnderhoud

    ''' <summary>
    ''' Adds the Cybersecurity Health Check form, its questions and their links, once per
    ''' database. The guard checks only the form row, which is inserted before the questions. If
    ''' a run stops partway, calling it again skips the whole block and does not add the missing
    ''' questions.
    ''' </summary>
    Public Sub Nieuwe_Checklist_oktober_2018_v100404(PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""
        ' This is read once, right after the form insert, and reused for every link below.
        Dim iFormulierID As Integer = 0
        ' Each question overwrites this value, so its link must be inserted before the next
        ' question is added.
        Dim iWerkzaamheidID As Integer = 0

        'Richtlijn 100.404: Cybersecurity Health Check
        If PMdbConnClone1.GetRecord("Select * FROM tblGeleideJRFormulieren WHERE FormulierNaam='Cybersecurity'") Is Nothing Then
            ' IF NOT EXISTS keeps the index steps repeatable. Matching on object_id as well as
            ' the name ties the check to this table, so an index with the same name on another
            ' table does not count.
            sSQL = "IF NOT EXISTS(SELECT * FROM sys.indexes WHERE name = 'IX_tblGeleideJR_Jaar' AND object_id = OBJECT_ID('tblGeleideJR'))
			      CREATE NONCLUSTERED INDEX IX_tblGeleideJR_Jaar ON tblGeleideJR (Jaar)"
            PMdbConnClone1.ExecSQL(sSQL)

            ' This index is created only if no index with this name exists on
            ' tblGeleideJRData.
            sSQL = "IF NOT EXISTS(SELECT * FROM sys.indexes WHERE name = 'IX_tblGeleideJRData_Ondertekening' AND object_id = OBJECT_ID('tblGeleideJRData'))
			      CREATE NONCLUSTERED INDEX IX_tblGeleideJRData_Ondertekening ON tblGeleideJRData (Ondertekening)"
            PMdbConnClone1.ExecSQL(sSQL)

            ' As above, the name and object_id check skips creation when the index is already
            ' there.
            sSQL = "IF NOT EXISTS(SELECT * FROM sys.indexes WHERE name = 'IX_tblGeleideJRData_DocID' AND object_id = OBJECT_ID('tblGeleideJRData'))
			      CREATE NONCLUSTERED INDEX IX_tblGeleideJRData_DocID ON tblGeleideJRData (DocID)"
            PMdbConnClone1.ExecSQL(sSQL)

            ' Nieuw formulier toevoegen
            sSQL = " INSERT [dbo].[tblGeleideJRFormulieren] ([FormulierNaam], [FormulierOmschrijving]) VALUES ('Cybersecurity', 'Cybersecurity Health Check')"
            ' The form must exist before its ID is read. The name 'Cybersecurity' must match
            ' both the guard query and the ID lookup, or the block reruns or the lookup finds
            ' no row.
            PMdbConnClone1.ExecSQL(sSQL)

            ' vraag id ophalen
            iFormulierID = PMdbConnClone1.GetValue("ID", "tblGeleideJRFormulieren", "FormulierNaam='Cybersecurity'")

            'Nieuwe werkzaamheden toevoegen
            'Wordt cybersecurity periodiek binnen de directie besproken
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('WordtCybersecurityBinnenDirectieBesproken', 'Wordt cybersecurity periodiek binnen de directie besproken')"
            ' Each question follows the same order: insert, read the ID back by
            ' OorspronkelijkVeld, then link it. The lookup relies on each OorspronkelijkVeld
            ' key being unique in tblGeleideJRWerkzaamheden.
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='WordtCybersecurityBinnenDirectieBesproken'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Wat is het effect van een cyberaanval
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('WatIsHetEffectVanEenCyberaanval', 'Wat is het effect van een cyberaanval')"
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='WatIsHetEffectVanEenCyberaanval'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Zijn de belangrijkste cyberrisico’s en -dreigingen in kaart gebracht
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ZijnBelangrijksteCyberrisicosInKaartGebracht', 'Zijn de belangrijkste cyberrisico’s en -dreigingen in kaart gebracht')"
            ' The text uses a typographic apostrophe. A straight apostrophe here would end the
            ' SQL literal early and would have to be doubled.
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='ZijnBelangrijksteCyberrisicosInKaartGebracht'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Scholen medewerkers zich tenminste jaarlijks bij
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('JaarlijkseBijscholingMedewerkers', 'Scholen medewerkers zich tenminste jaarlijks bij')"
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='JaarlijkseBijscholingMedewerkers'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Zijn de basis IT-hygiënemaatregelen op orde
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ZijnDeBasisIThygiënemaatregelenOpOrde', 'Zijn de basis IT-hygiënemaatregelen op orde')"
            ' The key contains 'ë' and has no N prefix. The insert and the lookup use the same
            ' spelling, so editing one without the other breaks the match.
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='ZijnDeBasisIThygiënemaatregelenOpOrde'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Heeft uw organisatie effectieve maatregelen in gebruik voor netwerksegmentatie, endpoint security, en (D)DoS-mitigatie
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatie', 'Heeft uw organisatie effectieve maatregelen in gebruik voor netwerksegmentatie, endpoint security, en (D)DoS-mitigatie')"
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='ZijnEffectieveMaatregelenInGebruikVoorNetwerksegmentatie'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Maakt uw organisatie gebruik van logging (log files)
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('MaaktDeOrganisatieGebruikVanLogfiles', 'Maakt uw organisatie gebruik van logging (log files)')"
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='MaaktDeOrganisatieGebruikVanLogfiles'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Is uw organisatie in staat om dreigingen te detecteren
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('IsDeOrganisatieInStaatOmDreigingenTeDetecteren', 'Is uw organisatie in staat om dreigingen te detecteren')"
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='IsDeOrganisatieInStaatOmDreigingenTeDetecteren'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Toetst uw organisatie de effectiviteit van de getroffen beveiligingsmaatregelen
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelen', 'Toetst uw organisatie de effectiviteit van de getroffen beveiligingsmaatregelen')"
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='ToetstDeOrganisatieDeEffectiviteitVanDeGetroffenBeveiligingsmaatregelen'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Heeft uw organisatie een communicatieplan opgesteld
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('HeeftDeOrganisatieEenCommunicatieplanOpgesteld', 'Heeft uw organisatie een communicatieplan opgesteld')"
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='HeeftDeOrganisatieEenCommunicatieplanOpgesteld'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Heeft uw organisatie een crisisplan opgesteld
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('HeeftDeOrganisatieEenCrisisplanOpgesteld', 'Heeft uw organisatie een crisisplan opgesteld')"
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='HeeftDeOrganisatieEenCrisisplanOpgesteld'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Oefent uw organisatie periodiek het reageren op een gesimuleerd cyberincident
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('OefentDeOrganisatieMetGesimuleerdeCyberincidenten', 'Oefent uw organisatie periodiek het reageren op een gesimuleerd cyberincident')"
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='OefentDeOrganisatieMetGesimuleerdeCyberincidenten'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Heeft uw organisatie een herstelplan opgesteld
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('HeeftDeOrganisatieEenHerstelplanOgesteld', 'Heeft uw organisatie een herstelplan opgesteld')"
            ' The lookup below matches this key character for character, so keep both
            ' spellings the same.
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='HeeftDeOrganisatieEenHerstelplanOgesteld'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Zijn er efficiënte back-upvoorzieningen ingericht
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ZijnErEfficiënteBackupvoorzieningenIngericht', 'Zijn er efficiënte back-upvoorzieningen ingericht')"
            ' As with the hygiene key, 'ë' must be spelled the same in the insert and the
            ' lookup.
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='ZijnErEfficiënteBackupvoorzieningenIngericht'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' Zijn er leerprocessen ontwikkeld n.a.v. voorgekomen cyberincidenten
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('ZijnErLeerprocessenOntwikkeld', 'Zijn er leerprocessen ontwikkeld n.a.v. voorgekomen cyberincidenten')"
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='ZijnErLeerprocessenOntwikkeld'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")
        End If


    End Sub

    ''' <summary>
    ''' Adds one new work item to form 1 and links existing items Vrij1 to Vrij3 to form 3, once
    ''' per database. The guard checks only the new work item.
    ''' </summary>
    Public Sub Aanvulling_Checklist_April_2018_v10(PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""
        ' This value must equal the literal in the guard and in the insert, because the ID
        ' lookup builds its filter from it.
        Dim sVeld As String = "JaarrekeningAfgestemdMetChecklistJaarverslaggeving"
        ' Form IDs 1 and 3 are fixed numbers, not looked up by name. They must already exist
        ' in tblGeleideJRFormulieren.
        Dim iFormulierID As Integer = 1
        Dim iWerkzaamheidID As Integer = 0

        'Richtlijn 100.403a: Jaarrekening afgestemd met checklist jaarverslaggeving
        If PMdbConnClone1.GetRecord("Select * FROM tblGeleideJRWerkzaamheden WHERE OorspronkelijkVeld='JaarrekeningAfgestemdMetChecklistJaarverslaggeving'") Is Nothing Then
            ' Nieuwe werkzaamheid toevoegen 
            sSQL = " INSERT [dbo].[tblGeleideJRWerkzaamheden] ([OorspronkelijkVeld], [Werkzaamheid]) VALUES ('JaarrekeningAfgestemdMetChecklistJaarverslaggeving', 'Jaarrekening is afgestemd met de checklist jaarverslaggeving')"
            PMdbConnClone1.ExecSQL(sSQL)
            ' vraag id ophalen
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='" & sVeld & "'")
            'Nieuwe standaard vragen koppelen aan formulier
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' controle specifieke rechtmatigheidsvraagstukken
            iFormulierID = 3
            ' Vrij1, Vrij2 and Vrij3 are not inserted here, so they must already exist in
            ' tblGeleideJRWerkzaamheden. From here on, iFormulierID stays 3 for all three
            ' links.
            sVeld = "Vrij1"
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='" & sVeld & "'")
            ' Each link uses the ID read on the line just above it, so keep the lookup and the
            ' insert together in that order.
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' laatste beoordeling bestuur
            sVeld = "Vrij2"
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='" & sVeld & "'")
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")

            ' afstemming van checklist jaarverslaggeving met accountant
            sVeld = "Vrij3"
            iWerkzaamheidID = PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "OorspronkelijkVeld='" & sVeld & "'")
            PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & iFormulierID & "," & iWerkzaamheidID & ")")
        End If

    End Sub

End Class
