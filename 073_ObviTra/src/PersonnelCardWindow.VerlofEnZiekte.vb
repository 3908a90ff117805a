' Marks the days of one month panel on the personnel card with leave and sickness hours, and opens
' the dialogs for requesting, planning and removing leave and sick leave. Both fill methods read
' the leave type codes from the Systeem row with ID 1 and query the rows for the checked option
' button. They load those rows into the shared PersonnelTable and total the hours per date onto
' each day checkbox of the named WrapPanel. Booked or registered hours get the alternate-colour
' style, and open requests get the yellow style. The click handlers show a modal window for the
' person on the card and afterwards reload leave data when pub_bTabVerlofEersteKeerGotFocus is
' False. The list handlers enable the cancel and delete-planning actions from the selected
' request's Afgehandeld and Goedgekeurd text and the current user's identity.
Option Explicit On

Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Markup
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Imports BRANODEX

Partial Public Class PersonnelCardWindow
    Inherits Window

    ''' <summary>
    ''' Builds one query for the chosen leave type, loads it into PersonnelTable, then walks the day
    ''' checkboxes of the named panel. For each day it filters the loaded rows by date and sums the
    ''' hours per code. It marks and annotates only days whose total is not zero.
    ''' </summary>
    Private Sub VulDagWaardenUren(sWrapPanelName As String)
        ' Info:     Tijdens boeking van uren: wordt laatste ingevoerde waarde weergegeven in de dag-button.
        '           Tijdens planning van verlof / ziekte: wordt in dagelijks veld het aantal uren weergegeven.

        If txtPersoonID.Text = "PersoonID" Then Exit Sub

        Dim sCodeVakantie As String
        Dim sCodeAtv As String
        Dim sCodeBijzonder As String
        Dim sCodeStudie As String
        Dim sCodeZiekte As String

        ' All codes come from the single Systeem row with ID 1. ToString turns each value into the
        ' text compared in the WHERE clauses, and sCodeZiekte is used again below as the
        ' sick-leave bucket.
        sCodeVakantie = _database.GetValue("VakantieCode", "Systeem", "ID=1").ToString
        sCodeAtv = _database.GetValue("ATVCode", "Systeem", "ID=1").ToString
        sCodeBijzonder = _database.GetValue("BijzonderCode", "Systeem", "ID=1").ToString
        sCodeStudie = _database.GetValue("StudieCode", "Systeem", "ID=1").ToString
        sCodeZiekte = _database.GetValue("ZiekteCode", "Systeem", "ID=1").ToString

        Dim sSQL As String = ""

        ' The checked option button alone decides which codes are queried: the all-types option
        ' ORs the five codes together, and each other option selects exactly one code.
        If optAlleVerlofTypen.IsChecked = True Then
            sSQL = " SELECT * FROM tblDagregistraties " _
            & "WHERE PersoonID=" & CInt(txtPersoonID.Text) & " AND ( " _
            & "(WerkcodeID='" & sCodeVakantie & "') OR " _
            & "(WerkcodeID='" & sCodeAtv & "') OR " _
            & "(WerkcodeID='" & sCodeBijzonder & "') OR " _
            & "(WerkcodeID='" & sCodeStudie & "') OR " _
            & "(WerkcodeID='" & sCodeZiekte & "') )"
        ElseIf optVV.IsChecked = True Then
            sSQL = " SELECT * FROM tblDagregistraties " _
            & "WHERE PersoonID=" & CInt(txtPersoonID.Text) & " AND ( " _
            & "(WerkcodeID='" & sCodeVakantie & "') )"
        ElseIf optATV.IsChecked = True Then
            sSQL = " SELECT * FROM tblDagregistraties " _
            & "WHERE PersoonID=" & CInt(txtPersoonID.Text) & " AND ( " _
            & "(WerkcodeID='" & sCodeAtv & "') )"
        ElseIf optBV.IsChecked = True Then
            sSQL = " SELECT * FROM tblDagregistraties " _
            & "WHERE PersoonID=" & CInt(txtPersoonID.Text) & " AND ( " _
            & "(WerkcodeID='" & sCodeBijzonder & "') )"
        ElseIf optSV.IsChecked = True Then
            sSQL = " SELECT * FROM tblDagregistraties " _
            & "WHERE PersoonID=" & CInt(txtPersoonID.Text) & " AND ( " _
            & "(WerkcodeID='" & sCodeStudie & "') )"
        ElseIf optZV.IsChecked = True Then
            sSQL = " SELECT * FROM tblDagregistraties " _
            & "WHERE PersoonID=" & CInt(txtPersoonID.Text) & " AND ( " _
            & "(WerkcodeID='" & sCodeZiekte & "') )"
        End If

        ' PersonnelTable is replaced on every call, so it holds only the rows of the latest query;
        ' VulDagWaardenInAanvraag replaces it the same way.
        PersonnelTable = New DataTable
        _database.GetData(sSQL, PersonnelTable)

        Dim oItem As Object
        ' Only the WrapPanel whose Name equals sWrapPanelName is filled. Every child of that panel
        ' is read as a CheckBox, so the panel must contain nothing else.
        For Each oItem In grdMaanden.Children
            If TypeOf oItem Is System.Windows.Controls.WrapPanel Then
                Dim MonthWrapPanel As System.Windows.Controls.WrapPanel
                MonthWrapPanel = CType(oItem, System.Windows.Controls.WrapPanel)
                If MonthWrapPanel.Name = sWrapPanelName Then
                    Dim chk As CheckBox
                    For Each chk In MonthWrapPanel.Children
                        ' Buttons with an empty Tag carry no day and are left untouched; for the
                        ' others, DatumUitDagTag turns the Tag into the date matched against the
                        ' rows.
                        If chk.Tag.ToString <> "" Then
                            Dim DatVal As DateTime = clsFuncties.DatumUitDagTag(chk.Tag)

                            ' Skips the day while the database helper reports errors; the count is
                            ' not changed inside this loop, so the check gives the same result for
                            ' every day of the panel.
                            If _database.ErrorCount > 0 Then Continue For ' No record present (doesn't have to exist)

                            Dim dr() As DataRow
                            ' The date is joined into the filter text in its current-culture
                            ' string form, and Select returns every row on that date, which may be
                            ' several rows per code.
                            dr = PersonnelTable.Select("Datum='" & DatVal & "'")

                            Dim dVV As Double = 0
                            Dim dBV As Double = 0
                            Dim dTvT As Double = 0
                            Dim dSV As Double = 0
                            Dim dZV As Double = 0

                            ' Rows are summed per code, with a null Aantal counted as 0. The first
                            ' four buckets compare the trimmed code with the pub_sWerkcode fields,
                            ' and only sick leave uses sCodeZiekte. Example: VV rows of 4 and 3.5
                            ' on one day give dVV = 7.5. A code matching no bucket adds nothing.
                            For Each row In dr
                                If row("WerkcodeID").ToString.Trim = pub_sWerkcodeVV Then
                                    dVV += Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                ElseIf row("WerkcodeID").ToString.Trim = pub_sWerkcodeBV Then
                                    dBV += Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                ElseIf row("WerkcodeID").ToString.Trim = pub_sWerkcodeTvT Then
                                    dTvT += Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                ElseIf row("WerkcodeID").ToString.Trim = pub_sWerkcodeSV Then
                                    dSV += Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                ElseIf row("WerkcodeID").ToString.Trim = sCodeZiekte Then
                                    dZV += Convert.ToDouble(PMmisc.NullValue(row("Aantal"), 0))
                                End If
                            Next

                            ' The grand total decides whether the day is marked: all-null rows, or
                            ' +4 and -4 on the same day, add up to 0 and leave the button as it
                            ' was.
                            If dVV + dTvT + dBV + dSV + dZV = 0 Then Continue For ' Op geen enkel moment is er iets geboekt / geregistreerd

                            ' Marked days get white text on the alternate-colour style and are
                            ' checked, so they stand out from days without hours.
                            chk.Foreground = New SolidColorBrush(System.Windows.Media.Colors.White)

                            chk.Style = FindResource("PMCheckBoxAgendaStyle_AlternateColor")

                            chk.IsChecked = True

                            ' The hours are appended to the existing tooltip, so the button needs
                            ' a tooltip before this runs, and each further call adds another block
                            ' of lines.
                            chk.ToolTip = chk.ToolTip.ToString & Environment.NewLine _
                            & "Geboekte uren VV: " & dVV.ToString & Environment.NewLine _
                            & "Geboekte uren Overwerk/TvT: " & dTvT.ToString & Environment.NewLine _
                            & "Geboekte uren BV: " & dBV.ToString & Environment.NewLine _
                            & "Geboekte uren SV: " & dSV.ToString & Environment.NewLine _
                            & "Geboekte uren ZV: " & dZV.ToString

                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same walk as VulDagWaardenUren, but the source is the open leave requests joined with their
    ''' requested dates. Hours come from Uren, and days with a non-zero total are shown in yellow.
    ''' </summary>
    Private Sub VulDagWaardenInAanvraag(sWrapPanelName As String)
        ' Info:     Tijdens aanvraag van uren: zolang ze nog niet zijn gekoppeld in de planning wordt het aantal Uren
        '           uit de aanvraag breakdown weergeven. 


        If txtPersoonID.Text = "PersoonID" Then Exit Sub
        Dim sCodeVakantie As String
        Dim sCodeAtv As String
        Dim sCodeBijzonder As String
        Dim sCodeStudie As String

        sCodeVakantie = _database.GetValue("VakantieCode", "Systeem", "ID=1").ToString
        sCodeAtv = _database.GetValue("ATVCode", "Systeem", "ID=1").ToString
        sCodeBijzonder = _database.GetValue("BijzonderCode", "Systeem", "ID=1").ToString
        sCodeStudie = _database.GetValue("StudieCode", "Systeem", "ID=1").ToString

        Dim sSQL As String = ""

        ' The query joins each request with its date rows and keeps only requests with
        ' Afgehandeld=0 and a non-null Uren; the single-type options add a Werkcode filter.
        If optAlleVerlofTypen.IsChecked = True Then
            sSQL = " SELECT DatumVerlof, Werkcode, Uren FROM tblPersoneelEigenVerlofAanvragen " _
            & "LEFT JOIN tblPersoneelEigenVerlofAanvragenDatums ON (tblPersoneelEigenVerlofAanvragen.AanvraagID = tblPersoneelEigenVerlofAanvragenDatums.GekoppeldeAanvraagID) " _
            & "WHERE PersoonID=" & CInt(txtPersoonID.Text) & " AND Afgehandeld=0 AND Uren Is Not Null"
        ElseIf optVV.IsChecked = True Then
            sSQL = " SELECT DatumVerlof, Werkcode, Uren FROM tblPersoneelEigenVerlofAanvragen " _
            & "LEFT JOIN tblPersoneelEigenVerlofAanvragenDatums ON (tblPersoneelEigenVerlofAanvragen.AanvraagID = tblPersoneelEigenVerlofAanvragenDatums.GekoppeldeAanvraagID) " _
            & "WHERE PersoonID=" & CInt(txtPersoonID.Text) & " AND Afgehandeld=0 AND Uren Is Not Null AND Werkcode='" & sCodeVakantie & "'"
        ElseIf optATV.IsChecked = True Then
            sSQL = " SELECT DatumVerlof, Werkcode, Uren FROM tblPersoneelEigenVerlofAanvragen " _
            & "LEFT JOIN tblPersoneelEigenVerlofAanvragenDatums ON (tblPersoneelEigenVerlofAanvragen.AanvraagID = tblPersoneelEigenVerlofAanvragenDatums.GekoppeldeAanvraagID) " _
            & "WHERE PersoonID=" & CInt(txtPersoonID.Text) & " AND Afgehandeld=0 AND Uren Is Not Null AND Werkcode='" & sCodeAtv & "'"
        ElseIf optBV.IsChecked = True Then
            sSQL = " SELECT DatumVerlof, Werkcode, Uren FROM tblPersoneelEigenVerlofAanvragen " _
            & "LEFT JOIN tblPersoneelEigenVerlofAanvragenDatums ON (tblPersoneelEigenVerlofAanvragen.AanvraagID = tblPersoneelEigenVerlofAanvragenDatums.GekoppeldeAanvraagID) " _
            & "WHERE PersoonID=" & CInt(txtPersoonID.Text) & " AND Afgehandeld=0 AND Uren Is Not Null AND Werkcode='" & sCodeBijzonder & "'"
        ElseIf optSV.IsChecked = True Then
            sSQL = " SELECT DatumVerlof, Werkcode, Uren FROM tblPersoneelEigenVerlofAanvragen " _
            & "LEFT JOIN tblPersoneelEigenVerlofAanvragenDatums ON (tblPersoneelEigenVerlofAanvragen.AanvraagID = tblPersoneelEigenVerlofAanvragenDatums.GekoppeldeAanvraagID) " _
            & "WHERE PersoonID=" & CInt(txtPersoonID.Text) & " AND Afgehandeld=0 AND Uren Is Not Null AND Werkcode='" & sCodeStudie & "'"
        ElseIf optZV.IsChecked = True Then
            ' Sick leave does not pass through requests, so the ZV option returns before any query
            ' and PersonnelTable keeps its previous contents.
            Exit Sub ' ZV wordt niet opgenomen in verlofaanvragen
        End If

        ' Replaces the shared table, discarding whatever an earlier fill loaded.
        PersonnelTable = New DataTable
        _database.GetData(sSQL, PersonnelTable)

        Dim oItem As Object
        For Each oItem In grdMaanden.Children
            If TypeOf oItem Is System.Windows.Controls.WrapPanel Then
                Dim MonthWrapPanel As System.Windows.Controls.WrapPanel
                MonthWrapPanel = CType(oItem, System.Windows.Controls.WrapPanel)
                If MonthWrapPanel.Name = sWrapPanelName Then
                    Dim chk As CheckBox
                    For Each chk In MonthWrapPanel.Children
                        If chk.Tag.ToString <> "" Then
                            Dim DatVal As DateTime = clsFuncties.DatumUitDagTag(chk.Tag)

                            If _database.ErrorCount > 0 Then Continue For ' No record present (doesn't have to exist) 

                            Dim dr() As DataRow
                            ' Matches on DatumVerlof, the date column coming from the joined date
                            ' rows.
                            dr = PersonnelTable.Select("DatumVerlof='" & DatVal & "'") ' Hier nog niet naar aantal is gefilterd want de enkele reden dat er een regel is wil niet zeggen dat er uren in zitten!

                            Dim dVV As Double = 0
                            Dim dBV As Double = 0
                            Dim dTvT As Double = 0
                            Dim dSV As Double = 0
                            ' Hours are totalled per code as in VulDagWaardenUren, but from Uren
                            ' and without a sick-leave bucket. Example: two open VV requests of 8
                            ' hours for the same day give dVV = 16.
                            For Each row In dr
                                If row("Werkcode").ToString.Trim = pub_sWerkcodeVV Then
                                    dVV += Convert.ToDouble(PMmisc.NullValue(row("Uren"), 0))
                                ElseIf row("Werkcode").ToString.Trim = pub_sWerkcodeBV Then
                                    dBV += Convert.ToDouble(PMmisc.NullValue(row("Uren"), 0))
                                ElseIf row("Werkcode").ToString.Trim = pub_sWerkcodeTvT Then
                                    dTvT += Convert.ToDouble(PMmisc.NullValue(row("Uren"), 0))
                                ElseIf row("Werkcode").ToString.Trim = pub_sWerkcodeSV Then
                                    dSV += Convert.ToDouble(PMmisc.NullValue(row("Uren"), 0))
                                End If
                            Next

                            ' A day whose request hours total 0 is left unmarked.
                            If dVV + dBV + dTvT + dSV = 0 Then Continue For ' Op geen enkel moment in aanvraag!

                            chk.Foreground = New SolidColorBrush(System.Windows.Media.Colors.White)

                            ' If both fill methods run on the same panel, whichever runs last sets
                            ' the style of a day both mark, while their tooltip lines accumulate.
                            chk.Style = FindResource("PMCheckBoxAgendaStyleYellow")

                            chk.IsChecked = True
                            chk.ToolTip = chk.ToolTip.ToString & Environment.NewLine _
                            & "Uren VV in aanvraag: " & dVV.ToString & Environment.NewLine _
                            & "Uren Overwerk/TvT in aanvraag: " & dTvT.ToString & Environment.NewLine _
                            & "Uren BV in aanvraag: " & dBV.ToString & Environment.NewLine _
                            & "Uren SV in aanvraag: " & dSV.ToString
                        End If
                    Next
                End If
            End If
        Next
    End Sub


#Region "Verlof planning/aanvraag  / überhaupt verlof"

    ''' <summary>
    ''' Opens the leave request window for the person on the card and, once it closes, refreshes the
    ''' request list and leave schema.
    ''' </summary>
    Private Sub cmdVerlofAanvragen_Click(sender As Object, e As RoutedEventArgs)

        ' Mouse.OverrideCursor shows the wait cursor across the application while the modal window
        ' is open; it is cleared at the end of the handler.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Me.Opacity = 0.8

        Dim f As New LeaveRequestWindow
        f.parentFormPersoneelsKaart = Me
        ' Requires txtPersoonID to hold a number, since CInt fails on other text.
        f.pub_iPersoonID = CInt(txtPersoonID.Text)
        f.pub_iVerlofVerantwoordelijke = cmbVerlofVerantw.SelectedValue
        Me.ShowInTaskbar = False
        ' ShowDialog blocks until the window closes, so the refresh below sees whatever that
        ' window saved.
        f.ShowDialog()

        ' The list and schema are reloaded only when pub_bTabVerlofEersteKeerGotFocus is False;
        ' otherwise nothing is refreshed here.
        If pub_bTabVerlofEersteKeerGotFocus = False Then
            VulVerlofAanvraagLijst()
            VulVerlofSchema()
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Opens the same leave window in planning mode. After it closes, this handler reloads the
    ''' leave data and lists and then updates the leave booking menu.
    ''' </summary>
    Private Sub cmdVerlofPlannen_Click(sender As Object, e As RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Me.Opacity = 0.8

        Dim f As New LeaveRequestWindow
        f.parentFormPersoneelsKaart = Me
        ' This flag is the only difference from the request handler's window setup.
        f.pub_bIsPlanning = True
        f.pub_iPersoonID = CInt(txtPersoonID.Text)
        f.pub_iVerlofVerantwoordelijke = cmbVerlofVerantw.SelectedValue
        Me.ShowInTaskbar = False
        f.ShowDialog()

        If pub_bTabVerlofEersteKeerGotFocus = False Then
            ' GetVerlofGegevens runs before the list and schema so they are filled from the
            ' reloaded leave data.
            GetVerlofGegevens()

            VulVerlofAanvraagLijst()
            VulVerlofSchema()
        End If

        ' The booking menu follows EnableDisableMenuVerlofAfboeken on every close, whatever the
        ' tab flag says.
        If EnableDisableMenuVerlofAfboeken() = True Then
            mnuVerlofBoeken.IsEnabled = True
        Else
            mnuVerlofBoeken.IsEnabled = False
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub


    
#End Region

#Region "Ziekte"

    ''' <summary>
    ''' Opens the sick leave planning window for the person on the card and, once it closes, reloads
    ''' the leave data, request list and schema under the same tab flag.
    ''' </summary>
    Private Sub cmdZiektePlannen_Click(sender As Object, e As RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Me.Opacity = 0.8

        Dim f As New SickLeavePlanningWindow
        f.parentFormPersoneelsKaart = Me
        f.pub_iPersoonID = CInt(txtPersoonID.Text)
        f.pub_iVerlofVerantwoordelijke = cmbVerlofVerantw.SelectedValue
        Me.ShowInTaskbar = False
        f.ShowDialog()

        If pub_bTabVerlofEersteKeerGotFocus = False Then
            GetVerlofGegevens()

            VulVerlofAanvraagLijst()
            VulVerlofSchema()
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

#End Region


#Region "Verlof -- Ziekte -- Algemeen"

    ''' <summary>
    ''' Opens the sick leave planning window in removal mode; afterwards only the leave data and
    ''' schema are reloaded, not the request list.
    ''' </summary>
    Private Sub cmdZiekmeldingPlanningVerwijderen_Click(sender As Object, e As RoutedEventArgs)

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        Me.Opacity = 0.8

        Dim f As New SickLeavePlanningWindow
        f.parentFormPersoneelsKaart = Me
        f.pub_iPersoonID = CInt(txtPersoonID.Text)
        f.pub_iVerlofVerantwoordelijke = cmbVerlofVerantw.SelectedValue
        ' Switches the shared sick leave window to removing planning instead of adding it.
        f.pub_bIsPlanningVerwijderenJN = True
        Me.ShowInTaskbar = False
        f.ShowDialog()

        If pub_bTabVerlofEersteKeerGotFocus = False Then
            GetVerlofGegevens()
            VulVerlofSchema()
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub


#End Region

    ''' <summary>
    ''' Enables or disables the two context menu actions for the selected request by the same rules
    ''' as ConfigureerFunctieknoppenVerlofAanvragenLijst.
    ''' </summary>
    Private Sub lvwVerlofAanvragen_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)
        ' The menu comes from a resource, and its first two items are taken as the cancel and
        ' delete-planning actions, so their order in the resource must stay fixed.
        Dim submenu As ContextMenu = CType(Me.FindResource("VerlofContextMenu"), ContextMenu)
        Dim mnuVerlofAanvraagAnnuleren As MenuItem = CType(submenu.Items.Item(0), MenuItem)
        Dim mnuVerlofPlanningVerwijderen As MenuItem = CType(submenu.Items.Item(1), MenuItem)

        ' Marking the event handled keeps the menu from opening on an empty list.
        If lvwVerlofAanvragen.Items.Count = 0 Then
            e.Handled = True
            Exit Sub
        End If

        Dim strAfgehandeld As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "Afgehandeld").ToString
        Dim strGoedgekeurd As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "Goedgekeurd").ToString

        ' Cancelling is allowed only while the request is not handled ("Nee"), and only for the
        ' person on the card or for the leave responsible; any other text disables it.
        If strAfgehandeld = "Nee" Then
            If App.PersoneelsID = sPersoneelsID Or pub_iTabVerlofVerlofVerantwoordelijke = App.PersoonID Then
                mnuVerlofAanvraagAnnuleren.IsEnabled = True
            Else
                mnuVerlofAanvraagAnnuleren.IsEnabled = False
            End If
        Else
            mnuVerlofAanvraagAnnuleren.IsEnabled = False
        End If

        ' Deleting planning needs both "Ja" values, and only the leave responsible may do it.
        If strAfgehandeld = "Ja" And strGoedgekeurd = "Ja" Then
            If pub_iTabVerlofVerlofVerantwoordelijke = App.PersoonID Then
                mnuVerlofPlanningVerwijderen.IsEnabled = True
            Else
                mnuVerlofPlanningVerwijderen.IsEnabled = False
            End If
        Else
            mnuVerlofPlanningVerwijderen.IsEnabled = False
        End If
    End Sub

    Private Sub lvwVerlofAanvragen_SelectionChanged(sender As System.Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        ConfigureerFunctieknoppenVerlofAanvragenLijst()
    End Sub

    ''' <summary>
    ''' Recomputes the enabled state of the three request buttons from the current selection.
    ''' </summary>
    Private Sub ConfigureerFunctieknoppenVerlofAanvragenLijst()
        ' All three start disabled, so every early exit leaves them off.
        cmdVerlofAanvraagAnnuleren.IsEnabled = False
        cmdVerlofAanvraagPlanningVerwijderen.IsEnabled = False
        cmdVerlofAanvraagDatumsTonen.IsEnabled = False

        If lvwVerlofAanvragen.Items.Count > 0 Then
            ' With items but no selection, all three stay disabled.
            If lvwVerlofAanvragen.SelectedIndex < 0 Then Exit Sub
            Dim strAfgehandeld As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "Afgehandeld").ToString
            Dim strGoedgekeurd As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "Goedgekeurd").ToString
            If strAfgehandeld = "Nee" Then
                If App.PersoneelsID = sPersoneelsID Or pub_iTabVerlofVerlofVerantwoordelijke = App.PersoonID Then
                    cmdVerlofAanvraagAnnuleren.IsEnabled = True
                End If
            End If

            If strAfgehandeld = "Ja" And strGoedgekeurd = "Ja" Then
                If pub_iTabVerlofVerlofVerantwoordelijke = App.PersoonID Then '' verlofverantwoordelijke mag dit ook doen voor collega's
                    cmdVerlofAanvraagPlanningVerwijderen.IsEnabled = True
                End If
            End If

            ' Showing dates is allowed for any selected request, whatever its status.
            cmdVerlofAanvraagDatumsTonen.IsEnabled = True


        End If

    End Sub

End Class
