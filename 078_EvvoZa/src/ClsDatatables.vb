''' <summary>
''' Builds DataTables for a form grid and for a deadline overview out of the tblGeleideJR and
''' tblGeleideAccControle tables. DTdatagrid loads the saved data lines for one year, relation and
''' form (all work items except 43), then appends a blank row for every form template line that has
''' no saved data yet, so each template line appears in the grid. GetWorkItem43Data does the same
''' for work item 43 alone, adding at most one template row. DTDeadlines gathers open deadlines in
''' stages into one table whose columns come from the first deadline query, then appends form-level,
''' programme-level and per-instruction rows. pub_iGeleideJRID is shared state: DTdatagrid sets it
''' and GetWorkItem43Data reads it for its new row, so DTdatagrid should run first for the same year
''' and relation.
''' </summary>
Public Class ClsDatatables
    ''' <summary>
    ''' Header ID of the current year and relation; stays 0 until DTdatagrid assigns it, and
    ''' GetWorkItem43Data copies whatever value it holds into the row it creates.
    ''' </summary>
    Public pub_iGeleideJRID As Integer = 0
    ''' <summary>
    ''' Callers append their own WHERE and ORDER BY, so this text must end with the FROM clause.
    ''' Derived columns: FormBlockedJN is always the text 'False'; EigenTekst falls back to
    ''' Werkzaamheid when empty or null; RegistratieType is '-' when DocID is null or 0, 'DR' when
    ''' the linked doc has a DigiRecordDocumentID, else 'File'. For example, DocID 0 gives '-' and
    ''' DocIDJN 'False'. The tblGeleideJRData.* part supplies InhoudID, Tekstwaarde and the other
    ''' data columns the methods read and write.
    ''' </summary>
    Private Const constSQLBaseQuery As String = " SELECT 'False' AS FormBlockedJN,
                                                     tblGeleideJR.ID AS GeleideJRID, tblGeleideJR.Jaar,
								                     tblGeleideJRWerkzaamheden.Werkzaamheid, 
                                                     (Case when tblGeleideJRWerkzaamheden.EigenTekst Is Null OR tblGeleideJRWerkzaamheden.EigenTekst ='' THEN tblGeleideJRWerkzaamheden.Werkzaamheid ELSE tblGeleideJRWerkzaamheden.EigenTekst COLLATE Latin1_General_CI_AS END) AS EigenTekst, 
                                                     tblGeleideJRWerkzaamheden.VrijeTekstJN,
								                     tblGeleideJRFormulierenInhoud.WerkzaamheidID, tblGeleideJRFormulierenInhoud.VolgordeNr,
                                                     tblGeleideJR.RelatieID, PersoneelsId,
                                                     (Case When tblGeleideJRData.DocID Is Null OR tblGeleideJRData.DocID = 0 Then '-' Else (CASE WHEN tblDocs.DigiRecordDocumentID Is Not Null THEN 'DR' ELSE 'File' END) End) As RegistratieType,
                                                     (Case When tblGeleideJRData.DocID Is Null OR tblGeleideJRData.DocID = 0 Then 'False' Else 'True' End) As DocIDJN, 
													 tblDocs.DigiRecordDocumentID,
													 Afgerond,
                                                     tblGeleideJRData.*  
                                                     FROM (((((tblGeleideJR
                                                         LEFT JOIN tblGeleideJRData On tblGeleideJR.ID=tblGeleideJRData.GeleideJRID)
                                                         LEFT JOIN tblDocs On tblDocs.Doc_id=tblGeleideJRData.DocID)
                                                         LEFT JOIN tblGeleideJRFormulierenInhoud On tblGeleideJRFormulierenInhoud.ID=tblGeleideJRData.InhoudID)
                                                         LEFT JOIN tblGeleideJRWerkzaamheden On tblGeleideJRWerkzaamheden.ID=tblGeleideJRFormulierenInhoud.WerkzaamheidID)
                                                         LEFT JOIN tblPersoneelEigen On tblPersoneelEigen.PersoonID=tblGeleideJRData.Ondertekening)"

    ''' <summary>
    ''' Ends with a trailing comma after PersoneelsId, so each caller must append at least the Type
    ''' column before constSQLDeadlineQueryFROM. Wekker is DatumDeadline as text in style 105
    ''' (dd-mm-yyyy). Instructie is the standard Werkzaamheid when VrijeTekstJN is 0, otherwise
    ''' Tekstwaarde, falling back to Werkzaamheid when Tekstwaarde is null.
    ''' </summary>
    Private Const constSQLDeadlineQuerySELECT As String = " SELECT tblGeleideJR.ID AS WPJRID, tblGeleideJRFormulieren.ID AS GeleideJRFormulierenID, tblGeleideJRFormulierenInhoud.WerkzaamheidID,
                                                             tblGeleideJRData.ID AS InstructieID, 
                                                             tblGeleideJR.Jaar,
                                                             tblGeleideJRData.DatumDeadline, CONVERT(char(10), tblGeleideJRData.DatumDeadline, 105) AS Wekker,
                                                             tblNAW.Zoekcode, tblNAW.BedrijfsNaam, tblGeleideJR.RelatieID,
                                                             tblGeleideJRFormulieren.FormulierNaam AS Formulier,
                                                             (CASE WHEN VrijeTekstJN = 0 THEN tblGeleideJRWerkzaamheden.Werkzaamheid ELSE (CASE WHEN tblGeleideJRData.Tekstwaarde Is Not Null THEN tblGeleideJRData.Tekstwaarde ELSE tblGeleideJRWerkzaamheden.Werkzaamheid END) END) AS Instructie,
                                                             tblPersoneelEigen.PersoneelsId,"

    ''' <summary>
    ''' Carries no WHERE clause; every caller appends one starting with tblGeleideJR.Jaar. tblNAW
    ''' supplies Zoekcode and BedrijfsNaam, and tblGeleideJRFormulieren supplies the form name.
    ''' </summary>
    Private Const constSQLDeadlineQueryFROM As String = " FROM (((((tblGeleideJR
                                                            LEFT JOIN tblGeleideJRData On tblGeleideJR.ID=tblGeleideJRData.GeleideJRID)
                                                            LEFT JOIN tblGeleideJRFormulierenInhoud On tblGeleideJRFormulierenInhoud.ID=tblGeleideJRData.InhoudID)
                                                            LEFT JOIN tblGeleideJRFormulieren On tblGeleideJRFormulieren.ID=tblGeleideJRFormulierenInhoud.FormulierID)
                                                            LEFT JOIN tblGeleideJRWerkzaamheden On tblGeleideJRWerkzaamheden.ID=tblGeleideJRFormulierenInhoud.WerkzaamheidID)
                                                            LEFT JOIN tblPersoneelEigen On tblPersoneelEigen.PersoonID=tblGeleideJRData.Ondertekening) 
                                                            LEFT JOIN tblNAW On tblNAW.RelatieID=tblGeleideJR.RelatieID"

    ''' <summary>
    ''' Returns the saved lines of one form plus a new row for each template line not yet saved,
    ''' with free-text lines showing their own text in Werkzaamheid. All rows are accepted before
    ''' return, so the caller sees them as unchanged.
    ''' </summary>
    Public Function DTdatagrid(ByVal PMdbCloneConn As BRANODEX.DataBase, ByVal iSelectieJaar As Integer, ByVal iRelatieID As Integer, ByVal iFormulierID As Integer) As DataTable
        Dim sSQLQuery As String

        'risicoformulier InstructieID kleine ID tblGeleideJRWerkzaamheden
        sSQLQuery = constSQLBaseQuery
        ' Work item 43 is excluded here because GetWorkItem43Data handles it separately.
        sSQLQuery = sSQLQuery & " WHERE tblGeleideJR.Jaar =" & iSelectieJaar & " And tblGeleideJR.RelatieID =" & iRelatieID & " AND FormulierID = " & iFormulierID & " 
                                    AND WerkzaamheidID<>43
                                    ORDER BY VolgordeNr" '            <- mag niet sql-injected worden

        ' Taken from the header before the loop, so new rows still get the header ID when no data
        ' lines exist; the loop then overwrites it with each data row's GeleideJRID.
        pub_iGeleideJRID = PMdbCloneConn.GetValue("ID", "tblGeleideJR", "Jaar =" & iSelectieJaar & " And RelatieID =" & iRelatieID & "")
        Dim dt As New DataTable
        Call PMdbCloneConn.GetData(sSQLQuery, dt)

        'Set Tekstwaarde in Werkzaamheid-column when VrijeTekstJN
        Dim ht As New Hashtable()
        Dim dtWerk As DataTable
        ' Indexes the saved rows by InhoudID so the template pass below can tell which lines
        ' already have data.
        For Each dr As DataRow In dt.Rows
            ' For free-text lines the stored Tekstwaarde replaces the template text shown in
            ' Werkzaamheid; a null Tekstwaarde keeps the template text.
            If CBool(dr("VrijeTekstJN")) = True Then
                If dr("Tekstwaarde") IsNot DBNull.Value Then
                    dr("Werkzaamheid") = dr("Tekstwaarde").ToString
                End If
            End If
            Dim sInhoudID As String = dr("InhoudID").ToString
            pub_iGeleideJRID = dr("GeleideJRID")

            ' Hashtable.Add throws on a key already present, and the empty Catch ignores that, so
            ' with two rows sharing an InhoudID the first stays in ht while both remain in dt.
            Try
                ht.Add(sInhoudID, dr)
            Catch ex As Exception

            End Try

        Next

        'Add lines (which are not yet in dt) for formulier-werkzamheden to dt for all formulieren
        sSQLQuery = " SELECT tblGeleideJRFormulierenInhoud.ID AS InhoudID,
                     (Case when tblGeleideJRWerkzaamheden.EigenTekst Is Null OR tblGeleideJRWerkzaamheden.EigenTekst ='' THEN tblGeleideJRWerkzaamheden.Werkzaamheid ELSE tblGeleideJRWerkzaamheden.EigenTekst COLLATE Latin1_General_CI_AS END) AS EigenTekst, *   
                     FROM ((tblGeleideJRFormulieren 
                     INNER JOIN tblGeleideJRFormulierenInhoud ON tblGeleideJRFormulieren.ID=tblGeleideJRFormulierenInhoud.FormulierID) 
                     INNER JOIN tblGeleideJRWerkzaamheden ON tblGeleideJRWerkzaamheden.ID=tblGeleideJRFormulierenInhoud.WerkzaamheidID) 
                     WHERE FormulierID = " & iFormulierID & " AND WerkzaamheidID<>43
                     ORDER BY VolgordeNr" '            <- mag niet sql-injected worden
        ' Template lines of the form, again without work item 43, each joined to its work item so
        ' Werkzaamheid, VrijeTekstJN and VolgordeNr are available.
        dtWerk = New DataTable
        Call PMdbCloneConn.GetData(sSQLQuery, dtWerk)
        'add nw,nvt werkzaamheden to dt
        For Each Drow As DataRow In dtWerk.Rows
            Dim sInhoudID As String = Drow("InhoudID").ToString
            ' Example: template lines with InhoudID 10, 11 and 12 and saved data for 10 and 12
            ' give exactly one new row, for 11.
            If Not ht.ContainsKey(sInhoudID) Then 'add to dt
                ' A new row starts with NVT, DocIDJN and Afgerond False, and has no DocID, so it
                ' behaves as an unsaved line.
                Dim ndrow As DataRow = dt.NewRow
                ndrow("FormBlockedJN") = False
                ndrow("InhoudID") = Drow("InhoudID")
                ndrow("WerkzaamheidID") = Drow("WerkzaamheidID")
                ' Either the GetValue result or the GeleideJRID of the last saved row read in the
                ' loop above.
                ndrow("GeleideJRID") = pub_iGeleideJRID
                ndrow("Jaar") = iSelectieJaar
                ndrow("RelatieID") = iRelatieID
                ndrow("NVT") = False
                ndrow("Werkzaamheid") = Drow("Werkzaamheid").ToString
                ndrow("EigenTekst") = Drow("EigenTekst").ToString
                ndrow("VrijeTekstJN") = Drow("VrijeTekstJN").ToString
                ndrow("DocIDJN") = False
                ndrow("VolgordeNr") = Drow("VolgordeNr").ToString
                ndrow("Afgerond") = False

                ' Rows.Add appends, so new rows follow all saved rows rather than sitting at their
                ' VolgordeNr position.
                dt.Rows.Add(ndrow)
            End If
        Next

        ' Marks the Werkzaamheid overrides and the added rows as unchanged, so later grid edits
        ' are measured from this state.
        dt.AcceptChanges()
        Return dt

    End Function

    ''' <summary>
    ''' Returns the saved work item 43 rows of one form with null JN set to False, or, when there
    ''' are none, a single new row built from the form's template line for item 43. Returns an empty
    ''' table when the form has no such template line.
    ''' </summary>
    Public Function GetWorkItem43Data(ByVal PMdbCloneConn As BRANODEX.DataBase, ByVal iSelectieJaar As Integer, ByVal iRelatieID As Integer, ByVal iFormulierID As Integer) As DataTable
        'werkzaamheid NW 43 Checken of nieuwe werkzaamheden voorkomen
        Dim sSQLQuery As String
        sSQLQuery = constSQLBaseQuery
        sSQLQuery = sSQLQuery & " WHERE tblGeleideJR.Jaar =" & iSelectieJaar & " And tblGeleideJR.RelatieID =" & iRelatieID & " AND FormulierID = " & iFormulierID & " 
                                    AND tblGeleideJRFormulierenInhoud.WerkzaamheidID=43
                                    ORDER BY VolgordeNr"
        Dim dt As New DataTable
        Call PMdbCloneConn.GetData(sSQLQuery, dt)
        ' Saved rows take priority; the template is consulted only when the form has no saved item
        ' 43 data.
        If dt.Rows.Count <> 0 Then
            'set empty JN to False
            For Each dr As DataRow In dt.Rows
                If dr("JN") Is DBNull.Value Then
                    dr("JN") = False
                End If
            Next
        Else
            'add nieuwe werkzaamheden who are not in dt yet to dt
            sSQLQuery = " SELECT tblGeleideJRFormulierenInhoud.ID AS InhoudID, *   
                     FROM ((tblGeleideJRFormulieren 
                     INNER JOIN tblGeleideJRFormulierenInhoud ON tblGeleideJRFormulieren.ID=tblGeleideJRFormulierenInhoud.FormulierID) 
                     INNER JOIN tblGeleideJRWerkzaamheden ON tblGeleideJRWerkzaamheden.ID=tblGeleideJRFormulierenInhoud.WerkzaamheidID) 
                     WHERE FormulierID = " & iFormulierID & " AND WerkzaamheidID=43
                     ORDER BY VolgordeNr" '            <- mag niet sql-injected worden
            ' GetRecord yields one row or Nothing; with Nothing no row is added and dt is returned
            ' empty.
            Dim drWerk As DataRow = PMdbCloneConn.GetRecord(sSQLQuery)
            If drWerk IsNot Nothing Then
                'Add lines for nieuwe werkzaamheden
                Dim ndrow As DataRow = dt.NewRow
                ndrow("InhoudID") = drWerk("InhoudID")
                ndrow("WerkzaamheidID") = drWerk("WerkzaamheidID")
                ' Holds the value DTdatagrid left behind, or 0 if it has not run in this instance.
                ndrow("GeleideJRID") = pub_iGeleideJRID
                ndrow("Jaar") = iSelectieJaar
                ndrow("RelatieID") = iRelatieID
                ' NVT is True here, unlike the new rows of DTdatagrid, which start with NVT False.
                ndrow("NVT") = True
                ndrow("JN") = False
                ndrow("Werkzaamheid") = drWerk("Werkzaamheid").ToString
                ndrow("VrijeTekstJN") = 0
                ndrow("DocIDJN") = False
                ndrow("VolgordeNr") = drWerk("VolgordeNr").ToString
                ndrow("Afgerond") = False

                dt.Rows.Add(ndrow)
            End If
        End If
        ' Accepts the JN defaults and the added row so the caller starts from an unchanged table.
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>
    ''' Builds one table of open deadlines for a year in four stages: open form instructions, minus
    ''' those whose form's item 43 line is done; open form-level item 43 deadlines; programme-level
    ''' planned dates; and per-instruction deadlines of the three programme roles. Every later row
    ''' is created with dtInstrW.NewRow, so all stages share the first query's columns.
    ''' </summary>
    Public Function DTDeadlines(ByVal PMdbCloneConn As BRANODEX.DataBase, ByVal iSelectieJaar As Integer) As DataTable
        '-- controleformulieren
        'instructies werkprogramma's wekker (huidige criterium. wekkerdatum zie onder) */
        Dim sSQLQuery As String = constSQLDeadlineQuerySELECT & "'Instructie controleformulier' AS Type, 'Wekker(s) opdrachten/instructies controleformulieren' AS GroupItem" & constSQLDeadlineQueryFROM & " WHERE tblGeleideJR.Jaar =" & iSelectieJaar & " And WerkzaamheidID<>43 And NVT=1 And Afgerond = 0 AND DatumDeadline Is Not Null"
        'uit deze records worden de records verwijderd waarvan werkzaamheid 43 van hetzelfde formulier gereed is

        Dim dtInstrW As New DataTable
        ' Stage one: form instructions with NVT=1, not Afgerond and with a deadline, excluding
        ' item 43.
        Call PMdbCloneConn.GetData(sSQLQuery, dtInstrW)
        For Each dr As DataRow In dtInstrW.Rows
            ' Prefixes the signer so the column reads as text; a null signer stays null.
            If dr("PersoneelsId") IsNot DBNull.Value Then
                dr("PersoneelsId") = "Laatste handeling door: " & dr("PersoneelsId").ToString
            End If
        Next
        ' Accepting here makes every row unchanged, so the Delete calls below only mark rows
        ' instead of removing them during the loop.
        dtInstrW.AcceptChanges()

        ' risico-verwerkingswerkzaamheden is anders in DR: haal alleen overall instructie-regels voor de betreffende formulieren op
        sSQLQuery = constSQLDeadlineQuerySELECT & "'' AS Type" & constSQLDeadlineQueryFROM & " WHERE tblGeleideJR.Jaar =" & iSelectieJaar & " And WerkzaamheidID=43 And NVT=1 And DatumGereed Is Not Null"
        ' Item 43 lines with DatumGereed set; a match removes the open instructions of that same
        ' programme and form.
        Dim dtInstrL As New DataTable
        Call PMdbCloneConn.GetData(sSQLQuery, dtInstrL)
        ' Example: an item 43 row with WPJRID 5 and GeleideJRFormulierenID 2 marks every
        ' instruction row with that pair as deleted. Exit For stops at the first match per
        ' instruction.
        For Each rLDR As DataRow In dtInstrW.Rows
            For Each rADR As DataRow In dtInstrL.Rows
                If CInt(rLDR("WPJRID")) = CInt(rADR("WPJRID")) AndAlso CInt(rLDR("GeleideJRFormulierenID")) = CInt(rADR("GeleideJRFormulierenID")) Then
                    rLDR.Delete()
                    Exit For
                End If
            Next
        Next
        ' Removes the rows marked deleted above from the table for good.
        dtInstrW.AcceptChanges()

        ' Overall-instructies zonder keuze-regels opnieuw ophalen
        sSQLQuery = constSQLDeadlineQuerySELECT & "'Overall deadline controleformulier' AS Type" & constSQLDeadlineQueryFROM & " WHERE tblGeleideJR.Jaar =" & iSelectieJaar & " And WerkzaamheidID=43 And NVT=1 And DatumGereed Is Null AND DatumDeadline Is Not Null"
        ' Stage two: item 43 lines with a deadline that are not yet done become overall form
        ' deadlines.
        dtInstrL = New DataTable
        Call PMdbCloneConn.GetData(sSQLQuery, dtInstrL)
        For Each dr As DataRow In dtInstrL.Rows
            Dim ndr As DataRow = dtInstrW.NewRow
            ' Set here because this query selects only Type, not GroupItem.
            ndr("GroupItem") = "Overall deadline(s) controleformulieren"
            ndr("WPJRID") = dr("WPJRID")
            ndr("GeleideJRFormulierenID") = dr("GeleideJRFormulierenID")
            ndr("WerkzaamheidID") = dr("WerkzaamheidID")
            ndr("InstructieID") = dr("InstructieID")
            ndr("RelatieID") = dr("RelatieID")
            ndr("BedrijfsNaam") = dr("BedrijfsNaam")
            ndr("Jaar") = dr("Jaar")
            ndr("DatumDeadline") = dr("DatumDeadline")
            ndr("Wekker") = dr("Wekker")
            ndr("Zoekcode") = dr("Zoekcode")
            ndr("Formulier") = dr("Formulier")
            ' Form-level rows have no single instruction or signer, so both show "-".
            ndr("Instructie") = "-"
            ndr("PersoneelsId") = "-"
            ndr("Type") = dr("Type")
            dtInstrW.Rows.Add(ndr)
        Next

        dtInstrW.AcceptChanges()

        '-- werkprogramma's
        sSQLQuery = String.Format("SELECT tblGeleideAccControle.ID AS GroupItem, tblGeleideAccControle.ID AS WPJRID,
                      tblGeleideAccControle.Jaar,
                      tblGeleideAccControle.Gepland AS DatumDeadline, CONVERT(char(10), tblGeleideAccControle.Gepland, 105) AS Wekker,
                      tblNAW.Zoekcode, tblNAW.BedrijfsNaam, tblGeleideAccControle.RelatieID,
                      'Overall deadline werkprogramma' AS Type
                      From (tblGeleideAccControle 
                      INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID)
                      WHERE Jaar={0} 
                      AND Gepland Is Not Null AND AccordeerDatum Is Null", iSelectieJaar)
        ' Stage three: programmes of the year with a planned date and no AccordeerDatum; Gepland
        ' serves as the deadline.
        Dim dtDeadl As New DataTable
        Call PMdbCloneConn.GetData(sSQLQuery, dtDeadl)

        Dim dtPersl As New DataTable
        ' For each programme, collects its programme-level responsibles (InstructieID=0) as lines
        ' of "Type: PersoneelsId".
        For Each Drow As DataRow In dtDeadl.Rows
            sSQLQuery = "SELECT PersoneelsId, tblGeleideAccControleVerantwoordelijken.Type 
                      FROM tblGeleideAccControleVerantwoordelijken
                      LEFT JOIN tblPersoneelEigen ON tblPersoneelEigen.PersoonID = tblGeleideAccControleVerantwoordelijken.PersoonID
                      WHERE WPID = " & CInt(Drow("WPJRID")) & " AND InstructieID=0"
            Dim persl As String = ""
            Call PMdbCloneConn.GetData(sSQLQuery, dtPersl)
            For Each drP As DataRow In dtPersl.Rows
                persl = persl & drP("Type").ToString & ": " & drP("PersoneelsId").ToString & Environment.NewLine
            Next
            ' "-" marks a programme with no responsible found.
            If persl = "" Then persl = "-"
            'Add to datatbl
            Dim ndrow As DataRow = dtInstrW.NewRow
            ndrow("GroupItem") = "Overall deadline(s) werkprogramma's"
            ndrow("WPJRID") = Drow("WPJRID")
            ' Programme rows belong to no form, work item or instruction, so these IDs are 0.
            ndrow("GeleideJRFormulierenID") = 0
            ndrow("WerkzaamheidID") = 0
            ndrow("InstructieID") = 0
            ndrow("RelatieID") = Drow("RelatieID")
            ndrow("BedrijfsNaam") = Drow("BedrijfsNaam")
            ndrow("Jaar") = Drow("Jaar")
            ndrow("DatumDeadline") = Drow("DatumDeadline")
            ndrow("Wekker") = Drow("Wekker")
            ndrow("Zoekcode") = Drow("Zoekcode")
            ndrow("Formulier") = "-"
            ndrow("Instructie") = "-"
            ndrow("PersoneelsId") = persl
            ndrow("Type") = Drow("Type")
            dtInstrW.Rows.Add(ndrow)
        Next
        dtInstrW.AcceptChanges()

        ' Programme-level responsibles of every programme, for the fallback below.
        dtPersl = New DataTable
        ' Loaded once for all programmes and filtered per instruction with Select below, instead
        ' of one query per row.
        Call PMdbCloneConn.GetData("SELECT WPID, PersoneelsId, tblGeleideAccControleVerantwoordelijken.Type FROM tblGeleideAccControleVerantwoordelijken LEFT JOIN tblPersoneelEigen ON tblPersoneelEigen.PersoonID = tblGeleideAccControleVerantwoordelijken.PersoonID WHERE InstructieID=0", dtPersl)
        '--werkprogramma's
        For i = 1 To 3
            ' Stage four runs three passes: i = 1 uses the Uitgevoerd columns, 2 the Gecontroleerd
            ' columns and 3 the Afgewikkeld columns, each aliased to DatumDeadline and Wekker so
            ' the rows share one shape. Instructie joins the rubric ids and text with +, which
            ' under SQL Server's default settings gives null if any part is null.
            sSQLQuery = "SELECT tblGeleideAccControle.ID AS GroupItem, tblGeleideAccControle.ID AS WPJRID,
                          tblGeleideAccContrRubrieken.IDRubr AS InstructieID, 
                          tblGeleideAccContrRubrieken.HoofdRubriekId + ' - ' + tblGeleideAccContrRubrieken.SubRubriekId + ' - ' + tblGeleideAccContrRubrieken.SubSubRubriekId + ': ' + tblGeleideAccContrRubrieken.Instructie AS Instructie,
                          tblGeleideAccControle.Jaar,"

            If i = 1 Then
                sSQLQuery &= " 'Uitvoering werkprogramma-instructie' AS Type, tblGeleideAccContrRubrieken.UitgevoerdDeadline AS DatumDeadline, CONVERT(char(10), tblGeleideAccContrRubrieken.UitgevoerdDeadline, 105) AS Wekker"
            ElseIf i = 2 Then
                sSQLQuery &= " 'Controle werkprogramma-instructie' AS Type, tblGeleideAccContrRubrieken.GecontroleerdDeadline AS DatumDeadline, CONVERT(char(10), tblGeleideAccContrRubrieken.GecontroleerdDeadline, 105) AS Wekker"
            ElseIf i = 3 Then
                sSQLQuery &= " 'Afwikkeling werkprogramma-instructie' AS Type, tblGeleideAccContrRubrieken.AfgewikkeldDeadline AS DatumDeadline, CONVERT(char(10), tblGeleideAccContrRubrieken.AfgewikkeldDeadline, 105) AS Wekker"
            End If

            ' Rubrics link to their programme on ID = ID, and the programme links to tblNAW for
            ' the relation's name.
            sSQLQuery &= String.Format(", tblNAW.Zoekcode, tblNAW.BedrijfsNaam, tblGeleideAccControle.RelatieID
                          FROM ((tblGeleideAccContrRubrieken
                          INNER JOIN tblGeleideAccControle ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID)
                          INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID)
                          WHERE Jaar={0}", iSelectieJaar)
            ' Only open steps: the pass's deadline is set and its matching completion date is
            ' still null.
            If i = 1 Then
                sSQLQuery = sSQLQuery & " AND tblGeleideAccContrRubrieken.UitgevoerdDeadline Is Not Null AND tblGeleideAccContrRubrieken.UitgevoerdOp Is Null"
            ElseIf i = 2 Then
                sSQLQuery = sSQLQuery & " AND tblGeleideAccContrRubrieken.GecontroleerdDeadline Is Not Null AND tblGeleideAccContrRubrieken.GecontroleerdOp Is Null"
            ElseIf i = 3 Then
                sSQLQuery = sSQLQuery & " AND tblGeleideAccContrRubrieken.AfgewikkeldDeadline Is Not Null AND tblGeleideAccContrRubrieken.AfgewikkeldOp Is Null"
            End If

            Dim dtInstrR As New DataTable
            Call PMdbCloneConn.GetData(sSQLQuery, dtInstrR)
            For Each Drow As DataRow In dtInstrR.Rows
                ' Responsibles assigned to this instruction, limited to the role of the current
                ' pass.
                sSQLQuery = "SELECT PersoneelsId, tblGeleideAccControleVerantwoordelijken.Type 
                      FROM tblGeleideAccControleVerantwoordelijken
                      LEFT JOIN tblPersoneelEigen ON tblPersoneelEigen.PersoonID = tblGeleideAccControleVerantwoordelijken.PersoonID
                      WHERE InstructieID = " & CInt(Drow("InstructieID")) & ""   '            <- mag niet sql-injected worden
                ' Each pass pairs with one role: 1 Uitvoerder, 2 Controleur, 3 Afwikkelaar.
                If i = 1 Then
                    sSQLQuery = sSQLQuery & " AND Type='Uitvoerder'"
                ElseIf i = 2 Then
                    sSQLQuery = sSQLQuery & " AND Type='Controleur'"
                ElseIf i = 3 Then
                    sSQLQuery = sSQLQuery & " AND Type='Afwikkelaar'"
                End If
                sSQLQuery = sSQLQuery & " ORDER BY Type"

                Dim persl As String = ""
                Dim dtwerk As New DataTable
                Call PMdbCloneConn.GetData(sSQLQuery, dtwerk)
                For Each drP As DataRow In dtwerk.Rows
                    persl = persl & drP("Type").ToString & ": " & drP("PersoneelsId").ToString & Environment.NewLine
                Next

                ' With no one assigned to the instruction, falls back to the rows in dtPersl of this
                ' instruction's own programme that have the same role.
                If persl = "" Then
                    ' The filter text is, for example, "WPID=5" for WPJRID 5, since WPJRID holds
                    ' the tblGeleideAccControle ID that WPID refers to.
                    For Each drP2 As DataRow In dtPersl.Select("WPID=" & CInt(Drow("WPJRID")))
                        If i = 1 AndAlso drP2("Type").ToString = "Uitvoerder" Then
                            persl = persl & drP2("Type").ToString & ": " & drP2("PersoneelsId").ToString & Environment.NewLine
                        ElseIf i = 2 AndAlso drP2("Type").ToString = "Controleur" Then
                            persl = persl & drP2("Type").ToString & ": " & drP2("PersoneelsId").ToString & Environment.NewLine
                        ElseIf i = 3 AndAlso drP2("Type").ToString = "Afwikkelaar" Then
                            persl = persl & drP2("Type").ToString & ": " & drP2("PersoneelsId").ToString & Environment.NewLine
                        End If
                    Next
                End If
                ' "-" remains when neither the instruction nor its programme has someone in this
                ' role.
                If persl = "" Then persl = "-"
                'Add to datatbl
                Dim ndrow As DataRow = dtInstrW.NewRow
                ' GroupItem is replaced by display text, whereas the query returned the programme
                ' ID in that column.
                ndrow("GroupItem") = "Wekker(s) instructies werkprogramma's"
                ndrow("WPJRID") = Drow("WPJRID")
                ndrow("GeleideJRFormulierenID") = 0
                ndrow("WerkzaamheidID") = 0
                ndrow("InstructieID") = Drow("InstructieID")
                ndrow("RelatieID") = Drow("RelatieID")
                ndrow("BedrijfsNaam") = Drow("BedrijfsNaam")
                ndrow("Jaar") = Drow("Jaar")
                ndrow("DatumDeadline") = Drow("DatumDeadline")
                ndrow("Wekker") = Drow("Wekker")
                ndrow("Zoekcode") = Drow("Zoekcode")
                ndrow("Formulier") = "-"
                ndrow("Instructie") = Drow("Instructie")
                ndrow("PersoneelsId") = persl
                ndrow("Type") = Drow("Type")
                dtInstrW.Rows.Add(ndrow)
            Next
            ' Accepts this pass's rows before the next pass starts.
            dtInstrW.AcceptChanges()
        Next

        ' Holds rows of all four stages with no removed rows left and every row unchanged.
        Return dtInstrW
    End Function
End Class
