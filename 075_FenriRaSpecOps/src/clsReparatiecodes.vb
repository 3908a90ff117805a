''' <summary>
''' Repairs data for specific customer databases, chosen by the company name stored in the Systeem
''' table. One routine finds document registrations whose owner differs from the relation named in
''' their storage path. It checks the disk for each one, then deletes it or moves it to the relation
''' named in the path, and writes a text report to the desktop through WriteToNotepad. The other
''' routine closes the open quantity of old day registrations that still have a billable remainder.
''' Both take an open database connection and return False when a query variant does not apply or a
''' change fails.
''' </summary>
Public Class clsReparatiecodes
    ''' <summary>
    ''' Used here only for DoEvents, which lets the progress form repaint between steps of the long
    ''' loop.
    ''' </summary>
    Dim PMmisc As New BRANODEX.Miscelaneous
    Dim PMfuncties As New clsFuncties

#Region "Reparatiecodes"
    ''' <summary>
    ''' Returns False without touching data when the company name matches none of the three
    ''' supported variants. Otherwise it returns True unless a DELETE or UPDATE reported an error; a
    ''' per-row failure is logged in the report and the loop carries on with the next row.
    ''' </summary>
    Public Function Reparatiecode_VerdwaaldeRegistraties(ByVal PMdbCloneConn1 As BRANODEX.DataBase) As Boolean
        Dim sSQL As String = ""

        ' The exact company name in Systeem row ID=1 picks the query variant, because each
        ' customer stores documents under a different root, so the folder segment holding the
        ' search code starts at a different position.
        Dim sBdr As String = PMdbCloneConn1.GetValue("Bedrijfsnaam", "Systeem", "ID=1").ToString
        If sBdr = "melviZa Zwolle B.V." Then
            ' Selects documents whose owning relation (tblNAW) has a Zoekcode that differs from
            ' the folder segment in Pad. The INNER JOIN to NAW2 keeps only rows where that segment
            ' is itself an existing relation's Zoekcode. The segment runs from just after the
            ' first backslash at or after position 4 up to the next backslash. Example: for Pad
            ' 'C:\Dossiers\ABC\2020' the first backslash from position 4 is at 12 and the next at
            ' 16, so SUBSTRING(Pad, 13, 3) gives 'ABC'.
            sSQL = " SELECT " &
                        "tblDocs.Doc_id, " &
                        "tblNAW.Zoekcode, " &
                        "tblDocs.Rel_id As RelatieID, " &
                        "SUBSTRING(Pad, CHARINDEX ( '\' , Pad , 4 ) + 1, CHARINDEX ( '\' , Pad , CHARINDEX ( '\' , Pad , 4 ) + 1 )- (CHARINDEX ( '\' , Pad , 4 ) + 1)) AS ZoekcodeInPad, " &
                        "NAW2.RelatieID AS RelatieIDUitPad, " &
                        "tblDocs.Pad, " &
                        "tblDocs.Naam, " &
                        "tblDocs.DatumImport " &
                    "FROM " &
                        "tblDocs " &
                        "INNER JOIN tblNAW " &
                                "ON tblDocs.Rel_id = tblNAW.RelatieID " &
                        "INNER JOIN tblNAW AS NAW2 " &
                                "ON NAW2.ZoekCode = SUBSTRING(Pad, CHARINDEX ( '\' , Pad , 4 ) + 1, CHARINDEX ( '\' , Pad , CHARINDEX ( '\' , Pad , 4 ) + 1 )- (CHARINDEX ( '\' , Pad , 4 ) + 1)) " &
                    "WHERE " &
                        "tblNAW.Zoekcode <> SUBSTRING(Pad, CHARINDEX ( '\' , Pad , 4 ) + 1, CHARINDEX ( '\' , Pad , CHARINDEX ( '\' , Pad , 4 ) + 1 )- (CHARINDEX ( '\' , Pad , 4 ) + 1)) " &
                    "ORDER BY " &
                        "tblNAW.Zoekcode"
        ElseIf sBdr = "Lorrenix Administratiekantoor & Belastingadvies" Then
            ' Same lookup with the segment search starting at position 37. It is limited to paths
            ' under the fixed D: prefix that are longer than 59 characters, so shorter paths that
            ' cannot contain the segment are left out.
            sSQL = " SELECT " &
                        "tblDocs.Doc_id, " &
                        "tblNAW.Zoekcode, " &
                        "tblDocs.Rel_id As RelatieID, " &
                        "SUBSTRING(Pad, CHARINDEX ( '\', Pad, 37) + 1, CHARINDEX ( '\', Pad, CHARINDEX ( '\', Pad, 37) + 1 )- (CHARINDEX ( '\', Pad, 37) + 1)) AS ZoekcodeInPad, " &
                        "NAW2.RelatieID AS RelatieIDUitPad, " &
                        "tblDocs.Pad, " &
                        "tblDocs.Naam, " &
                        "tblDocs.DatumImport " &
                    "FROM " &
                        "tblDocs " &
                        "INNER JOIN tblNAW " &
                                "ON tblDocs.Rel_id = tblNAW.RelatieID " &
                        "INNER JOIN tblNAW AS NAW2 " &
                                "ON NAW2.ZoekCode = SUBSTRING(Pad, CHARINDEX ( '\', Pad, 37) + 1, CHARINDEX ( '\', Pad, CHARINDEX ( '\', Pad, 37) + 1 )- (CHARINDEX ( '\', Pad, 37) + 1)) " &
                    "WHERE Pad Not Like '%F:\' AND Pad Like 'D:\Applicaties\PM-Software\PM-Record\%' AND Len(Pad)>59 AND tblNAW.Zoekcode <> SUBSTRING(Pad, CHARINDEX ( '\', Pad, 37) + 1, CHARINDEX ( '\', Pad, CHARINDEX ( '\', Pad, 37) + 1 )- (CHARINDEX ( '\', Pad, 37) + 1)) " &
                    "ORDER BY " &
                        "tblNAW.Zoekcode"
        ElseIf sBdr = "Voorbeeldkantoor Fiscaal Advies" Then
            ' Same lookup with the segment search starting at position 22, limited to paths on
            ' drive H: longer than 37 characters.
            sSQL = " SELECT " &
                        "tblDocs.Doc_id, " &
                        "tblNAW.Zoekcode, " &
                        "tblDocs.Rel_id As RelatieID, " &
                        "SUBSTRING(Pad, CHARINDEX ( '\', Pad, 22) + 1, CHARINDEX ( '\', Pad, CHARINDEX ( '\', Pad, 22) + 1 )- (CHARINDEX ( '\', Pad, 22) + 1)) AS ZoekcodeInPad, " &
                        "NAW2.RelatieID AS RelatieIDUitPad, " &
                        "tblDocs.Pad, " &
                        "tblDocs.Naam, " &
                        "tblDocs.DatumImport " &
                    "FROM " &
                        "tblDocs " &
                        "INNER JOIN tblNAW " &
                                "ON tblDocs.Rel_id = tblNAW.RelatieID " &
                        "INNER JOIN tblNAW AS NAW2 " &
                                "ON NAW2.ZoekCode = SUBSTRING(Pad, CHARINDEX ( '\', Pad, 22) + 1, CHARINDEX ( '\', Pad, CHARINDEX ( '\', Pad, 22) + 1 )- (CHARINDEX ( '\', Pad, 22) + 1)) " &
                    "WHERE Pad like 'H:\%' AND Len(Pad)>37 AND tblNAW.Zoekcode <> SUBSTRING(Pad, CHARINDEX ( '\', Pad, 22) + 1, CHARINDEX ( '\', Pad, CHARINDEX ( '\', Pad, 22) + 1 )- (CHARINDEX ( '\', Pad, 22) + 1)) " &
                    "ORDER BY " &
                        "tblNAW.Zoekcode"
        Else
            ' An unsupported company gets no progress form, no report and no changes.
            Return False
        End If

        ' The progress form stays open during the whole loop and is updated per row. It is closed
        ' after the loop, before the report is written.
        Dim frmMsg As New frmMsgBox
        frmMsg.txtProcedureInfo.Text = "Uitvoeren van analyse..."
        frmMsg.txtMsg.Text = "De applicatie verzamelt en analyseert gegevens..."
        frmMsg.Show()
        PMmisc.DoEvents()

        Dim LRegs5 As New DataTable
        Dim sRes As String = ""
        Dim bFout As Boolean = False

        ' The result set carries both relation ids: RelatieID is the current owner and
        ' RelatieIDUitPad is the relation whose Zoekcode appears in the path. The later UPDATE and
        ' duplicate lookup depend on RelatieIDUitPad.
        PMdbCloneConn1.GetData(sSQL, LRegs5)

        ' With no rows the report text stays empty, so no file is written and the method returns
        ' True.
        If LRegs5.Rows.Count > 0 Then
            Dim iLRegs5 As Integer = LRegs5.Rows.Count
            Dim ic As Integer = 0
            Dim bDelete As Boolean = False

            sRes = "Resultaten analyse:" & Environment.NewLine & Environment.NewLine

            ' Each row falls into one of four cases, based on whether the file exists at its
            ' recorded path and at the corrected path. Only the case where neither exists deletes
            ' the row right away; the other three go on to the ownership check below.
            For Each row As DataRow In LRegs5.Rows
                ' The full file name on disk is the stored folder plus the stored file name.
                Dim sPath As String = row.Item("Pad").ToString & "\" & row.Item("Naam").ToString
                ' Builds where the file would be if it sat in the owning relation's folder, by
                ' swapping the path segment for the owner's Zoekcode. Example:
                ' 'H:\Dossiers\ABC\2020\a.pdf' with ZoekcodeInPad 'ABC' and Zoekcode 'XYZ' becomes
                ' 'H:\Dossiers\XYZ\2020\a.pdf'. Replace swaps every occurrence of '\ABC\' in the
                ' path.
                Dim sPath2 As String = sPath.Replace("\" & row.Item("ZoekcodeInPad").ToString & "\", "\" & row.Item("Zoekcode").ToString & "\")

                If sPath = "" Then
                    'Do Nothing
                Else
                    ' The counter numbers the report entries and drives the 'x van y' progress
                    ' text.
                    ic = ic + 1
                    frmMsg.txtMsg.Text = "De applicatie analyseert registratie " & ic.ToString & " van " & iLRegs5.ToString
                    PMmisc.DoEvents()

                    ' File.Exists only tells whether a file is present at that path. The outcome
                    ' is recorded in the report but does not by itself decide between delete and
                    ' update, except in the case where neither path has the file.
                    If System.IO.File.Exists(sPath) Then
                        sRes = sRes & ic.ToString & " - Docnr " & row.Item("Doc_Id").ToString & " onder zoekcode '" & row.Item("Zoekcode").ToString & "': bestand WEL gevonden (" & sPath & ")" & Environment.NewLine

                        If System.IO.File.Exists(sPath2) Then
                            sRes = sRes & "       In juiste dossierpad: bestand óók gevonden (" & sPath2 & ")" & Environment.NewLine & Environment.NewLine
                            bDelete = True
                        Else
                            sRes = sRes & "       In juiste dossierpad: bestand NIET gevonden (" & sPath2 & ")" & Environment.NewLine
                            bDelete = False
                        End If

                    Else
                        sRes = sRes & ic.ToString & " - Docnr " & row.Item("Doc_Id").ToString & " onder zoekcode '" & row.Item("Zoekcode").ToString & "': bestand NIET gevonden (" & sPath & ")" & Environment.NewLine
                        If System.IO.File.Exists(sPath2) Then
                            sRes = sRes & "       In juiste dossierpad: bestand WEL gevonden (" & sPath2 & ")" & Environment.NewLine
                            bDelete = True

                        Else
                            ' Neither the recorded path nor the owner's folder holds the file, so
                            ' the registration points at nothing and is removed outright.
                            sRes = sRes & "       In juiste dossierpad: bestand ook NIET gevonden (" & sPath2 & ")" & Environment.NewLine

                            'Registratie Verwijderen
                            sSQL = " DELETE " &
                                "FROM " &
                                    "tblDocs " &
                                "WHERE " &
                                    "Doc_id = " & CInt(row.Item("Doc_Id")) & ""
                            ' ExecSQL does not throw here; success or failure is read from the
                            ' connection's ErrorCount, and the first error text goes into the
                            ' report.
                            PMdbCloneConn1.ExecSQL(sSQL)
                            If PMdbCloneConn1.ErrorCount > 0 Then
                                Dim ErrNr = PMdbCloneConn1.GetErrorText(1)
                                sRes = sRes & "       Fout bij verwijderen: " & ErrNr.ToString & Environment.NewLine
                                ' A failed delete marks the whole run as failed, but the loop
                                ' continues with the remaining rows.
                                bFout = True
                            Else
                                sRes = sRes & "       ' --- Verdwaalde' registratie verwijderd." & Environment.NewLine
                            End If
                            ' The row is gone, so the ownership analysis below must not run for
                            ' it.
                            Continue For

                        End If
                    End If

                    'Verdere analyse verdwaalde registraties
                    Dim docId As Integer = 0
                    ' Looks for another registration of the same folder and file name that already
                    ' belongs to the relation from the path. Quotes in Pad and Naam are doubled so
                    ' they stay inside the SQL string literals. Any exception from the lookup or
                    ' its conversion is swallowed, which leaves docId at 0 and so counts as 'not
                    ' found'.
                    Try
                        'docId kan alleen bepaald worden als bovenstaande code perfect werkt, dus dit daarom in de try-catch opgenomen
                        docId = PMdbCloneConn1.GetValue("Doc_id", "tblDocs", "Rel_id=" & CInt(row.Item("RelatieIDUitPad")) & " AND Pad='" & row.Item("Pad").ToString.Replace("'", "''") & "' AND Naam='" & row.Item("Naam").ToString.Replace("'", "''") & "'")
                    Catch ex As Exception

                    End Try
                    ' A nonzero id means the relation from the path already has its own copy of
                    ' this registration. The wrongly owned row is then a duplicate and is deleted
                    ' instead of moved.
                    If docId <> 0 Then
                        'Reg Info = Registratie gevonden onder zoekcode in het pad.....verwijderen
                        sRes = sRes & "       Zelfde registratie gevonden bij zoekcode '" & row.Item("ZoekcodeInPad").ToString & "'" & Environment.NewLine & Environment.NewLine

                        sSQL = " DELETE " &
                                "FROM " &
                                    "tblDocs " &
                                "WHERE " &
                                    "Doc_id = " & CInt(row.Item("Doc_Id")) & ""
                        ' Errors are read from the connection the same way as for the earlier
                        ' delete, and are reported and flagged per row.
                        PMdbCloneConn1.ExecSQL(sSQL)
                        If PMdbCloneConn1.ErrorCount > 0 Then
                            Dim ErrNr = PMdbCloneConn1.GetErrorText(1)
                            sRes = sRes & "       Fout bij verwijderen: " & ErrNr.ToString & Environment.NewLine
                            bFout = True
                        Else
                            sRes = sRes & "       ' --- Verdwaalde' registratie verwijderd." & Environment.NewLine
                        End If

                    Else
                        'Registratie onder zoekcode in het pad is niet gevonden....eigenaar aanpassen

                        sRes = sRes & "       Onder zoekcode '" & row.Item("ZoekcodeInPad").ToString & "' is de registratie NIET gevonden." & Environment.NewLine & Environment.NewLine

                        ' No duplicate exists, so the registration is kept and its owner is
                        ' changed to the relation named in its path. Path and file stay as they
                        ' are.
                        sSQL = " UPDATE " &
                                "tblDocs " &
                                "SET Rel_Id=" & CInt(row.Item("RelatieIDUitPad")) & " " &
                                "WHERE " &
                                    "Doc_id = " & CInt(row.Item("Doc_Id")) & ""
                        ' An update failure is reported and flagged like a delete failure.
                        PMdbCloneConn1.ExecSQL(sSQL)
                        If PMdbCloneConn1.ErrorCount > 0 Then
                            Dim ErrNr = PMdbCloneConn1.GetErrorText(1)
                            sRes = sRes & "       Fout bij aanpassen: " & ErrNr.ToString & Environment.NewLine
                            bFout = True
                        Else
                            sRes = sRes & "       ' --- Verdwaalde' registratie aangepast; overgezet naar de relatie uit het vastgelegde dossierpad." & Environment.NewLine
                        End If
                    End If

                End If
            Next
        End If
        ' Closing the form here, before the report opens in an editor, keeps it from staying on
        ' screen behind the report.
        frmMsg.Close()

        ' The text is empty only when the query returned no rows; any row adds at least the
        ' header.
        If sRes = "" Then
            'Do nothing
        Else
            WriteToNotepad(sRes)
        End If

        ' True means no delete or update reported an error during the loop.
        Return Not bFout
    End Function

    ''' <summary>
    ''' For the matching company, marks the full quantity as booked for day registrations that still
    ''' have an open, billable remainder up to a fixed cut-off date. Rows with a BasisregistratieID
    ''' or AfspraakID are never touched. Any other company returns False without running a query.
    ''' </summary>
    Public Function Reparatiecode_DeactiveerFactureerUren(ByVal PMdbCloneConn1 As BRANODEX.DataBase) As Boolean

        Dim sSQL As String
        Dim bDoel As Boolean = False
        Dim bFout As Boolean = False

        ' Contains matches the fragment anywhere in the company name and is case-sensitive, unlike
        ' the exact comparisons in the other routine.
        If PMdbCloneConn1.GetValue("Bedrijfsnaam", "Systeem", "ID=1").ToString.Contains("Renvavia") Then
            bDoel = True
        End If

        If bDoel Then
            ' The innermost level takes day registrations without BasisregistratieID and
            ' AfspraakID and adds C1, the summed tblFacturaties.Aantal for each one. The next
            ' level adds C2, the same sum. Filter4 keeps rows where Aantal exceeds AantalAfgeboekt
            ' plus the invoiced sum, which counts as 0 when nothing was invoiced. Example: Aantal
            ' 8, booked 2, invoiced 3 gives 8 > 5, so the row is kept; with invoiced 6 it gives 8
            ' > 8, so it is dropped. The outer level then keeps rows on or before the cut-off that
            ' have a werkcode flagged Direct or an existing article.
            sSQL = "SELECT " & _
                        "[Filter4].[ID] AS [ID], " & _
                        "[Filter4].[Datum] AS [Datum], " & _
                        "[Filter4].[PersoonID] AS [PersoonID], " & _
                        "[Filter4].[RelatieID] AS [RelatieID], " & _
                        "[Filter4].[Jaarcode] AS [Jaarcode], " & _
                        "[Filter4].[ProjectID] AS [ProjectID], " & _
                        "[Filter4].[WerkcodeID] AS [WerkcodeID], " & _
                        "[Filter4].[ArtikelID] AS [ArtikelID], " & _
                        "[Filter4].[Starttijd] AS [Starttijd], " & _
                        "[Filter4].[Eindtijd] AS [Eindtijd], " & _
                        "[Filter4].[IsPersoonstarief] AS [IsPersoonstarief], " & _
                        "[Filter4].[TariefcodeID] AS [TariefcodeID], " & _
                        "[Filter4].[Eenheidsprijs] AS [Eenheidsprijs], " & _
                        "[Filter4].[Bedrag] AS [Bedrag], " & _
                        "[Filter4].[Aantal] AS [Aantal], " & _
                        "[Filter4].[AantalAfgeboekt] AS [AantalAfgeboekt], " & _
                        "[Filter4].[Toelichting] AS [Toelichting], " & _
                        "[Filter4].[AfspraakID] AS [AfspraakID], " & _
                        "[Filter4].[IsUitgeslotenVanAfspraak] AS [IsUitgeslotenVanAfspraak], " & _
                        "[Filter4].[AfspraakToelichting] AS [AfspraakToelichting], " & _
                        "[Filter4].[BasisregistratieID] AS [BasisregistratieID], " & _
                        "[Filter4].[ClassicRegistratieID] AS [ClassicRegistratieID], " & _
                        "[Filter4].[EntiteitID] AS [EntiteitID], " & _
                        "[Filter4].[AfdelingID] AS [AfdelingID], " & _
                        "[Filter4].[IsUitgesteld] AS [IsUitgesteld], " & _
                        "[Filter4].[FunctieID] AS [FunctieID]" & _
                        "FROM   (SELECT [Project2].[ID] AS [ID], [Project2].[Datum] AS [Datum], [Project2].[PersoonID] AS [PersoonID], [Project2].[RelatieID] AS [RelatieID], [Project2].[Jaarcode] AS [Jaarcode], [Project2].[ProjectID] AS [ProjectID], [Project2].[WerkcodeID] AS [WerkcodeID], [Project2].[ArtikelID] AS [ArtikelID], [Project2].[Starttijd] AS [Starttijd], [Project2].[Eindtijd] AS [Eindtijd], [Project2].[IsPersoonstarief] AS [IsPersoonstarief], [Project2].[TariefcodeID] AS [TariefcodeID], [Project2].[Eenheidsprijs] AS [Eenheidsprijs], [Project2].[Bedrag] AS [Bedrag], [Project2].[Aantal] AS [Aantal], [Project2].[AantalAfgeboekt] AS [AantalAfgeboekt], [Project2].[Toelichting] AS [Toelichting], [Project2].[AfspraakID] AS [AfspraakID], [Project2].[IsUitgeslotenVanAfspraak] AS [IsUitgeslotenVanAfspraak], [Project2].[AfspraakToelichting] AS [AfspraakToelichting], [Project2].[BasisregistratieID] AS [BasisregistratieID], [Project2].[ClassicRegistratieID] AS [ClassicRegistratieID], [Project2].[EntiteitID] AS [EntiteitID], [Project2].[AfdelingID] AS [AfdelingID], [Project2].[IsUitgesteld] AS [IsUitgesteld], [Project2].[FunctieID] AS [FunctieID], [Extent4].[Werkcode] AS [Werkcode], [Extent4].[Direct] AS [Direct]" & _
                            "FROM   (SELECT " & _
                                "[Project1].[ID] AS [ID], " & _
                                "[Project1].[Datum] AS [Datum], " & _
                                "[Project1].[PersoonID] AS [PersoonID], " & _
                                "[Project1].[RelatieID] AS [RelatieID], " & _
                                "[Project1].[Jaarcode] AS [Jaarcode], " & _
                                "[Project1].[ProjectID] AS [ProjectID], " & _
                                "[Project1].[WerkcodeID] AS [WerkcodeID], " & _
                                "[Project1].[ArtikelID] AS [ArtikelID], " & _
                                "[Project1].[Starttijd] AS [Starttijd], " & _
                                "[Project1].[Eindtijd] AS [Eindtijd], " & _
                                "[Project1].[IsPersoonstarief] AS [IsPersoonstarief], " & _
                                "[Project1].[TariefcodeID] AS [TariefcodeID], " & _
                                "[Project1].[Eenheidsprijs] AS [Eenheidsprijs], " & _
                                "[Project1].[Bedrag] AS [Bedrag], " & _
                                "[Project1].[Aantal] AS [Aantal], " & _
                                "[Project1].[AantalAfgeboekt] AS [AantalAfgeboekt], " & _
                                "[Project1].[Toelichting] AS [Toelichting], " & _
                                "[Project1].[AfspraakID] AS [AfspraakID], " & _
                                "[Project1].[IsUitgeslotenVanAfspraak] AS [IsUitgeslotenVanAfspraak], " & _
                                "[Project1].[AfspraakToelichting] AS [AfspraakToelichting], " & _
                                "[Project1].[BasisregistratieID] AS [BasisregistratieID], " & _
                                "[Project1].[ClassicRegistratieID] AS [ClassicRegistratieID], " & _
                                "[Project1].[EntiteitID] AS [EntiteitID], " & _
                                "[Project1].[AfdelingID] AS [AfdelingID], " & _
                                "[Project1].[IsUitgesteld] AS [IsUitgesteld], " & _
                                "[Project1].[FunctieID] AS [FunctieID], " & _
                                "[Project1].[C1] AS [C1], " & _
                                "(SELECT " & _
                                    "SUM([Extent3].[Aantal]) AS [A1]" & _
                                    "FROM [dbo].[tblFacturaties] AS [Extent3]" & _
                                    "WHERE [Project1].[ID] = [Extent3].[DagregistratieID]) AS [C2]" & _
                                "FROM ( SELECT " & _
                                    "[Extent1].[ID] AS [ID], " & _
                                    "[Extent1].[Datum] AS [Datum], " & _
                                    "[Extent1].[PersoonID] AS [PersoonID], " & _
                                    "[Extent1].[RelatieID] AS [RelatieID], " & _
                                    "[Extent1].[Jaarcode] AS [Jaarcode], " & _
                                    "[Extent1].[ProjectID] AS [ProjectID], " & _
                                    "[Extent1].[WerkcodeID] AS [WerkcodeID], " & _
                                    "[Extent1].[ArtikelID] AS [ArtikelID], " & _
                                    "[Extent1].[Starttijd] AS [Starttijd], " & _
                                    "[Extent1].[Eindtijd] AS [Eindtijd], " & _
                                    "[Extent1].[IsPersoonstarief] AS [IsPersoonstarief], " & _
                                    "[Extent1].[TariefcodeID] AS [TariefcodeID], " & _
                                    "[Extent1].[Eenheidsprijs] AS [Eenheidsprijs], " & _
                                    "[Extent1].[Bedrag] AS [Bedrag], " & _
                                    "[Extent1].[Aantal] AS [Aantal], " & _
                                    "[Extent1].[AantalAfgeboekt] AS [AantalAfgeboekt], " & _
                                    "[Extent1].[Toelichting] AS [Toelichting], " & _
                                    "[Extent1].[AfspraakID] AS [AfspraakID], " & _
                                    "[Extent1].[IsUitgeslotenVanAfspraak] AS [IsUitgeslotenVanAfspraak], " & _
                                    "[Extent1].[AfspraakToelichting] AS [AfspraakToelichting], " & _
                                    "[Extent1].[BasisregistratieID] AS [BasisregistratieID], " & _
                                    "[Extent1].[ClassicRegistratieID] AS [ClassicRegistratieID], " & _
                                    "[Extent1].[EntiteitID] AS [EntiteitID], " & _
                                    "[Extent1].[AfdelingID] AS [AfdelingID], " & _
                                    "[Extent1].[IsUitgesteld] AS [IsUitgesteld], " & _
                                    "[Extent1].[FunctieID] AS [FunctieID], " & _
                                    "(SELECT " & _
                                        "SUM([Extent2].[Aantal]) AS [A1]" & _
                                        "FROM [dbo].[tblFacturaties] AS [Extent2]" & _
                                        "WHERE [Extent1].[ID] = [Extent2].[DagregistratieID]) AS [C1]" & _
                                    "FROM [dbo].[tblDagregistraties] AS [Extent1]" & _
                                    "WHERE ([Extent1].[BasisregistratieID] IS NULL) AND ([Extent1].[AfspraakID] IS NULL)" & _
                                    ")  AS [Project1] ) AS [Project2]" & _
                            "LEFT OUTER JOIN [dbo].[tblWerkcodes] AS [Extent4] ON [Project2].[WerkcodeID] = [Extent4].[Werkcode]" & _
                            "WHERE [Project2].[Aantal] > ([Project2].[AantalAfgeboekt] + (CASE WHEN ([Project2].[C1] IS NULL) THEN cast(0 as decimal(18)) ELSE [Project2].[C2] END)) ) AS [Filter4]" & _
                        "LEFT OUTER JOIN [dbo].[tblArtikelen] AS [Extent5] ON [Filter4].[ArtikelID] = [Extent5].[ID]" & _
                        "WHERE ([Filter4].[Datum] <= '1-1-2023') AND ((([Filter4].[Werkcode] IS NOT NULL) AND ([Filter4].[Direct] = 1)) OR ([Extent5].[ID] IS NOT NULL))"


            ' Only the ID column of the result is used; the other selected columns just carry the
            ' row through the nested query.
            Dim LRegs5 As New DataTable

            PMdbCloneConn1.GetData(sSQL, LRegs5)

            If LRegs5.Rows.Count > 0 Then

                ' Each qualifying row gets its own UPDATE by ID, so one failing row does not block
                ' the others.
                For Each row As DataRow In LRegs5.Rows

                    Dim iID As Integer = CInt(row.Item("ID"))

                    ' Setting AantalAfgeboekt to Aantal leaves no open remainder. After this,
                    ' Aantal > Aantal + invoiced is false for any non-negative invoiced sum, so a
                    ' second run does not select the row again.
                    sSQL = "UPDATE " &
                            "tblDagregistraties " &
                            "SET " &
                                "AantalAfgeboekt = Aantal " &
                        "WHERE " &
                            "ID=" & iID & ""
                    PMdbCloneConn1.ExecSQL(sSQL)
                    ' The flag stays set once any update fails.
                    If PMdbCloneConn1.ErrorCount > 0 Then bFout = True

                Next
            End If

            ' A failing update does not stop the remaining ones, but makes the result False, as
            ' does a failed query when no update ran.
            If bFout OrElse PMdbCloneConn1.ErrorCount > 0 Then
                Dim ErrNr = PMdbCloneConn1.GetErrorText(1)
                Return False
            Else
                Return True
            End If
        Else
            'Bedrijf wordt niet ondersteund door het doel van deze code
            Return False
        End If
    End Function
#End Region

#Region "Write to Logfile"
    ''' <summary>
    ''' Writes the analysis report to a text file on the user's desktop and opens it. Any error
    ''' while building the name, writing or opening is swallowed, so a report problem never changes
    ''' the repair routine's result.
    ''' </summary>
    Private Sub WriteToNotepad(sTxt As String)

        Try

            ' Colons cannot appear in Windows file names, so a time such as 14:05 becomes 14-05.
            Dim sTime As String = Date.Now.ToShortTimeString.Replace(":", "-")
            Dim sDesktop = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            ' The short date follows the current culture, so both slash and backslash separators
            ' are replaced to keep the date a single file-name part.
            Dim sDate As String = Date.Now.ToShortDateString.Replace("/", "-").Replace("\", "-")

            ' One report per minute; a second run within the same minute reuses the same name.
            Dim fileName As String = sDesktop & "\PM-Analyse_" & sDate & "_" & sTime & ".txt"
            ' Deleting first makes sure the report holds only this run's text, even though the
            ' writer below opens in append mode.
            If My.Computer.FileSystem.FileExists(fileName) Then
                System.IO.File.Delete(fileName)
            End If
            ' The append flag has no effect on earlier content here, because any file with this
            ' name was just deleted.
            Dim objWriter As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(fileName, True)
            objWriter.WriteLine(sTxt)
            objWriter.Close()

            Dim myProcess As System.Diagnostics.Process
            ' Starts the report file through the shell so it opens in the program associated with
            ' .txt files. The returned process is not used further.
            myProcess = System.Diagnostics.Process.Start(fileName, fileName)

        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class
