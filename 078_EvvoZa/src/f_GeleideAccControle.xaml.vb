' Decides at startup whether the audit-plan window may open for a client and year, and then sets
' up its controls from the user's status code and the work program's approval state.
' VoorControleAP and CheckOpGeautoriseerdWP either let the load go on or show a Yes/No message
' box, then open another window and close this one, or kill the process.
' ConfigureerVensterOpBasisVanStatus hides grid rows and disables tabs and menus per status. The
' approval checkbox handler writes or clears AccordeerDatum and then calls BlokkeerDeblokkeerWP,
' which re-reads that state and locks or unlocks editing. Shared state lives in pub_iRelatieID,
' pub_iSelectieJaar, App.args_iRelatieID, priv_bWPgeaccordeerdJN and priv_dAccordeerDatumWP.
Imports System.ComponentModel
Imports System.Data.Odbc
Imports Microsoft.Reporting.WinForms
Imports BRANODEX
Imports SortableWPFGridView
Imports System.Windows.Controls.Primitives
Imports System.Windows
Imports System.Windows.Input

Partial Public Class AuditPlanWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Returns True only when the join of tblGeleideAccControle and tblGeleideAccContrRubrieken has
    ''' at least one row for App.args_iRelatieID. Every other path shows a dialog and then opens a
    ''' different window and closes this one, or kills the process. Any such path that returns at
    ''' all returns False.
    ''' </summary>
    Private Function VoorControleAP() As Boolean

        Dim strSQL As String = ""
        Dim bGeenKlantWP As Boolean = False

        ' pub_iRelatieID is copied into App.args_iRelatieID only when no client came in as an
        ' argument, so an argument value is never overwritten.
        If pub_iRelatieID <> 0 Then
            If App.args_iRelatieID = 0 Then
                App.args_iRelatieID = pub_iRelatieID
            End If
        End If

        If App.args_iRelatieID <> 0 Then
            'Check is voor deze klant überhaupt een WP is vastgelegd    
            strSQL = " SELECT tblGeleideAccControle.Jaar FROM tblGeleideAccControle INNER JOIN tblGeleideAccContrRubrieken ON tblGeleideAccControle.ID = tblGeleideAccContrRubrieken.ID WHERE RelatieID=" & CStr(App.args_iRelatieID) & ""

            Dim dtResult As DataTable = New DataTable
            _database.GetData(strSQL, dtResult)

            ' A row in any year counts, so the year is not checked here.
            If dtResult.Rows.Count <> 0 Then
                Return True
            End If

        End If

        'Check is AP-module überhaupt ingericht. Anders heeft opstarten geen zin.
        Dim dtWPcodes As DataTable
        ' Second check: bGeenKlantWP becomes True when tblWerkprogrammaCodes holds at least one
        ' code, whatever the client.
        strSQL = " SELECT Code FROM tblWerkprogrammaCodes"

        dtWPcodes = New DataTable
        _database.GetData(strSQL, dtWPcodes)

        If dtWPcodes.Rows.Count <> 0 Then
            bGeenKlantWP = True
        End If

        ' The window is dimmed and DoEvents lets the dimming paint before the modal message box
        ' blocks the UI thread.
        Me.Opacity = 0.2

        PMmisc.DoEvents()

        ' Branch choice: codes exist, a client is given and the user is an administrator opens
        ' ClientWorkProgramsWindow. Codes exist and a client is given without admin rights opens
        ' SelectiesWindow. Codes exist and no client opens SelectiesWindow without asking. No
        ' codes with admin rights offers RubriekenBeheerWindow. In every other case the user gets
        ' a message and the process ends.
        If bGeenKlantWP AndAlso App.args_iRelatieID <> 0 AndAlso App.IsBeheerder Then

            If PMmisc.msgBoxInfo("Voor deze klant zijn nog geen werkprogramma's vastgelegd!" & Environment.NewLine & Environment.NewLine & "Wilt u het venster 'Klantenbeheer Audit Plan' openen?", MessageBoxButton.YesNo, Nothing) = System.Windows.Forms.DialogResult.No Then
                ' Answering No ends the whole process at once through Kill, with no normal
                ' shutdown.
                Process.GetCurrentProcess().Kill()
            Else

                Me.Cursor = Input.Cursors.Wait
                Mouse.OverrideCursor = Me.Cursor

                ' The client argument is cleared so the next window does not start on this client.
                App.args_iRelatieID = 0
                Dim wndKlanten As New ClientWorkProgramsWindow
                wndKlanten.Show()
                App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
                Me.Close()

                ' The cursor is restored after Close because Close does not end this method.
                Me.Cursor = Input.Cursors.Arrow
                Mouse.OverrideCursor = Nothing

            End If

        ElseIf bGeenKlantWP AndAlso App.args_iRelatieID <> 0 Then
            If PMmisc.msgBoxInfo("Voor deze klant zijn nog geen werkprogramma's vastgelegd!" & Environment.NewLine & Environment.NewLine & "Wilt u het venster 'Audit Plan selecties' openen? Aldaar kunt u zelf de voor u beschikbare werkprogramma's kiezen.", MessageBoxButton.YesNo, Nothing) = System.Windows.Forms.DialogResult.No Then
                Process.GetCurrentProcess().Kill()
            Else

                Me.Cursor = Input.Cursors.Wait
                Mouse.OverrideCursor = Me.Cursor

                App.args_iRelatieID = 0
                Dim wndSelecties As New SelectiesWindow
                wndSelecties.Show()
                App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
                Me.Close()

                Me.Cursor = Input.Cursors.Arrow
                Mouse.OverrideCursor = Nothing
            End If

        ElseIf bGeenKlantWP AndAlso App.args_iRelatieID = 0 Then
            Me.Cursor = Input.Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor
            App.args_iRelatieID = 0
            Dim wndSelecties As New SelectiesWindow
            wndSelecties.Show()
            App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
            Me.Close()

            Me.Cursor = Input.Cursors.Arrow
            Mouse.OverrideCursor = Nothing

        ElseIf App.IsBeheerder Then
            If PMmisc.msgBoxInfo("PM Audit Plan is nog niet ingericht! U hebt bijvoorbeeld nog geen werkprogrammasjablonen aangemaakt." & Environment.NewLine & Environment.NewLine & "Wilt u het venster 'Rubriekenbeheer Audit Plan' openen?", MessageBoxButton.YesNo, Nothing) = System.Windows.Forms.DialogResult.No Then
                Process.GetCurrentProcess().Kill()
            Else
                Me.Cursor = Input.Cursors.Wait
                Mouse.OverrideCursor = Me.Cursor
                App.args_iRelatieID = 0
                Dim wndRubrieken As New RubriekenBeheerWindow
                wndRubrieken.Show()
                App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
                Me.Close()
                Me.Cursor = Input.Cursors.Arrow
                Mouse.OverrideCursor = Nothing
            End If
        Else
            PMmisc.msgBoxInfo("PM Audit Plan is nog niet ingericht! Er zijn bijvoorbeeld nog geen werkprogrammasjablonen aangemaakt." & Environment.NewLine & Environment.NewLine & "De applicatie wordt niet geopend. Neem contact op met de beheerder.", MessageBoxButton.OK, Nothing)
            Process.GetCurrentProcess().Kill()
        End If

        Return False

    End Function

    ''' <summary>
    ''' Looks back from pub_iSelectieJaar for the newest year in which the current person is
    ''' assigned to this client's work program under the role for their status. If no year matches,
    ''' the user is offered the selection window or the process ends. Statuses other than UV, CT and
    ''' AW leave the role text empty, so the query then matches only Type=''.
    ''' </summary>
    Private Sub CheckOpGeautoriseerdWP()

        Dim strVerantwoordelijkheid As String = ""

        If pub_GebruikerStatus = "UV" Then
            strVerantwoordelijkheid = "Uitvoerder"
        End If

        If pub_GebruikerStatus = "CT" Then
            strVerantwoordelijkheid = "Controleur"
        End If

        If pub_GebruikerStatus = "AW" Then
            strVerantwoordelijkheid = "Afwikkelaar"
        End If

        'Check op Geauthoriseerde WP!
        Dim iCount As Integer = 0
        ' The lower bound is five years before the current year. Example: with current year N and
        ' selection year N, the loop runs N down to N-5, six years. A selection year at or below
        ' N-5 becomes minJaar itself, so the loop runs once.
        Dim minJaar As Integer = (System.DateTime.Now.Year) - 5

        If minJaar >= pub_iSelectieJaar Then minJaar = pub_iSelectieJaar

        For iLoopJaar As Integer = pub_iSelectieJaar To minJaar Step -1

            ' LEFT JOIN with COUNT(WPID) counts only work programs that have a matching
            ' responsible row for this person and role.
            Dim strSQL As String = " SELECT COUNT(WPID) AS iCount FROM (tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) WHERE Jaar=" & CStr(iLoopJaar) & _
                                   " AND RelatieID=" & CStr(pub_iRelatieID) & " AND PersoonID=" & CStr(priv_iPersoonID) & " AND Type='" & strVerantwoordelijkheid & "'"

            Dim readerWP As OdbcDataReader = PMdb2.GetReader(strSQL)

            If readerWP.HasRows Then
                iCount = CInt(readerWP.Item("iCount"))
            End If

            readerWP.Close()

            ' The first match, newest first, becomes pub_iSelectieJaar, so a later load opens that
            ' year.
            If iCount <> 0 Then
                pub_iSelectieJaar = iLoopJaar
                Exit For
            End If

        Next

        ' iCount keeps the value of the last year tried, so zero here means no year in the range
        ' matched.
        If iCount = 0 Then

            Me.Opacity = 0.2

            PMmisc.DoEvents()

            If PMmisc.msgBoxInfo("Uw standaard verantwoordelijkheidsstatus ten behoeve van Audit Plan werkprogramma's is '" & strVerantwoordelijkheid & "'. In de afgelopen 5 jaar bent u in geen van de werkprogramma's van deze klant als zodanig aangewezen." & Environment.NewLine & Environment.NewLine & "Het werkprogramma kan dus niet worden geopend. Mogelijk draagt u voor een ander jaar of onder een andere (lagere) status wél verantwoordelijkheid." & Environment.NewLine & Environment.NewLine & " Wilt u het Audit Plan Selectievenster openen?", MessageBoxButton.YesNo, Nothing) = System.Windows.Forms.DialogResult.No Then
                Process.GetCurrentProcess().Kill()
            Else

                Me.Cursor = Input.Cursors.Wait
                Mouse.OverrideCursor = Me.Cursor

                App.args_iRelatieID = 0
                Dim wndSelecties As New SelectiesWindow
                wndSelecties.Show()
                App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
                Me.Close()

                Me.Cursor = Input.Cursors.Arrow
                Mouse.OverrideCursor = Nothing

            End If

        End If

    End Sub

    ''' <summary>
    ''' Visibility by status: UV keeps only the execution row, CT keeps execution and control, and
    ''' AW and ACN keep all three rows. Rows are hidden by setting their height to zero, not
    ''' collapsed. The empty-status blocks at the end override the earlier settings.
    ''' </summary>
    Private Sub ConfigureerVensterOpBasisVanStatus()

        'Eerst is voor alle statuses van toepassing 
        tabUitvoering.IsEnabled = True
        tabAantekeningen.IsEnabled = True
        tabDocumentatie.IsEnabled = True
        ' The Beheer menu stays enabled only for status ACN or for an administrator.
        If pub_GebruikerStatus <> "ACN" And bBeheerder = False Then mnuBeheer.IsEnabled = False

        'en daarna:
        Dim strPersoneelsId As String = _database.GetValue("PersoneelsId", "tblPersoneelEigen", "PersoonID=" & CStr(pub_GebruikerPersoonID) & "").ToString()

        txtVerantwoordelijkheid.Text = "U hebt dit werkprogramma geopend als: " & strPersoneelsId

        If pub_GebruikerStatus = "UV" Then
            txtVerantwoordelijkheid.Text = txtVerantwoordelijkheid.Text & ", met de verantwoordelijkheidsstatus: Uitvoerder (UV)"
            gridRowControle.Height = New GridLength(0)
            gridRowAfwikkeling.Height = New GridLength(0)
        End If
        If pub_GebruikerStatus = "CT" Then
            txtVerantwoordelijkheid.Text = txtVerantwoordelijkheid.Text & ", met de verantwoordelijkheidsstatus: Controleur (CT)"
            gridRowAfwikkeling.Height = New GridLength(0)
        End If
        If pub_GebruikerStatus = "AW" Then
            txtVerantwoordelijkheid.Text = txtVerantwoordelijkheid.Text & ", met de verantwoordelijkheidsstatus: Afwikkelaar (AW/MV)"
        End If
        If pub_GebruikerStatus = "ACN" Then
            txtVerantwoordelijkheid.Text = txtVerantwoordelijkheid.Text & ", met de verantwoordelijkheidsstatus: Accountant (ACN)"
        End If

        ' The overall deadline picker stays clickable for ACN. CT, UV, AW and an empty status only
        ' see it.
        If pub_GebruikerStatus = "CT" Or pub_GebruikerStatus = "UV" Or pub_GebruikerStatus = "AW" Or pub_GebruikerStatus = "" Then
            dpOverallWPDeadline.IsHitTestVisible = False
        End If

        'Eindbeslag:
        If pub_GebruikerStatus = "" And bBeheerder = True Then
            txtVerantwoordelijkheid.Text = "Als enkel beheerder hebt u geen Audit Plan verantwoordelijkheidsstatus"
            tabUitvoering.IsEnabled = False
            gridRowUitvoering.Height = New GridLength(0)
            gridRowControle.Height = New GridLength(0)
            gridRowAfwikkeling.Height = New GridLength(0)
            tabAantekeningen.IsEnabled = False
            tabDocumentatie.IsEnabled = False
            mnuAPselecties.IsEnabled = False
            mnuRapporten.IsEnabled = False
            cmdRapporten.IsEnabled = False
            dpOverallWPDeadline.IsHitTestVisible = False
        End If

        If pub_GebruikerStatus = "" And bBeheerder = False Then
            txtVerantwoordelijkheid.Text = "U hebt geen Audit Plan verantwoordelijkheidsstatus!"
            tabUitvoering.IsEnabled = False
            gridRowUitvoering.Height = New GridLength(0)
            gridRowControle.Height = New GridLength(0)
            gridRowAfwikkeling.Height = New GridLength(0)
            tabAantekeningen.IsEnabled = False
            tabDocumentatie.IsEnabled = False
            mnuAPselecties.IsEnabled = False
            mnuRapporten.IsEnabled = False
            cmdRapporten.IsEnabled = False
            dpOverallWPDeadline.IsHitTestVisible = False
            mnuBeheer.IsEnabled = False
        End If

    End Sub

    ''' <summary>
    ''' Checking writes today's date as AccordeerDatum only when the program is not already approved
    ''' in memory. Unchecking clears the database only when the approval was made today. Otherwise
    ''' the flags stay set, and BlokkeerDeblokkeerWP treats the unchecked box as a reactivation.
    ''' </summary>
    Private Sub chkWPGeaccordeerdJN_Click(ByVal sender As System.Object, ByVal eventArgs As System.Windows.RoutedEventArgs)

        If chkWPGeaccordeerdJN.IsChecked Then

            If Not priv_bWPgeaccordeerdJN Then
                ' priv_bWPgeaccordeerdJN is not set here. BlokkeerDeblokkeerWP sets it when it
                ' reads the stored date back.
                _database.ExecSQL(String.Format("UPDATE tblGeleideAccControle SET AccordeerDatum = '{0}' WHERE RelatieID = {1} AND Jaar={2}", Date.Today.ToString("yyyy-MM-dd"), pub_iRelatieID, pub_iSelectieJaar))
            End If

        Else

            If priv_bWPgeaccordeerdJN AndAlso Date.Compare(priv_dAccordeerDatumWP, Date.Today) = 0 Then
                _database.ExecSQL(String.Format("UPDATE tblGeleideAccControle SET AccordeerDatum=NULL WHERE RelatieID = {0} AND Jaar = {1}", pub_iRelatieID, pub_iSelectieJaar))
                priv_bWPgeaccordeerdJN = False
                ' Resets the stored approval date to the default Date value, so the approved flag
                ' and the date move together.
                priv_dAccordeerDatumWP = #12:00:00 AM#
            End If

        End If

        BlokkeerDeblokkeerWP()

    End Sub

    ''' <summary>
    ''' Loads the approval state from the database when none is held in memory. It then locks or
    ''' unlocks the phase checkboxes, comment boxes and deadline pickers, and sets the approval
    ''' checkbox text and whether it can be clicked.
    ''' </summary>
    Private Sub BlokkeerDeblokkeerWP() 'Accorderingsdatum mag worden verwijderd

        Dim oWP_geaccordeerdDatum As Object

        ' The lookup runs only while the program is not yet known as approved. Any exception is
        ' swallowed, which leaves the flag False and the window editable.
        If Not priv_bWPgeaccordeerdJN Then
            Try
                oWP_geaccordeerdDatum = _database.GetValue("AccordeerDatum", "tblGeleideAccControle", String.Format("RelatieID = {0} AND Jaar = {1}", pub_iRelatieID, pub_iSelectieJaar))

                If Not oWP_geaccordeerdDatum Is Nothing AndAlso Not Convert.IsDBNull(oWP_geaccordeerdDatum) Then
                    priv_dAccordeerDatumWP = CDate(oWP_geaccordeerdDatum)
                    priv_bWPgeaccordeerdJN = True
                    chkWPGeaccordeerdJN.IsChecked = True
                Else
                    chkWPGeaccordeerdJN.IsChecked = False
                End If
            Catch
            End Try
        End If

        ' Approved means everything is read-only first. ResetDeadlines is then called for each
        ' phase's deadline column with that phase's confirm and reset buttons.
        If priv_bWPgeaccordeerdJN Then
            dpOverallWPDeadline.IsHitTestVisible = False

            chkAfwikkelingAfgerond.IsEnabled = False
            chkControleAfgerond.IsEnabled = False
            chkUitvoeringAfgerond.IsEnabled = False

            txtAfwikkelingCommentaar.IsHitTestVisible = False
            txtControleCommentaar.IsHitTestVisible = False
            txtUitvoeringCommentaar.IsHitTestVisible = False

            dpWPDeadlineUitgevoerd.IsHitTestVisible = False
            dpWPDeadlineGecontroleerd.IsHitTestVisible = False
            dpWPDeadlineAfgewikkeld.IsHitTestVisible = False

            ResetDeadlines(priv_PMdtAfrondingsDeadlines, "UitgevoerdDeadline", cmdBevestigDeadlineUitgevoerd, cmdResetDeadlineUitgevoerd)
            ResetDeadlines(priv_PMdtAfrondingsDeadlines, "GecontroleerdDeadline", cmdBevestigDeadlineGecontroleerd, cmdResetDeadlineGecontroleerd)
            ResetDeadlines(priv_PMdtAfrondingsDeadlines, "AfgewikkeldDeadline", cmdBevestigDeadlineAfgewikkeld, cmdResetDeadlineAfgewikkeld)

            ' An accountant can still toggle approval for 65 days after the approval date.
            ' Example: approved on day D, today D+64 compares below D+65 and the box stays
            ' enabled. On D+65 the comparison is no longer below and the final Else branch locks
            ' it.
            If (pub_GebruikerStatus = "ACN" And chkWPGeaccordeerdJN.IsChecked) AndAlso Date.Compare(Date.Today, priv_dAccordeerDatumWP.AddDays(65)) < 0 Then
                chkWPGeaccordeerdJN.Content = "Werkprogramma is geaccordeerd dd " & priv_dAccordeerDatumWP.ToShortDateString()
                chkWPGeaccordeerdJN.IsEnabled = True

                priv_bWPeditableJN = False

            ElseIf (pub_GebruikerStatus = "ACN" And Not chkWPGeaccordeerdJN.IsChecked) AndAlso Date.Compare(Date.Today, priv_dAccordeerDatumWP.AddDays(65)) < 0 Then
                chkWPGeaccordeerdJN.Content = "Werkprogramma is gereactiveerd (accordeerdatum = " & priv_dAccordeerDatumWP.ToShortDateString() & ")"
                chkWPGeaccordeerdJN.IsEnabled = True

                priv_bWPeditableJN = True

                chkAfwikkelingAfgerond.IsEnabled = True
                chkControleAfgerond.IsEnabled = True
                chkUitvoeringAfgerond.IsEnabled = True

                txtAfwikkelingCommentaar.IsHitTestVisible = True
                txtControleCommentaar.IsHitTestVisible = True
                txtUitvoeringCommentaar.IsHitTestVisible = True

                If Not chkUitvoeringAfgerond.IsChecked Then
                    dpWPDeadlineUitgevoerd.IsHitTestVisible = True
                End If
                If Not chkControleAfgerond.IsChecked Then
                    dpWPDeadlineGecontroleerd.IsHitTestVisible = True
                End If
                If Not chkAfwikkelingAfgerond.IsChecked Then
                    dpWPDeadlineAfgewikkeld.IsHitTestVisible = True
                End If

            Else
                chkWPGeaccordeerdJN.Content = "Werkprogramma is geaccordeerd dd " & priv_dAccordeerDatumWP.ToShortDateString()
                chkWPGeaccordeerdJN.IsEnabled = False

                priv_bWPeditableJN = False
            End If
        Else
            ' Not approved: everyone may edit, but only ACN gets an enabled checkbox to approve
            ' and an editable overall deadline.
            If pub_GebruikerStatus = "ACN" Then
                chkWPGeaccordeerdJN.Content = "Werkprogramma is vrij voor bewerking (aanvinken om te accorderen)"
                chkWPGeaccordeerdJN.IsEnabled = True
                dpOverallWPDeadline.IsHitTestVisible = True

            Else
                chkWPGeaccordeerdJN.Content = "Werkprogramma is vrij voor bewerking"
                chkWPGeaccordeerdJN.IsEnabled = False
            End If

            priv_bWPeditableJN = True

            chkAfwikkelingAfgerond.IsEnabled = True
            chkControleAfgerond.IsEnabled = True
            chkUitvoeringAfgerond.IsEnabled = True

            txtAfwikkelingCommentaar.IsHitTestVisible = True
            txtControleCommentaar.IsHitTestVisible = True
            txtUitvoeringCommentaar.IsHitTestVisible = True

            If Not chkUitvoeringAfgerond.IsChecked Then
                dpWPDeadlineUitgevoerd.IsHitTestVisible = True
            End If
            If Not chkControleAfgerond.IsChecked Then
                dpWPDeadlineGecontroleerd.IsHitTestVisible = True
            End If
            If Not chkAfwikkelingAfgerond.IsChecked Then
                dpWPDeadlineAfgewikkeld.IsHitTestVisible = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the execution, control and settlement sections to their empty state: no names, dates
    ''' or checks, placeholder comment text, and disabled confirm buttons.
    ''' </summary>
    Private Sub CleanTabs()
        txtUitvoeringDoor.Text = ""
        chkUitvoeringAfgerond.IsChecked = False
        txtUitvoeringsDatum.Text = ""
        txtUitvoeringCommentaar.Text = "Commentaar bij uitvoering..."

        txtControleDoor.Text = ""
        chkControleAfgerond.IsChecked = False
        txtControleDatum.Text = ""
        txtControleCommentaar.Text = "Commentaar bij controle..."

        txtAfwikkelingDoor.Text = ""
        chkAfwikkelingAfgerond.IsChecked = False
        txtAfwikkelingsDatum.Text = ""
        txtAfwikkelingCommentaar.Text = "Commentaar bij afwikkeling..."

        ' DisplayDate is set to the earliest Date value. The selected date is not cleared.
        dpWPDeadlineUitgevoerd.DisplayDate = New Date(1, 1, 1)
        dpWPDeadlineGecontroleerd.DisplayDate = New Date(1, 1, 1)
        dpWPDeadlineAfgewikkeld.DisplayDate = New Date(1, 1, 1)
        cmdBevestigDeadlineUitgevoerd.IsEnabled = False
        cmdBevestigDeadlineGecontroleerd.IsEnabled = False
        cmdBevestigDeadlineAfgewikkeld.IsEnabled = False

        ' The selection handlers are detached while the lists lose their DataContext, so clearing
        ' them does not run the selection logic. Re-adding them afterwards leaves the number of
        ' subscriptions unchanged.
        RemoveHandler lvwAantekeningen.SelectionChanged, AddressOf lvwAantekeningen_SelectionChanged
        RemoveHandler lvwDocumentatie.SelectionChanged, AddressOf lvwDocumentatie_SelectionChanged

        lvwAantekeningen.DataContext = Nothing
        lvwDocumentatie.DataContext = Nothing

        AddHandler lvwAantekeningen.SelectionChanged, AddressOf lvwAantekeningen_SelectionChanged
        AddHandler lvwDocumentatie.SelectionChanged, AddressOf lvwDocumentatie_SelectionChanged

    End Sub

End Class
