' Handles this window's button and menu events: showing the hour registrations behind a progress
' row in a popup, building a caption for a progress report and passing a table to the report
' generator, opening related windows or an external module, and ending the process on close. Most
' handlers set a wait cursor on both the window and Mouse.OverrideCursor and restore the arrow
' afterwards; clearing the override to Nothing is what ends the application-wide wait cursor. Data
' is read through PMdb, and priv_PMdtUren keeps the last hours table shown in lvwUren.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Partial Public Class ProgressWindow2
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged


#Region " Uren en urentotalen "
    Private Sub cmdUren_Click(sender As Object, e As RoutedEventArgs)
        ' Toont de onderliggende uren voor een selectie in voortgang 
        Dim iVoortgangID As Integer = 0
        Dim sSQL As String = ""
        Dim sWerkzaamheid As String
        Dim iJaarcode As Integer
        Dim iRelatieID As Integer

        ' Assigning txtID.Text to an Integer throws on empty or non-numeric text, so the handler
        ' returns before the cursor is changed and nothing needs restoring.
        Try
            iVoortgangID = txtID.Text
        Catch ex As Exception
            Exit Sub
        End Try
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' Three separate lookups on the same progress row supply the work code, year and client
        ' used as filters below.
        sWerkzaamheid = PMdb.GetValue("Werkzaamheid", "tblProgress", "ID=" & iVoortgangID & "").ToString
        iJaarcode = PMdb.GetValue("Jaar", "tblProgress", "ID=" & iVoortgangID & "")
        iRelatieID = PMdb.GetValue("RelatieID", "tblProgress", "ID=" & iVoortgangID & "")
        ' The query keeps registrations for that client, year and work code; quotes in the work
        ' code are doubled so a value like O'B stays one literal. The CASE columns put Aantal
        ' under Totaal when a work code is set and under StuksAantal when it is empty, with '-' in
        ' the other column; the amount is formatted with two decimals and a comma, so 3.5 becomes
        ' '3,50'.
        sSQL = " SELECT tblDagRegistraties.ID, tblDagRegistraties.Datum, " &
            "AantalAfgeboekt, tblDagRegistraties.PersoonID, tblPersoneelEigen.PersoneelsID, " &
            "tblDagRegistraties.RelatieID, " &
            "CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN '-' ELSE WerkcodeID END AS Werkcode, " &
            "CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN '-' ELSE Replace(CONVERT(VARCHAR, CONVERT(NUMERIC(10,2), tblDagRegistraties.Aantal)),'.',',') END AS Totaal, " &
            "CASE WHEN WerkcodeID Is Null OR WerkcodeID='' THEN Replace(CONVERT(VARCHAR, CONVERT(NUMERIC(10,2), tblDagRegistraties.Aantal)),'.',',') ELSE '-' END AS StuksAantal, " &
            "Jaarcode AS Verslagjaar, tblDagRegistraties.Toelichting, tblDagRegistraties.Aantal, " &
            "tblDagRegistraties.TariefcodeID, tblDagRegistraties.Eenheidsprijs " &
            "FROM tblDagRegistraties LEFT JOIN tblPersoneelEigen ON tblDagRegistraties.PersoonID = tblPersoneelEigen.PersoonID " &
            "WHERE tblDagRegistraties.RelatieID=" & iRelatieID & " AND tblDagRegistraties.Jaarcode=" &
            iJaarcode & " AND tblDagRegistraties.WerkcodeID='" & sWerkzaamheid.Replace("'", "''") & "' " &
            "ORDER BY tblDagRegistraties.Datum DESC"

        ' A fresh table on each click keeps rows from an earlier selection out of the list.
        priv_PMdtUren = New DataTable
        PMdb.GetData(sSQL, priv_PMdtUren)

        lvwUren.DataContext = priv_PMdtUren
        txtInfoUrenTotalen.Text = "Overzicht ingevoerde uren" & System.Environment.NewLine & lblKlant.Text

        ' The check reads the list's items, so it relies on lvwUren being bound to the DataContext
        ' set above.
        If lvwUren.Items.Count > 0 Then
            ' The popup opens at the mouse position and closes on a click outside it.
            PopUpUren.Placement = Primitives.PlacementMode.Mouse
            PopUpUren.StaysOpen = False
            PopUpUren.IsOpen = True
        Else
            ' The cursor is reset before the modal message so the user does not wait behind a busy
            ' cursor; the reset after the If covers the popup path.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxInfo(
                "Geen uren ingevoerd op deze combinatie van werkzaamheid, klant en controlejaar!" & System.Environment.NewLine & System.Environment.NewLine &
                "Er kan geen urenoverzicht worden getoond.", MessageBoxButton.OK, Me)
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
#End Region


