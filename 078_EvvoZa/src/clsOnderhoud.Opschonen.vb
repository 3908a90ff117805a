' Maintenance routines on clsOnderhoud that repair audit-program data in the database: they fill
' empty rubric and template columns, rewrite rubric-schema texts through ASCII conversion, turn
' filled-in "done by/on" fields into completion flags, link attention points to instructions, and
' fill the registrant of imported documents. Where two DataBase connections are passed, rows are
' read into a DataTable through the second and each change is written as an UPDATE through the
' first. Most routines show a frmMsgBox progress window and call PMmisc.DoEvents per record so it
' repaints during long loops. Errors are caught inside each routine and shown with
' PMmisc.msgBoxError rather than passed to the caller.
Imports System.Data.OleDb
Imports System.Linq
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX
Imports BRANODEX.Configuration
Imports PM.Miscelaneous

Partial Public Class clsOnderhoud

#Region " Schemagegevens opschonen (incl. sjabloonnaam) "
    ''' <summary>
    ''' Cleans the rubric schema in sTabelNaam at most once per calendar day. It fills empty
    ''' template, rubric and subrubric columns with defaults, numbers rows that have no
    ''' SubSubRubriekID, and then rewrites every row with ASCII-converted texts. The column names
    ''' depend on the table: tblGeleideAccContrRubrieken uses HoofdRubriekId with key IDRubr, and
    ''' any other table uses RubriekID with key ID.
    ''' </summary>
    Public Sub OpschonenRubriekenSchema(ByVal PMdbConnClone1 As DataBase, ByVal PMdbConnClone2 As DataBase, ByVal sTabelNaam As String)
        Try
            ' The default "1/1/1900" means a first run is never skipped. If the stored value
            ' cannot be read or converted, the exception is swallowed and the cleaning runs
            ' anyway.
            If Convert.ToDateTime(ConfigService.Current.GetVariable(Of String)("AuditPlan", "IntegrityCheckRubriekenschemas", "Date", "1/1/1900")) = Date.Today Then Exit Sub
        Catch ex As Exception
        End Try

        Dim teller As Integer = 0
        Dim strSQL As String = ""

        ' The window is shown before any SQL runs, and it is closed at the end whether or not the
        ' work succeeded.
        Dim frm As New frmMsgBox
        frm.txtProcedureInfo.Text = "De applicatie controleert de gegevens in uw rubriekenschema's; dit kan even duren - een ogenblik geduld s.v.p."
        frm.txtMsg.Text = "Bezig met onderhoud..."
        frm.Show()

        Try
            strSQL = " UPDATE " & sTabelNaam & " SET RubriekSjabloon ='Hersteld' WHERE RubriekSjabloon='' OR RubriekSjabloon Is Null"
            PMdbConnClone1.ExecSQL(strSQL)

            Dim sRubriekKolom As String = If(sTabelNaam = "tblGeleideAccContrRubrieken", "HoofdRubriekId", "RubriekID")
            Dim sSleutelKolom As String = If(sTabelNaam = "tblGeleideAccContrRubrieken", "IDRubr", "ID")
            strSQL = " UPDATE " & sTabelNaam & " SET " & sRubriekKolom & " ='Algemeen' WHERE " & sRubriekKolom & "='' OR " & sRubriekKolom & " Is Null"
            PMdbConnClone1.ExecSQL(strSQL)

            strSQL = " UPDATE " & sTabelNaam & " SET SubRubriekID ='Algemeen' WHERE SubRubriekID='' OR SubRubriekID Is Null"
            PMdbConnClone1.ExecSQL(strSQL)

            ' The rows still lacking a SubSubRubriekID are read through the second connection and
            ' numbered in read order.
            strSQL = " SELECT * FROM " & sTabelNaam &
                     " WHERE SubSubRubriekID='' OR SubSubRubriekID Is Null"

            Dim ID As Long = 0
            Dim sID As String = ""
            Dim DTProc As New DataTable
            PMdbConnClone2.GetData(strSQL, DTProc)
            For Each procRow As DataRow In DTProc.Rows
                teller += 1
                ID = procRow(sSleutelKolom)
                ' "Alg.0" is a fixed prefix, not zero padding. The 1st row gets "Alg.01" and the
                ' 12th gets "Alg.012".
                sID = "Alg.0" & teller
                strSQL = (" UPDATE " & sTabelNaam & " SET SubSubRubriekID ='" & sID & "' WHERE " & sSleutelKolom & "=" & ID) & ""
                PMdbConnClone1.ExecSQL(strSQL)
            Next procRow

            ' The second pass reads the whole table. teller is not reset, so the record count
            ' shown in the progress text continues from the first pass.
            strSQL = " SELECT * FROM " & sTabelNaam & ""
            DTProc = New DataTable
            PMdbConnClone2.GetData(strSQL, DTProc)
            For Each procRow As DataRow In DTProc.Rows
                teller += 1

                ' Only this branch updates the progress text. Rows of other tables are processed
                ' without a visible count.
                If sTabelNaam = "tblGeleideAccContrRubrieken" Then
                    'Opmerking: daar kan incorrecte ASCII informatie in het schema voorkomen van een externe leverancier
                    ID = procRow("IDRubr")

                    frm.txtMsg.Text = "Bezig met corrigeren van teksten in werkprogramma's - record: " & teller.ToString & "..."
                    PMmisc.DoEvents()

                    ' Identifier and short description fields are converted with flag True. The
                    ' long text (Instructie here, SubSubOmschrijving below) first passes through
                    ' AP_OpsommingCarrierReturn and is then converted with flag False.
                    Dim sTeSchonen1 As String = FunctiesLocal.AP_ASCIIconversie(procRow("HoofdRubriekId").ToString, True)
                    Dim sTeSchonen2 As String = FunctiesLocal.AP_ASCIIconversie(procRow("HoofdRubriekOmschrijving").ToString, True)
                    Dim sTeSchonen3 As String = FunctiesLocal.AP_ASCIIconversie(procRow("SubRubriekOmschrijving").ToString, True)
                    sID = FunctiesLocal.AP_ASCIIconversie(procRow("SubSubRubriekId").ToString, True)
                    Dim sTeSchonen4 As String = FunctiesLocal.AP_OpsommingCarrierReturn(procRow("Instructie").ToString)
                    sTeSchonen4 = FunctiesLocal.AP_ASCIIconversie(sTeSchonen4, False)

                    ' Identifier columns are trimmed and description columns are not. Single
                    ' quotes are doubled so each value stays one SQL string literal.
                    strSQL = (" UPDATE " & sTabelNaam & " SET HoofdRubriekId ='" & sTeSchonen1.Trim.Replace("'", "''") & "', HoofdRubriekOmschrijving ='" & sTeSchonen2.Replace("'", "''") &
                              "', SubRubriekOmschrijving ='" & sTeSchonen3.Replace("'", "''") & "', SubSubRubriekId ='" & sID.Trim.Replace("'", "''") & "', Instructie ='" & sTeSchonen4.Replace("'", "''") &
                              "' WHERE IDRubr=" & ID) & ""
                    PMdbConnClone1.ExecSQL(strSQL)
                Else
                    ID = procRow("ID")
                    Dim sTeSchonen1 As String = FunctiesLocal.AP_ASCIIconversie(procRow("RubriekID").ToString, True)
                    Dim sTeSchonen2 As String = FunctiesLocal.AP_ASCIIconversie(procRow("RubriekOmschrijving").ToString, True)
                    Dim sTeSchonen3 As String = FunctiesLocal.AP_ASCIIconversie(procRow("SubRubriekID").ToString, True)
                    Dim sTeSchonen4 As String = FunctiesLocal.AP_ASCIIconversie(procRow("SubRubriekOmschrijving").ToString, True)
                    sID = FunctiesLocal.AP_ASCIIconversie(procRow("SubSubRubriekID").ToString, True)
                    Dim sTeSchonen5 As String = FunctiesLocal.AP_OpsommingCarrierReturn(procRow("SubSubOmschrijving").ToString)
                    sTeSchonen5 = FunctiesLocal.AP_ASCIIconversie(sTeSchonen5, False)

                    strSQL = (" UPDATE " & sTabelNaam & " SET RubriekID ='" & sTeSchonen1.Trim.Replace("'", "''") & "', RubriekOmschrijving ='" & sTeSchonen2.Replace("'", "''") &
                              "', SubRubriekID ='" & sTeSchonen3.Trim.Replace("'", "''") & "', SubRubriekOmschrijving ='" & sTeSchonen4.Replace("'", "''") & "', SubSubRubriekID ='" & sID.Trim.Replace("'", "''") &
                              "', SubSubOmschrijving ='" & sTeSchonen5.Replace("'", "''") & "' WHERE ID=" & ID) & ""
                    PMdbConnClone1.ExecSQL(strSQL)
                End If
            Next procRow
        Catch ex As Exception
            ' An exception ends both loops at that row. The date below is still saved, so the
            ' cleaning does not run again that day.
            PMmisc.msgBoxError("Fout bij opschonen rubriekenschema's." & Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try

        ' The run date is written after success and after failure alike, and it is the value that
        ' the guard at the start compares with today.
        ConfigService.Current.SetVariable("AuditPlan", "IntegrityCheckRubriekenschemas", "Date", Date.Today)
        frm.Close()
    End Sub

    ''' <summary>
    ''' Like the rubric-schema cleaning, but for tblGeleideAccContrRubrieken and
    ''' bb_leadsheet_documents only. It has no once-per-day guard and no progress window, and it
    ''' renumbers empty sub-subrubric codes without any ASCII pass.
    ''' </summary>
    Public Sub OpschonenKlantenSchema(ByVal PMdbConnClone1 As DataBase, ByVal PMdbConnClone2 As DataBase)
        Dim teller As Integer = 0
        Dim strSQL As String = ""

        Try
            strSQL = " UPDATE tblGeleideAccContrRubrieken SET RubriekSjabloon ='Standaard PM Rubriekenschema' WHERE RubriekSjabloon='' OR RubriekSjabloon Is Null"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = " UPDATE bb_leadsheet_documents SET RubriekSjabloon ='Standaard PM Rubriekenschema' WHERE RubriekSjabloon='' OR RubriekSjabloon Is Null"
            PMdbConnClone1.ExecSQL(strSQL)

            strSQL = " UPDATE tblGeleideAccContrRubrieken SET HoofdRubriekId ='Algemeen' WHERE HoofdRubriekId='' OR HoofdRubriekId Is Null"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = " UPDATE tblGeleideAccContrRubrieken SET SubRubriekId ='Algemeen' WHERE SubRubriekId='' OR SubRubriekId Is Null"
            PMdbConnClone1.ExecSQL(strSQL)

            ' This also matches a code consisting of a single space, which the rubric-schema
            ' cleaning does not treat as empty.
            strSQL = " SELECT * FROM tblGeleideAccContrRubrieken" &
                        " WHERE (SubSubRubriekId='' OR SubSubRubriekId=' ' OR SubSubRubriekId Is Null)"

            Dim IDRubr As Long = 0
            Dim sIDRubr As String = ""
            Dim DTProc As New DataTable
            PMdbConnClone2.GetData(strSQL, DTProc)
            For Each procRow As DataRow In DTProc.Rows
                teller += 1
                IDRubr = procRow("IDRubr")
                ' teller starts at 1 on the first row, so the codes become "X.01", "X.02" and so
                ' on. The 15th row gets "X.015".
                sIDRubr = "X.0" & teller
                strSQL = " UPDATE tblGeleideAccContrRubrieken SET SubSubRubriekId ='" & sIDRubr & "' WHERE IDRubr=" & IDRubr & ""
                PMdbConnClone1.ExecSQL(strSQL)
            Next procRow
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij opschonen klantenschema's." & Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
    End Sub
