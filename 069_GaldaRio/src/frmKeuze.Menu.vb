' Loads the administration's general settings and lookup tables into a shared DataSet, shows those
' settings on labels, and sends menu choices to dialogs and reports. InitDB fills DSGroep over
' Conn1 and copies the Algemeen row into module-level p-variables. It then publishes the DataSet
' as pGroep, and DoSettings reads the same variables, so InitDB must run first. Several report
' menus call checkConversie before opening, and HerberekenAlleAfschrijvingen rewrites the fiscal
' depreciation fields of the Tallano table in place.
Imports GaldaRio.TallanoMain
Imports System.IO
Imports ReportSort = GaldaRio.frmReport.ReportSortBy
Imports ReportGroup = GaldaRio.frmReport.ReportGroupBy

Partial Public Class frmKeuze
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region
    ''' <summary>
    ''' Rebuilds DSGroep from the database, sets the global settings, and offers to create a default
    ''' subgroup for each group that has none.
    ''' </summary>
    Private Sub InitDB()
        Dim sMessage As String
        Dim dsTemp As DataSet

        ' Clear empties every table but keeps them, so the Fill calls below add rows to empty
        ' tables instead of appending duplicates on a reload.
        DSGroep.Clear()
  
        DA1 = New OleDb.OleDbDataAdapter("Select * from algemeen", Conn1)
        DA1.Fill(DSGroep, "Algemeen")

        Dim drAlg As DataRow

        ' Exactly one Algemeen row marks a new administration: row 0 is used, pInitI becomes False
        ' and the user is told to set things up first. Otherwise the second row (index 1) is used,
        ' so that branch expects at least two rows.
        If DSGroep.Tables("Algemeen").Rows.Count = 1 Then
            pInitI = False
            drAlg = DSGroep.Tables("Algemeen").Rows(0)
            ' Concatenating with "" turns a DBNull company name into an empty string.
            pBedrijf = "" & drAlg("Bedrijfsnaam")
            sMessage = "Nieuwe Tallano administratie voor " & pBedrijf & " (" & pRelatie & ")" & vbCrLf & "Voer eerst Beheer Tabellen en Instellingen uit, voordat u Tallano kunt invoeren."
            Boodschap.Show(sMessage, "Nieuwe administratie", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        Else
            pInitI = True
            drAlg = DSGroep.Tables("Algemeen").Rows(1)
            pBedrijf = "" & drAlg("Bedrijfsnaam")
        End If

        ' These fields are read without a DBNull check; only MaxBedrag below is guarded, and a
        ' null there becomes 0.
        pPeriode = drAlg("Periode")
        pMethode = drAlg("Methode")
        pCalc = drAlg("Calculatie")
        pAfrond = drAlg("Afronding")
        pGroepeer = drAlg("Groepeer")
        pFormaat = drAlg("DocFormaat")
        pAfwijking = drAlg("Afwijking")
        pMelding = drAlg("Meldingen")
        pVA = drAlg("VA")
        If IsDBNull(drAlg("MaxBedrag")) Then
            pMaxBedrag = 0
        Else
            pMaxBedrag = drAlg("MaxBedrag")
        End If
        pBoekjaar = drAlg("Boekjaar")
        pBoekBegin = drAlg("BoekBegin")
        pBoekEind = drAlg("BoekEind")
        pPass = drAlg("Wachtwoord")
        pBoekperiode = "" & drAlg("Boekperiode")
        pInitG = drAlg("Status")

        DA1 = New OleDb.OleDbDataAdapter("Select * from Groep order by groepcode", Conn1)
        DA1.Fill(DSGroep, "Groep")
        ' Achter de verstekwaarde komt blijkbaar de rij die gevoelig is voor de sortVolgorde dus...
        DSGroep.Tables("Groep").DefaultView.Sort = "GroepCode"

        DA1 = New OleDb.OleDbDataAdapter("Select * from SubGroep", Conn1)
        DA1.Fill(DSGroep, "SubGroep")
        DA1 = New OleDb.OleDbDataAdapter("Select * from Selectie", Conn1)
        DA1.Fill(DSGroep, "Selectie")
        DA1 = New OleDb.OleDbDataAdapter("Select * from Verzekermij", Conn1)
        DA1.Fill(DSGroep, "Verzekermij")

        DA1 = New OleDb.OleDbDataAdapter("Select * from InvestAftrek ORDER BY Jaar DESC", Conn1)
        ' FillSchema copies keys and constraints from the source before the rows arrive, so the
        ' InvestAftrek table is keyed, with the newest year first.
        DA1.FillSchema(DSGroep, SchemaType.Source, "InvestAftrek")
        DA1.Fill(DSGroep, "InvestAftrek")

        ' pGroep refers to the same DataSet object, so later changes to DSGroep are visible
        ' through it.
        pGroep = DSGroep 'hier overbruggen we de circulaire afhankelijkheid tussen TallanoMain en de DataDefinitie  

        ' ------------------------------------------------
        ' Maak subgroepen aan als deze niet aanwezig zijn.
        ' ------------------------------------------------
        dsTemp = New DataSet
        ' Selects every group for which no Subgroep row has the same groepcode.
        DA1 = New OleDb.OleDbDataAdapter("Select groepcode, Groep from groep where not exists (select 1 from subgroep where groepcode = groep.groepcode)", Conn1)
        DA1.Fill(dsTemp, "nogroepen")
        ' Als er geen records zijn, is alles tenminste aanwezig!
        If pInitI AndAlso dsTemp.Tables("nogroepen").Rows.Count > 0 Then
            pInitI = False
            sMessage = "Er zijn in deze administratie nog groepen die geen subgroepen hebben. Voor GaldaRio zijn deze noodzakelijk."
            sMessage = sMessage & Environment.NewLine & Environment.NewLine & "Wilt u deze subgroepen door het systeem laten aanmaken met standaard waarden?"
            sMessage = sMessage & Environment.NewLine & Environment.NewLine & "De betreffende groepen zijn: " & Environment.NewLine

            For Each dr As DataRow In dsTemp.Tables("nogroepen").Rows
                sMessage = sMessage & dr("Groepcode").ToString & " - " & dr("Groep").ToString & Environment.NewLine
            Next

            ' The subgroups are inserted only if the user answers Yes; on No, pInitI stays False.
            If Boodschap.Show(sMessage, "Administratie niet volledig", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Information) = DialogResult.Yes Then
                For Each dr As DataRow In dsTemp.Tables("nogroepen").Rows
                    Dim sql As New Text.StringBuilder
                    ' The subgroup code is the group code with "10" appended, and it takes the
                    ' group's name, e.g. group 14 "Gebouwen" gives subgroup "1410" named
                    ' "Gebouwen". Single quotes are doubled so the values stay valid SQL literals.
                    sql.AppendFormat("INSERT INTO Subgroep (Subgroepcode, Groepcode, Subgroep ) values( '{0}', '{1}', '{2}' )", (dr("Groepcode") & "10").Replace("'", "''"), dr("Groepcode").ToString.Replace("'", "''"), dr("Groep").ToString.Replace("'", "''"))
                    ExecSQL(sql.ToString)
                Next
                ' Daar we zojuist diverse subgroepen toegevoegd hebben die we niet wensen te relaunchen:
                pInitI = True
            End If
        End If
        ' --------------------------------------------------------------------------------

    End Sub
    ''' <summary>
    ''' Blanks the totals boxes and every label that DoSettings fills.
    ''' </summary>
    Private Sub ClearSettings()
        txtTotTallano.Text = ""
        txtActAkk.Text = ""
        txtActNietAkk.Text = ""
        txtAfvoer.Text = ""
        lblBedrijf.Text = ""
        lblMethode.Text = ""
        lblCalc.Text = ""
        lblAfwijk.Text = ""
        lblPeriode.Text = ""
        lblDocFormaat.Text = ""
        lblAfronding.Text = ""
        lblBoekPeriode.Text = ""
        lblOverzicht.Text = ""
        lblMelding.Text = ""
    End Sub
    ''' <summary>
    ''' Translates the global setting codes into descriptive label texts. A code not covered by a
    ''' Case leaves its label's previous text, so ClearSettings is needed to blank it.
    ''' </summary>
    Private Sub DoSettings()
        lblBedrijf.Text = pBedrijf
        Select Case pMethode
            Case "1"
                lblMethode.Text = "Lineaire afschrijving / vast percentage van de aanschafwaarde"
            Case "2"
                lblMethode.Text = "Vast percentage van de boekwaarde 1"
            Case "3"
                lblMethode.Text = "Vast percentage van de boekwaarde (dubbel degressief)"
            Case "4"
                lblMethode.Text = "Sum-of-the-years-digits"
        End Select

        ' pPeriode is the number of booking periods per year: 13 four-week periods, 12 months, 4
        ' quarters or 1 year.
        Select Case pPeriode
            Case 13
                lblPeriode.Text = "vier weken"
            Case 12
                lblPeriode.Text = "maand"
            Case 4
                lblPeriode.Text = "kwartaal"
            Case 1
                lblPeriode.Text = "jaar"
        End Select

        ' Only "1" selects period calculation; any other value means the percentage is calculated
        ' from the periods.
        If pCalc = "1" Then
            lblCalc.Text = "Bereken periodes op basis van afschrijvingspercentage (alleen bij lineair!)"
        Else
            lblCalc.Text = "Bereken afschrijvingspercentage op basis van periodes"
        End If

        If pAfwijking = True Then
            lblAfwijk.Text = "Afwijkende afschrijvingmethode toegestaan"
        Else
            lblAfwijk.Text = "Geen afwijkende afschrijvingmethode toegestaan"
        End If


        Select Case pFormaat
            Case "1"
                lblDocFormaat.Text = "Standaard document formaat gescande factuur en gescande polis is Acrobat (*.pdf)."
            Case "2"
                lblDocFormaat.Text = "Standaard document formaat gescande factuur en gescande polis is Word (*.doc) formaat."
            Case "3"
                lblDocFormaat.Text = "Standaard document formaat gescande factuur en gescande polis is MS Office Imaging (*.tif) formaat."
            Case "4"
                lblDocFormaat.Text = "Standaard document formaat gescande factuur en gescande polis is Excel (*.xls) formaat."
        End Select

        ' Code 0 rounds to whole euros and 1 means no rounding, so the codes are not in order of
        ' rounding size.
        Select Case pAfrond
            Case 0
                lblAfronding.Text = "Bedragen op overzichten afgerond op hele Euro."
            Case 1
                lblAfronding.Text = "Geen afronding."
            Case 2
                lblAfronding.Text = "Bedragen op overzichten afgerond op 1.000 Euro."
            Case 3
                lblAfronding.Text = "Bedragen op overzichten afgerond op 100.000 Euro."
            Case 4
                lblAfronding.Text = "Bedragen op overzichten afgerond op 1.000.000 Euro."
        End Select

        lblBoekPeriode.Text = pBoekperiode

        ' The same pGroepeer test picks the default grouping in startRapport.
        If pGroepeer = "1" Then
            lblOverzicht.Text = "Overzicht standaard groeperen op Subgroep"
        Else
            lblOverzicht.Text = "Overzicht standaard groeperen op Groep"
        End If

        If pMelding Then
            lblMelding.Text = "Aan"
        Else
            lblMelding.Text = "Uit"
        End If
    End Sub
    ''' <summary>
    ''' After the settings dialog closes, reselects the combo entry of the current administration.
    ''' </summary>
    Private Sub mnuSet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSet.Click
        Dim Dialog4 As New frmInstel
        Dim i As Integer
        Dialog4.ShowDialog()
        ' Setting -1 first makes the later assignment a real index change, so SelectedIndexChanged
        ' fires even if the same entry was selected before.
        cboKeuze.SelectedIndex = -1
        ' The search skips the first two entries and the last one.
        For i = 2 To (cboKeuze.Items.Count - 2)
            ' Items look like "code - name": for "1234 - Bedrijf", IndexOf("-") is 5 and Mid takes
            ' 4 characters, giving "1234". The first match ends the search; with no match the
            ' combo stays at -1.
            If Mid(cboKeuze.Items.Item(i).ToString, 1, cboKeuze.Items.Item(i).ToString.IndexOf("-") - 1) = pRelatie Then
                cboKeuze.SelectedIndex = i
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same reselection as mnuSet_Click, after the table management dialog.
    ''' </summary>
    Private Sub mnuTable_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTable.Click
        Dim DialogBeheer As New frmBeheer
        Dim i As Integer
        DialogBeheer.ShowDialog()
        cboKeuze.SelectedIndex = -1
        For i = 2 To (cboKeuze.Items.Count - 2)
            If Mid(cboKeuze.Items.Item(i).ToString, 1, cboKeuze.Items.Item(i).ToString.IndexOf("-") - 1) = pRelatie Then
                cboKeuze.SelectedIndex = i
                Exit Sub
            End If
        Next
    End Sub
    Private Sub mnuDocs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDocs.Click
        ' The documents dialog opens only when an administration is selected.
        If pRelatie <> "" Then
            Dim dia As New frmDocMut
            dia.pRelId = pRelatie
            dia.txtBedrijf.Text = lblBedrijf.Text
            dia.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Normalises the fiscal percentage, number of periods and end date of every asset not disposed
    ''' of, using capped yearly rates.
    ''' </summary>
    Private Sub HerberekenAlleAfschrijvingen(Optional ByVal silent As Boolean = False)
        Dim dt As New DataTable
        Cursor.Current = Cursors.AppStarting
        ' Overwrites the global pPeriode with the value from the Algemeen row with ID 2, or 12 if
        ' none is found.
        pPeriode = GetValue("select periode from algemeen where ID = 2", 12)
        Dim percentage As Double
        Dim periodes As Integer
        Dim lPeriodes As Integer
        Dim lDays As Integer
        Dim dEndDate As DateTime
        If GetData("SELECT * FROM tallano WHERE afgevoerd = False", dt) > 0 Then
            pbHerbereken.Visible = True
            pbHerbereken.Maximum = dt.Rows.Count
            pbHerbereken.Value = 0
            For Each dr As DataRow In dt.Rows
                pbHerbereken.Value += 1
                percentage = CDbl(dr("PercentageFiscaal"))
                ' Converts stored periods to years. Assigning the Double quotient to an Integer
                ' rounds half to even, e.g. 30 / 12 = 2.5 gives 2.
                periodes = dr("PeriodesFiscaal") / pPeriode

                ' Group 14 is capped at 10% over 10 years and all other groups at 20% over 5
                ' years. A rate under the cap keeps the year count derived above.
                If dr("GroepCode") = 14 Then
                    If percentage > 10 Then
                        percentage = 10
                        periodes = 10
                    End If
                Else ' alle andere groepen
                    If percentage > 20 Then
                        percentage = 20
                        periodes = 5
                    End If
                End If

                ' Methode 3 always gets 0% over 100 years, whatever the group cap set.
                If dr("Methode") = 3 Then
                    percentage = 0
                    periodes = 100
                End If

                ' Uses 365 days per year, so leap days are not counted. Example: 96 monthly
                ' periods at 25% in group 3 gives 8 years, capped to 20%/5 years, 60 periods, and
                ' an end date 1825 days after DatumIngebruik.
                lDays = 365 * periodes

                lPeriodes = periodes * pPeriode
                dEndDate = CDate(dr("DatumIngebruik")).AddDays(lDays)

                ' Invariant culture keeps a '.' decimal point and a yyyy-MM-dd date in the SQL
                ' text, whatever the regional settings.
                ExecSQL("UPDATE Tallano set PercentageFiscaal = " & percentage.ToString(Globalization.CultureInfo.InvariantCulture) & ", PeriodesFiscaal = " & lPeriodes.ToString & ", EindDatumFiscaal = '" & dEndDate.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture) & "' WHERE TallanoID = " & CInt(dr("TallanoID")).ToString)
            Next
        End If
        dt.Dispose()
        ' The message appears even when no rows were processed; silent suppresses it.
        If Not silent Then
            Boodschap.Show("Er zijn zo veel mogelijk gegevens geconverteerd" & Environment.NewLine & "Alle tallano moeten nog handmatig nagelopen worden.", "Conversie", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        pbHerbereken.Visible = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuBereken_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HerberekenenToolStripMenuItem.Click
        HerberekenAlleAfschrijvingen(False)
    End Sub

    Private Sub mnuOpmerking_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOpmerking.Click


        Dim dlgMemo As New frmMemo
        dlgMemo.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens the yearly report sorted by purchase date, grouped like the pGroepeer setting. The
    ''' book year is the current calendar year, not pBoekjaar.
    ''' </summary>
    Private Sub startRapport(ByVal materiaal As Boolean, ByVal fiscaal As Boolean)
        Dim dia As New frmReport
        dia.Mat = materiaal
        dia.Fisc = fiscaal
        dia.ReportSort = ReportSort.DatumAanschaf
        If pGroepeer = "1" Then
            dia.ReportGroup = ReportGroup.Subgroepen
        Else
            dia.ReportGroup = ReportGroup.Groepen
        End If
        dia.Boekjaar = Now.Year

        dia.ShowDialog()
    End Sub
    Private Sub mnuTallanoJaarstaatMaterieel_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
    Private Sub mnuTallanoJaarstaatImmaterieel_Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub mnuTallanoJaarstaatFiscaalMaterieel_Click(ByVal sender As Object, ByVal e As EventArgs)
        startRapport(True, True)
    End Sub
    Private Sub mnuTallanoJaarstaatFiscaalImmaterieel_Click(ByVal sender As Object, ByVal e As EventArgs)
        startRapport(False, True)
    End Sub

    ''' <summary>
    ''' checkConversie only warns; the form opens modeless either way.
    ''' </summary>
    Private Sub mnuInvesteringsAftrek_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuInvesteringsAftrek.Click

        checkConversie()
        Dim dia As New frmInvestAftrek
        dia.Show()
    End Sub
    Private Sub mnuHerinvesteringen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHerinvesteringen.Click
        checkConversie()
        Dim dia As New frmHerBeheer
        dia.Show()
    End Sub

    Private Sub PeriodeboekingenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PeriodeboekingenToolStripMenuItem.Click
        checkConversie()
        Dim dialog As New frmBoekPeriode
        dialog.ShowDialog()
    End Sub

    Private Sub VerzekeringenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerzekeringenToolStripMenuItem.Click
        Dim Dialog As New frmVerzekering
        Dialog.ShowDialog()
    End Sub

    Private Sub InvesteringsaftrekToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvesteringsaftrekToolStripMenuItem.Click
        checkConversie()
        Dim dia As New frmInvestRpt
        dia.ShowDialog()
    End Sub

    ''' <summary>
    ''' Warns when Tallano rows still have geconverteerd = False after a conversion. It never blocks
    ''' the caller, and a missing count counts as 0.
    ''' </summary>
    Private Sub checkConversie()
        Dim openstaand As Integer
        openstaand = CInt(GetValue("SELECT count(*) FROM Tallano WHERE geconverteerd = false", 0))
        If openstaand > 0 Then
            Boodschap.Show("Er zijn nog tallano (" & openstaand.ToString & ") die niet nagekeken zijn nadat de conversie heeft plaatsgevonden. Het kan dus zijn dat de overzichten geen waarheidsgetrouw beeld geven.", "Conversie", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Same report as the fiscal material yearly statement, preceded by the conversion warning.
    ''' </summary>
    Private Sub TallanoJaarstaatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TallanoJaarstaatToolStripMenuItem.Click
        checkConversie()
        startRapport(True, True)

    End Sub

    ''' <summary>
    ''' The expected depreciation report starts at the current calendar year.
    ''' </summary>
    Private Sub VerwachteAfschrijvingenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerwachteAfschrijvingenToolStripMenuItem.Click
        checkConversie()
        Dim dia As New frmReport2
        dia.lblJaar.Text = Now.Year.ToString
        dia.Show()

    End Sub

    ''' <summary>
    ''' Resets to -1 so that choosing entry 1 always raises SelectedIndexChanged, even when it was
    ''' already selected.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        cboKeuze.SelectedIndex = -1
        cboKeuze.SelectedIndex = 1
    End Sub
    ''' <summary>
    ''' Same reset trick for entry 0.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        cboKeuze.SelectedIndex = -1
        cboKeuze.SelectedIndex = 0
    End Sub
    Private Sub ConversieMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConversieMenuItem.Click
        checkDB(True, True)
    End Sub

    ''' <summary>
    ''' Deletes admin.xml in the selected folder, or in pSubDir when none is selected, then has
    ''' LoadAdmin rebuild the list from that folder.
    ''' </summary>
    Private Sub RefreshAdminList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshAdminList.Click
        Dim ConvertTo As String = pSubDir
        If Not pSelDir = "" Then ConvertTo = pSelDir
        Try
            ' Any exception from the delete is ignored so LoadAdmin still runs.
            System.IO.File.Delete(ConvertTo + "\admin.xml")
        Catch ex As Exception
            ' geen XML file toch!
        End Try
        LoadAdmin(ConvertTo)

    End Sub

    Private Sub KiesMapMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KiesMapMenuItem.Click
        Dim blKeuze As DialogResult = DialogResult.Yes
        ' Repeats the folder choice until SelectDataDir succeeds or the user answers No; a None
        ' result also ends the loop.
        While Not SelectDataDir()
            blKeuze = Boodschap.Show("Fout opgetreden bij het kiezen van een gegevensmap. Wilt u het nogmaals proberen?", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
            If blKeuze = DialogResult.No Or blKeuze = DialogResult.None Then
                Exit While
            End If
        End While
        If blKeuze = DialogResult.No Or blKeuze = DialogResult.None Then
            ' Application.Exit returns to this method, so the lines below still run while the
            ' application shuts down.
            Application.Exit()
        End If
        ' Clearing pSelDir makes a later RefreshAdminList use pSubDir again.
        pSelDir = ""
        LoadAdmin(pSubDir)
        ToolTip1.SetToolTip(cboKeuze, pSubDir)
    End Sub



End Class