#Region " Overzichten "
    ''' <summary>
    ''' Builds a caption such as the report title, the year from the year combo, and a suffix for
    ''' the chosen grouping, then hands dt to the report generator.
    ''' </summary>
    Private Sub WerkzaamhedenSelectieNaarRapport(ByVal dt As DataTable, ByVal sGroupSource As String)
        Dim sMessage As String

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' Toon boodschap dat rapportage bezig is.
        Dim frmStatus As New frmMsgBox
        frmStatus.txtMsg.Text = "Bezig met initialisatie van rapport..."
        frmStatus.txtProcedureInfo.Text = "De applicatie genereert het gevraagde overzicht"
        ' The status window is shown modelessly; the Finally block closes it even when report
        ' generation throws.
        frmStatus.Show()
        Try

        ' Lets the status window paint before the blocking report work starts.
        PMmisc.DoEvents()

        sMessage = "Voortgangsrapportage"

        ' The year combo must have a selection whose content is a whole number. This line sits
        ' outside the inner Try, so a bad value stops the report.
        sMessage += " " & CInt(CType(cmbJarenWerkzaamheden.SelectedItem, ComboBoxItem).Content.ToString).ToString

        ' Failures while reading the grouping selection are swallowed, so the report still runs
        ' with only the year in its caption.
        Try
            If sGroupSource = "GroupSourceVoortgang" Then
                sMessage += ", betreffende werkzaamheid " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkzaamheden), "DisplayText").ToString
                If chkTab3FilterUitvoerder.IsChecked.GetValueOrDefault Then sMessage += "  (uitvoerder = " & App.PersoneelsID & ")"
            ElseIf sGroupSource = "GroupSourceUitvoerders" Then
                sMessage += ", met uitvoerder " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbUitvoerders), "PersoneelsId").ToString
            ElseIf sGroupSource = "GroupSourcePlandatums" Then
                sMessage += ", met plandatum " & PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPlandatums), "Plandatum").ToString
            End If
        Catch ex As Exception
        End Try

        FunctiesLocal.GenereerRapportInFrmReport(PMdb, "tblVoortgangPerKlant", "dsVoortgang_tblVoortgangPerKlant", "rptVoortgangOverzichtVisueel",
            sMessage, "", "", dt)

        Finally
            frmStatus.Close()

            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End Try
    End Sub
#End Region

#Region " Menu-events "
    ''' <summary>
    ''' Shows the management window modally with this window as its parent, then returns to the
    ''' first tab and reruns the current-week handler with Nothing for both arguments.
    ''' </summary>
    Private Sub mnuBeheerVoortgang_Click(sender As Object, e As RoutedEventArgs)
        ' Deze moet binnen dit programma opgevist worden en binnen dit programma geopend worden.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim frmMijnBeheerVoortgang As New ProgressWindow

        frmMijnBeheerVoortgang.parentFormMijnVoortgang = Me
        ' The taskbar entry is hidden while the modal window is open; the overview menu sets it
        ' back to True.
        Me.ShowInTaskbar = False
        frmMijnBeheerVoortgang.ShowDialog()
        tbCtrl.SelectedIndex = 0
        cmdNaarHuidigeWeek_Click(Nothing, Nothing)

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub mnuBeheerWerkcodes_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        FunctiesLocal.OpenExterneFlameModule("FenriRaUren.exe", "Werkcodes", "frmWerkcodes", 0, "", "")

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub mnuOverzichten_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        Dim frmVoortgangOverzicht As New ProgressReportWindow

        Me.ShowInTaskbar = True
        frmVoortgangOverzicht.Show()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.example/record/progress/handleiding-progress/mijn-voortgang")
    End Sub
    Private Sub frmClose()
        Me.Close()
    End Sub
#End Region

#Region " Form-events "
    ''' <summary>
    ''' Killing the current process ends the whole application at once, including any other open
    ''' windows such as the overview window.
    ''' </summary>
    Private Sub frmMijnVoortgang_Closing(sender As Object, e As CancelEventArgs)
        Process.GetCurrentProcess.Kill()
    End Sub
#End Region

End Class