#End Region

#Region " Verantwoordelijkheid converteren naar boolean-functie "
    ''' <summary>
    ''' Sets the three completion flags of an instruction when its flag is false but a "done by" or
    ''' "done on" field is filled. Flags that are already true are never cleared.
    ''' </summary>
    Public Sub VoltooiJuisteInstructies(ByVal PMdbConnClone1 As DataBase, ByVal PMdbConnClone2 As DataBase)
        Dim teller As Integer = 0
        Dim strSQL As String = ""
        Dim strError As String = ""
        Dim frm As frmMsgBox = Nothing

        Try
            ' Only rows where at least one flag is false can change, so rows with all three flags
            ' set are not read.
            strSQL = " SELECT * FROM tblGeleideAccContrRubrieken WHERE UitvoerAfgerond=0 OR ControleAfgerond=0 OR Afgerond=0"

            Dim DTProc As New DataTable
            PMdbConnClone2.GetData(strSQL, DTProc)
            frm = New frmMsgBox
            frm.Show()
            For Each procRow As DataRow In DTProc.Rows
                teller += 1
                frm.txtMsg.Text = "Bezig met conversie van verantwoordelijkheidsID's - record: " & teller.ToString & "..."
                PMmisc.DoEvents()

                Dim instrId As Long = procRow("IDRubr")
                Dim lUitvoerGedaan As Boolean = procRow("UitvoerAfgerond")
                Dim lUitvoerAfgerond As Boolean = False
                ' DBNull.ToString gives "", so a null field counts as empty. Either field on its
                ' own is enough to mark the step as finished.
                If lUitvoerGedaan = False AndAlso (procRow("UitgevoerdDoor").ToString <> "" Or procRow("UitgevoerdOp").ToString <> "") Then
                    lUitvoerAfgerond = True
                End If
                Dim lControleGedaan As Boolean = procRow("ControleAfgerond")
                Dim lControleAfgerond As Boolean = False
                If lControleGedaan = False AndAlso (procRow("GecontroleerdDoor").ToString <> "" Or procRow("GecontroleerdOp").ToString <> "") Then
                    lControleAfgerond = True
                End If
                Dim lAfgewikkeld As Boolean = procRow("Afgerond")
                Dim lIsAfgerond As Boolean = False
                If lAfgewikkeld = False AndAlso (procRow("AfgewikkeldDoor").ToString <> "" Or procRow("AfgewikkeldOp").ToString <> "") Then
                    lIsAfgerond = True
                End If

                ' A row is written only when at least one flag changes. Example: UitvoerAfgerond
                ' false with UitgevoerdDoor filled, ControleAfgerond true and Afgerond false with
                ' both Afgewikkeld fields empty gives the update True, True, False.
                If lUitvoerAfgerond Or lControleAfgerond Or lIsAfgerond Then
                    Dim DCSelection As New Hashtable
                    DCSelection.Add("IDRubr", instrId)
                    Dim DCUpdateKeyValue As New Hashtable
                    ' Each new value is ORed with the stored one, so a flag that was already true
                    ' stays true in the update.
                    DCUpdateKeyValue.Add("UitvoerAfgerond", lUitvoerAfgerond Or lUitvoerGedaan)
                    DCUpdateKeyValue.Add("ControleAfgerond", lControleAfgerond Or lControleGedaan)
                    DCUpdateKeyValue.Add("Afgerond", lIsAfgerond Or lAfgewikkeld)
                    PMdbConnClone1.UpdateRecords("tblGeleideAccContrRubrieken", DCUpdateKeyValue, DCSelection)
                    ' strError is reported after the loop, or in the Catch below together with the
                    ' exception message.
                    If PMdbConnClone1.ErrorCount > 0 Then
                        ' A failing update does not stop the loop. The error text is collected and
                        ' reported once after all rows are done.
                        strError += PMdbConnClone1.GetErrorText(1) & Environment.NewLine
                    End If
                End If
            Next procRow

            frm.Close()
            If strError <> "" Then
                PMmisc.msgBoxError("Fout bij het voltooien van verantwoordelijkheden-gegevens in tblGeleideAccContrRubrieken." & Environment.NewLine & Environment.NewLine &
                                   strError, strError, Nothing)
            End If
        Catch ex As Exception
            If frm IsNot Nothing Then frm.Close()
            ' strError is empty or ends with a line break, so it stands on its own lines above the
            ' exception message.
            PMmisc.msgBoxError("Fout bij het voltooien van verantwoordelijkheden-gegevens in tblGeleideAccContrRubrieken." & Environment.NewLine & Environment.NewLine &
                               strError & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
    End Sub
#End Region

#Region " Auditplanning-gekoppelde instructievoorbereiding "
    ''' <summary>
    ''' Links each attention point to the instruction whose SubSubRubriekId matches its Categorie
    ''' for the same year and client, by writing the instruction's IDRubr into
    ''' GekoppeldeInstructieID.
    ''' </summary>
    Public Sub KoppelAlleAantekeningen(ByVal PMdbConnClone1 As DataBase, ByVal PMdbConnClone2 As DataBase)
        Dim frm As frmMsgBox = Nothing
        Try
            Dim strMsg As String = ""
            Dim strSQL As String = ""
            Dim lInstructieId As Integer = 0
            Dim lAandachtsjaar As Integer = 0
            Dim lKlantId As Integer = 0
            Dim sPostencode As String = ""
            Dim teller As Integer = 0

            ' With the RIGHT JOIN, control rows that have no matching rubric row are kept with a
            ' null IDRubr, and the check below skips them.
            strSQL = " SELECT * FROM tblGeleideAccContrRubrieken RIGHT JOIN tblGeleideAccControle ON tblGeleideAccContrRubrieken.ID = tblGeleideAccControle.ID"
            Dim TBData As New DataTable
            PMdbConnClone2.GetData(strSQL, TBData)
            frm = New frmMsgBox
            frm.txtProcedureInfo.Text = "De applicatie converteert tabellen en records t.b.v. Audit Plan; dit kan even duren - een ogenblik geduld s.v.p."
            frm.Show()

            For Each dr As DataRow In TBData.Rows
                If dr("IDRubr") IsNot DBNull.Value Then
                    teller += 1
                    frm.txtMsg.Text = "Bezig met koppelingsconversie van aantekeningen - record: " & teller.ToString & "..."
                    PMmisc.DoEvents()

                    lInstructieId = dr("IDRubr")
                    lAandachtsjaar = dr("Jaar")
                    lKlantId = dr("RelatieID")
                    sPostencode = dr("SubSubRubriekId").ToString

                    ' Categorie matches when it is equal to the code, or when trimming one side of
                    ' both values makes them equal. Example: code "A.1" matches the Categorie "
                    ' A.1" through LTRIM.
                    strSQL = " SELECT * FROM tblAandachtspunten WHERE Jaar=" & lAandachtsjaar & " AND RelatieID=" & lKlantId &
                             " AND (Categorie='" & sPostencode.Replace("'", "''") & "' OR LTRIM(Categorie)='" & sPostencode.TrimStart.Replace("'", "''") &
                             "' OR RTRIM(Categorie)='" & sPostencode.TrimEnd.Replace("'", "''") & "')"
                    Dim TBData2 As New DataTable("Aandachtspunten")
                    ' The attention points are read through the first connection, which is also
                    ' the one that writes the links.
                    PMdbConnClone1.GetData(strSQL, TBData2)
                    For Each dr2 As DataRow In TBData2.Rows
                        Dim strConcat As String = (" UPDATE tblAandachtspunten SET GekoppeldeInstructieID =" & lInstructieId &
                                                   " WHERE Aand_id=" & CInt(dr2("Aand_id"))) & ""
                        ' Every matching attention point gets the same instruction. When several
                        ' instructions match one point, the last one processed wins.
                        PMdbConnClone1.ExecSQL(strConcat)
                    Next dr2
                End If
            Next dr
            frm.Close()
        Catch ex As Exception
            If frm IsNot Nothing Then frm.Close()
            PMmisc.msgBoxError("Fout bij het aanpassen van gegevens in tblAandachtspunten." & Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
    End Sub
#End Region

#Region " TblDocs fatsoeneren t.b.v. correct auditten van tijdsbesteding registranten "
    ''' <summary>
    ''' Fills the Registrant of imported documents by resolving Importeur to a PersoonID. Unlike the
    ''' other routines, it reads and writes through a single connection.
    ''' </summary>
    Public Sub Fatsoeneer_tblDocs(ByVal PMdbConnClone1 As DataBase)
        Dim teller As Integer = 0
        Dim strSQL As String = ""
        Dim frm As frmMsgBox = Nothing

        Try
            ' Documents that already have a Registrant are not selected, so running the routine
            ' again only handles the rows still unresolved.
            strSQL = " SELECT * FROM tblDocs WHERE (Importeur Is Not Null AND Importeur<>'') AND Registrant Is Null"

            Dim lPersoonID As Long = 0
            Dim lDocID As Long = 0
            Dim dtData As New DataTable
            PMdbConnClone1.GetData(strSQL, dtData)
            frm = New frmMsgBox
            frm.txtProcedureInfo.Text = "De applicatie actualiseert uw documententabel. Een ogenblik geduld s.v.p."
            frm.Show()
            For Each dbrow As DataRow In dtData.Rows
                teller += 1
                frm.txtMsg.Text = "Bezig met documenten-record: " & teller.ToString & "..."
                PMmisc.DoEvents()

                lDocID = dbrow("Doc_id")
                Try
                    ' A numeric Importeur is taken directly as the person id. A non-numeric value
                    ' makes the conversion throw, which is caught and leaves 0.
                    lPersoonID = dbrow("Importeur")
                Catch ex As Exception
                    lPersoonID = 0
                End Try

                ' When the value is not numeric, or is 0, it is looked up first as PersoneelsID.
                ' Lookup errors are swallowed so the next attempt still runs.
                If lPersoonID = 0 Then
                    Dim strTest As String = dbrow("Importeur").ToString
                    Try
                        lPersoonID = PMdbConnClone1.GetValue("PersoonID", "tblPersoneelEigen", "PersoneelsID='" & strTest.Replace("'", "''") & "'")
                    Catch ex As Exception
                    End Try
                End If

                ' The login name is tried only when the PersoneelsID lookup found nothing.
                ' Example: "jdoe" is tried first as PersoneelsID and then as Inlognaam.
                If lPersoonID = 0 Then
                    Dim strTest As String = dbrow("Importeur").ToString
                    Try
                        lPersoonID = PMdbConnClone1.GetValue("PersoonID", "tblPersoneelEigen", "Inlognaam='" & strTest.Replace("'", "''") & "'")
                    Catch ex As Exception
                    End Try
                End If

                ' A document that no step can resolve keeps a null Registrant and is selected
                ' again on the next run.
                If lPersoonID <> 0 Then
                    strSQL = (" UPDATE tbldocs SET Registrant =" & lPersoonID & " WHERE Doc_id=" & lDocID) & ""
                    PMdbConnClone1.ExecSQL(strSQL)
                End If
            Next dbrow
            frm.Close()
        Catch ex As Exception
            If frm IsNot Nothing Then frm.Close()
            ' An exception ends the loop, but documents already updated keep their Registrant.
            PMmisc.msgBoxError("Fout bij opschonen tblDocs." & Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
    End Sub

#End Region


End Class
