' Handles the time-entry side of the hours registration window. It switches begin and end time
' recording on or off, and keeps the hours box and the Van/Tot clock times in step. It steps hours
' or article quantities up and down, opens timer sessions and takes their time over, and saves
' lines. Chosen options are persisted through ConfigService under "PM-Record"/"frmDagRegistratie"
' as "-1"/"0" strings and mirrored in private flags such as priv_bBeginEnEindtijdOPnemenJN and
' priv_bTextBoxUrenInTabVolgorde, which the other handlers read. Most handlers delegate the
' arithmetic to shared routines of the class such as BerekenKlokTijden, TussenTijdBerekenen,
' CountUrenAnaloog and BerekenBedrag.
Imports System.Windows.Automation
Imports System.Data
Imports System.Threading
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports FenriRaUren.App
Imports BRANODEX
Imports BRANODEX.Configuration
Imports BRANODEX.Controls
Imports BRANODEX.CompositeControls
Imports System.Windows.Controls.DataVisualization.Charting
Imports BRANODEX.Domain

Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window

#Region "Private variables"

#End Region

#Region "Public variables"
#End Region

#Region "Controls"
#End Region

    ''' <summary>
    ''' Switches between registering with clock times and registering with hours only. Checked: the
    ''' report button and default start time box are enabled and the tab-order preference is
    ''' restored from config. Unchecked: the hours box is forced into the tab order, because without
    ''' clock times it is the only time input. Either way the Van/Tot columns and the entry fields
    ''' are then refreshed for the new mode.
    ''' </summary>
    Private Sub chkBeginEindtijdJN_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Dim ColorConverter As New System.Windows.Media.BrushConverter

        If Me.chkBeginEindtijdJN.IsChecked = True Then

            ConfigService.Current.SetVariable("PM-Record", "frmDagRegistratie", "BeginEindtijdOPnemenJN", "-1")
            priv_bBeginEnEindtijdOPnemenJN = True

            Me.cmdRapport.IsEnabled = True

            Me.lblStandaardBegintijd.Opacity = 1
            Me.txtStandaardBegintijd.IsEnabled = True
            Me.txtStandaardBegintijd.Background = TryCast(ColorConverter.ConvertFrom("#FF1F4467"), System.Windows.Media.Brush)

            Try
                ' The stored value is "-1" or "0"; CBool turns "-1" into True. A missing or
                ' unparsable value throws, the exception is swallowed and the flag keeps its
                ' previous value.
                priv_bTextBoxUrenInTabVolgorde = CBool(ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "UrenInTabVolgorde", "0"))
            Catch ex As Exception
            End Try

            If priv_bTextBoxUrenInTabVolgorde = False Then
                Me.chkUrenOpnemenInTabVolgordeJN.IsChecked = False
            Else
                Me.chkUrenOpnemenInTabVolgordeJN.IsChecked = True
            End If

            ' Applies the restored preference to the tab order before focus moves to the default
            ' start time box.
            Call UrenTextBoxInTabvolgordeOpnemenJN()

            Me.txtStandaardBegintijd.Focus()

        Else

            ConfigService.Current.SetVariable("PM-Record", "frmDagRegistratie", "BeginEindtijdOPnemenJN", "0")
            priv_bBeginEnEindtijdOPnemenJN = False

            Me.cmdRapport.IsEnabled = False

            Me.lblStandaardBegintijd.Opacity = 0.5
            Me.txtStandaardBegintijd.IsEnabled = False
            Me.txtStandaardBegintijd.Background = TryCast(ColorConverter.ConvertFrom("#FFC0BABA"), System.Windows.Media.Brush)

            ' The checkbox is set before UrenTextBoxInTabvolgordeOpnemenJN runs so the routine
            ' reads the forced state; the choice is then saved as "-1".
            Me.chkUrenOpnemenInTabVolgordeJN.IsChecked = True
            Call UrenTextBoxInTabvolgordeOpnemenJN()
            ConfigService.Current.SetVariable("PM-Record", "frmDagRegistratie", "UrenInTabVolgorde", "-1")
            priv_bTextBoxUrenInTabVolgorde = True

        End If

        ' Column widths must follow the new flag value, so this runs after
        ' priv_bBeginEnEindtijdOPnemenJN is updated in both branches.
        Call ToonVanTotKolommenInLvw()

        ' Re-running the new-line or selection handler reloads the entry fields under the new
        ' mode; both are called directly with Nothing for sender and event args.
        If priv_bNieuweRegel = True Then

            Call cmdBtnNew_Click(Nothing, Nothing)

        Else
            Call lvwUren_SelectionChanged(Nothing, Nothing)
        End If


    End Sub

    ''' <summary>
    ''' Cleans the typed time with OpschonenInvoerTijd, then uses Convert.ToDateTime only as a
    ''' validity check. A parsable value is stored as the default start time; anything else resets
    ''' the box to "00:00" and nothing is saved.
    ''' </summary>
    Private Sub txtStandaardBegintijd_LostKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)

        Try
            Call OpschonenInvoerTijd(txtStandaardBegintijd)
            Dim dt As DateTime
            dt = Convert.ToDateTime(Me.txtStandaardBegintijd.Text)
            ConfigService.Current.SetVariable("PM-Record", "frmDagRegistratie", "StandaardBegintijd", Me.txtStandaardBegintijd.Text)
        Catch ex As Exception
            txtStandaardBegintijd.Text = "00:00"
        End Try

    End Sub

    ''' <summary>
    ''' Columns are found by their header text "Van" and "Tot". Width 0 hides them in the GridView
    ''' and width 50 shows them; every other column keeps its width.
    ''' </summary>
    Private Sub ToonVanTotKolommenInLvw()

        Dim gv As GridView = TryCast(Me.lvwUren.View, GridView)
        For Each kolom As GridViewColumn In gv.Columns


            If ((kolom.Header.ToString = "Van" Or kolom.Header.ToString = "Tot") And priv_bBeginEnEindtijdOPnemenJN = False) Then
                kolom.Width = 0

            ElseIf ((kolom.Header.ToString = "Van" Or kolom.Header.ToString = "Tot") And priv_bBeginEnEindtijdOPnemenJN = True) Then
                kolom.Width = 50
            End If
        Next

    End Sub

    ''' <summary>
    ''' UrenTextBoxInTabvolgordeOpnemenJN runs first so the tab order matches the new checkbox
    ''' state. Focus then goes to txtUren when hours are in the tab order, and to txtVan when they
    ''' are not.
    ''' </summary>
    Private Sub chkUrenOpnemenInTabVolgordeJN_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Call UrenTextBoxInTabvolgordeOpnemenJN()

        If Me.chkUrenOpnemenInTabVolgordeJN.IsChecked = True Then

            ConfigService.Current.SetVariable("PM-Record", "frmDagRegistratie", "UrenInTabVolgorde", "-1")
            Me.txtUren.Focus()
            Me.txtUren.SelectAll()
            priv_bTextBoxUrenInTabVolgorde = True

        Else

            ConfigService.Current.SetVariable("PM-Record", "frmDagRegistratie", "UrenInTabVolgorde", "0")
            Me.txtVan.Focus()
            Me.txtVan.SelectAll()
            priv_bTextBoxUrenInTabVolgorde = False

        End If

    End Sub

    ''' <summary>
    ''' Normalises the hours text and, for hours line types, caps it at 24. It splits the text into
    ''' whole hours and a decimal fraction. When clock times are recorded it rewrites Van and Tot
    ''' from the duration. Example in nl-NL: "1.5" becomes "1,5", giving iUren "1" and fraction
    ''' "0,5"; that is 60 + 30 = 90 minutes, so Van 08:00 gives Tot 09:30.
    ''' </summary>
    Private Sub txtUren_LostFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)

        Try

            ' Dots are replaced with commas first, so the comma is the separator the split below
            ' looks for.
            Me.txtUren.Text = Me.txtUren.Text.Replace(".", ",")

            If priv_RegistratieTypeValue = RegistratieType.Uren Or
               priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
                ' CType to Decimal parses with the current culture; text that does not parse
                ' throws and ends in the "Foute invoer!" message.
                If CType(Me.txtUren.Text, Decimal) > 24 Then
                    Me.txtUren.Text = "24,00"
                End If
            End If

            Dim lastindex As Integer
            lastindex = txtUren.Text.LastIndexOf(",")

            Dim iUren As String = ""
            Dim iMinutes As String = ""

            If lastindex = -1 Then
                lastindex = txtUren.Text.LastIndexOf(".")
            End If

            If Not lastindex = -1 Then

                If lastindex = 0 Then
                    Me.txtUren.Text = "0" & Me.txtUren.Text
                    iUren = "0"
                Else
                    iUren = Me.txtUren.Text.Substring(0, lastindex)
                End If

                iMinutes = Me.txtUren.Text.Substring(lastindex + 1)
            Else
                ' Without a separator the whole text is parsed as an integer, and the fraction
                ' becomes "0".
                iUren = CType(Me.txtUren.Text, Integer).ToString
                iMinutes = "0"
            End If

            ' The fraction is rebuilt with the culture's decimal separator so that CType to Double
            ' reads it correctly. Any culture other than nl-NL, en-US or en-EN leaves the sub
            ' without touching the clock times or the analogue display.
            Dim currentCulture As String = System.Globalization.CultureInfo.CurrentCulture.ToString

            If currentCulture = "nl-NL" Then
                iMinutes = "0," + iMinutes
            ElseIf currentCulture = "en-US" Or currentCulture = "en-EN" Then
                iMinutes = "0." + iMinutes
            Else
                Exit Sub
            End If


            If priv_bBeginEnEindtijdOPnemenJN = True Then

                ' Total minutes = fraction × 60 + whole hours × 60; for 2,25 that is 15 + 120 =
                ' 135.
                Dim dMinutes As Double = CType(iMinutes, Double)
                dMinutes = dMinutes * 60
                dMinutes = CType(iUren, Double) * 60 + dMinutes

                Dim tempvan As DateTime
                Dim tot As DateTime

                ' An unparsable Van falls back to the current time as the start.
                Try
                    tempvan = Convert.ToDateTime(Me.txtVan.Text)
                Catch ex As Exception
                    tempvan = System.DateTime.Now
                End Try

                tot = tempvan.AddMinutes(dMinutes)

                ' Convert.ToDateTime("23:59") is 23:59 today. An end past it is clamped there, and
                ' the start is moved back by the same duration so the length is kept. Example: Van
                ' 23:00 with 2 hours gives 01:00 the next day, so Tot becomes 23:59 and Van 21:59.
                Dim _23u59 As DateTime = Convert.ToDateTime("23:59")

                If tot > _23u59 Then
                    tot = Convert.ToDateTime("23:59")
                    tempvan = _23u59.AddMinutes(-dMinutes)
                End If

                Dim strVan As String = tempvan.ToShortTimeString
                Dim strTot As String = tot.ToShortTimeString

                ' ToShortTimeString is culture-dependent. A colon within the first two characters
                ' means a one-digit hour ("9:05" gives "9" and "05"); otherwise the hour has two
                ' digits ("14:30"). If the substring fails, the previous iUren/iMinutes are used.
                Try
                    If strVan.Substring(0, 2).Contains(":") Then
                        iMinutes = strVan.Substring(2, 2)
                        iUren = strVan.Substring(0, 1)
                    Else
                        iMinutes = strVan.Substring(3, 2)
                        iUren = strVan.Substring(0, 2)
                    End If
                Catch ex As Exception

                End Try

                strVan = iUren & ":" & iMinutes
                Me.txtVan.Text = strVan

                Try
                    If strTot.Substring(0, 2).Contains(":") Then
                        iMinutes = strTot.Substring(2, 2)
                        iUren = strTot.Substring(0, 1)
                    Else

                        iMinutes = strTot.Substring(3, 2)
                        iUren = strTot.Substring(0, 2)

                    End If
                Catch ex As Exception

                End Try

                strTot = iUren & ":" & iMinutes

                ' A negative duration does not produce a range; both boxes are set to the current
                ' time instead.
                If dMinutes >= 0 Then
                    Me.txtTot.Text = strTot
                Else
                    Me.txtVan.Text = Date.Now.ToShortTimeString
                    Me.txtTot.Text = Date.Now.ToShortTimeString
                End If

            End If

            ' Refreshes the analogue hours display. Any exception in the steps above ends in the
            ' "Foute invoer!" text shown there.
            Call CountUrenAnaloog()

        Catch ex As Exception
            Me.txtUrenAnaloog.Text = "Foute invoer!"
        End Try


    End Sub

    ''' <summary>
    ''' For hours lines this adds 6, 15 or 1 minute, depending on chk6Min and chk15Min; a value of
    ''' exactly 24 is left alone. With clock times the step goes to Tot through BerekenKlokTijden,
    ''' and the hours box is not written here. Example: 7,75 with the 15-minute step shows "8,00".
    ''' For other line types the quantity rises by 1 (chk01stuks) or 5, and the amount is
    ''' recalculated.
    ''' </summary>
    Private Sub cmdUrenUp_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        If Me.priv_RegistratieTypeValue = RegistratieType.Uren Or Me.priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then

            Try

                Dim dUren As Double = CType(Me.txtUren.Text, Double)
                Dim iMinuten As Integer = 0

                If dUren = 24 Then
                    Exit Sub
                End If

                If Me.chk6Min.IsChecked = True Then
                    dUren = dUren + 0.1
                    iMinuten = 6
                ElseIf Me.chk15Min.IsChecked = True Then
                    dUren = dUren + 0.25
                    iMinuten = 15
                Else
                    ' One minute expressed in hours (1/60).
                    dUren = dUren + 0.016666666666666666
                    iMinuten = 1
                End If

                '--Uren verhogen---
                If Me.priv_bBeginEnEindtijdOPnemenJN = True Then
                    Call BerekenKlokTijden(Me.txtTot, iMinuten)
                Else
                    Me.txtUren.Text = String.Format("{0:#0.00}", dUren)
                    Call CountUrenAnaloog()
                End If

            Catch ex As Exception
                Me.txtUrenAnaloog.Text = "Incorrecte ureninvoer"
            End Try

        Else

            Try

                Dim dUren As Decimal = CType(Me.txtUren.Text, Decimal)

                If Me.chk01stuks.IsChecked = True Then
                    dUren = dUren + 1
                Else
                    dUren = dUren + 5
                End If

                Me.txtUren.Text = String.Format("{0:#0.00}", Convert.ToDouble(dUren))

                ' The unit price comes from the "Eenheidsprijs" column of the row selected in
                ' cmbArtikelPrijs. BerekenBedrag receives the new quantity and that price.
                ' Failures are reported in a message box rather than in the analogue display.
                Dim dEenheidsprijs As Decimal = CType(Me.PMmisc.GetValueFromSelectedRow(Me.PMmisc.GetSelectedDataRowFromCombo(Me.cmbArtikelPrijs), "Eenheidsprijs"), Decimal)
                Call BerekenBedrag(dUren, dEenheidsprijs, True)
            Catch ex As Exception
                PMmisc.msgBoxInfo("Het bedrag kon niet worden herberekend: " & ex.Message, System.Windows.MessageBoxButton.OK, Me)

            End Try

        End If


    End Sub

    ''' <summary>
    ''' Mirror of cmdUrenUp_Click with negative steps. For hours lines only a value of exactly -24
    ''' stops the step; article quantities go down by 1 or 5.
    ''' </summary>
    Private Sub cmdUrenDown_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        If Me.priv_RegistratieTypeValue = RegistratieType.Uren Or Me.priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then

            Try

                Dim dUren As Double = CType(Me.txtUren.Text, Double)
                Dim iMinuten As Integer = 0

                If dUren = -24 Then
                    Exit Sub
                End If

                '--Uren verlagen---
                If Me.chk6Min.IsChecked = True Then
                    dUren = dUren - 0.1
                    iMinuten = -6
                ElseIf Me.chk15Min.IsChecked = True Then
                    dUren = dUren - 0.25
                    iMinuten = -15
                Else
                    dUren = dUren - 0.016666666666666666
                    iMinuten = -1
                End If


                If Me.priv_bBeginEnEindtijdOPnemenJN = True Then
                    Call BerekenKlokTijden(Me.txtTot, iMinuten)
                Else
                    Me.txtUren.Text = String.Format("{0:#0.00}", dUren)
                    Call CountUrenAnaloog()
                End If

            Catch ex As Exception
                Me.txtUrenAnaloog.Text = "Incorrecte ureninvoer"
            End Try
        Else
            Try

                Dim dUren As Decimal = CType(Me.txtUren.Text, Decimal)

                If Me.chk01stuks.IsChecked = True Then
                    dUren = dUren - 1
                Else
                    dUren = dUren - 5
                End If

                Me.txtUren.Text = String.Format("{0:#0.00}", Convert.ToDouble(dUren))

                ' Here the unit price is read from the "EenheidsprijsDecimaal" column of the
                ' selected price row.
                Dim dEenheidsprijs As Decimal = CType(Me.PMmisc.GetValueFromSelectedRow(Me.PMmisc.GetSelectedDataRowFromCombo(Me.cmbArtikelPrijs), "EenheidsprijsDecimaal"), Decimal)
                Call BerekenBedrag(dUren, dEenheidsprijs, True)
            Catch ex As Exception
                PMmisc.msgBoxInfo("Het bedrag kon niet worden herberekend: " & ex.Message, System.Windows.MessageBoxButton.OK, Me)

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Leaving Van with the keyboard moves focus straight on to Tot.
    ''' </summary>
    Private Sub txtVan_LostKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)
        Me.txtTot.Focus()
    End Sub

    ''' <summary>
    ''' Recomputes the hours from the current Van and Tot whenever Van loses focus.
    ''' </summary>
    Private Sub txtVan_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Call TussenTijdBerekenen()

    End Sub

    ''' <summary>
    ''' The Van buttons always step by 6 minutes, whatever chk6Min or chk15Min say; the Tot buttons
    ''' further down do the same.
    ''' </summary>
    Private Sub cmdUrenVanUp_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Call BerekenKlokTijden(Me.txtVan, 6)
    End Sub

    Private Sub cmdUrenVanDown_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Call BerekenKlokTijden(Me.txtVan, -6)
    End Sub

    ''' <summary>
    ''' Runs the extra-description focus handler first. It then takes the VirtualID of the row
    ''' selected in lvwSubs and raises that sub-line's quantity in PMdtSubs; cmdAantalDown_Click
    ''' lowers it the same way.
    ''' </summary>
    Private Sub cmdAantalUp_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.txtColExtraOmschrijving_GotFocus(sender, e)

        Dim iSubID As Integer = CType(Me.PMmisc.GetValueFromSelectedRow(Me.PMmisc.GetSelectedDataRowFromListView(Me.lvwSubs), "VirtualID"), Integer)
        Call AantalSubsUP(Me.PMdtSubs, iSubID)

    End Sub

    Private Sub cmdAantalDown_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.txtColExtraOmschrijving_GotFocus(sender, e)

        Dim iSubID As Integer = CType(Me.PMmisc.GetValueFromSelectedRow(Me.PMmisc.GetSelectedDataRowFromListView(Me.lvwSubs), "VirtualID"), Integer)
        Call AantalSubsDOWN(Me.PMdtSubs, iSubID)

    End Sub

    Private Sub txtTot_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Call TussenTijdBerekenen()

    End Sub

    ''' <summary>
    ''' Opens the explanation popup at the mouse position, only for a non-empty description on an
    ''' existing line. StaysOpen False closes it on a click outside, and leaving it with the mouse
    ''' closes it as well.
    ''' </summary>
    Private Sub txtExtraOmschrijving_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        If Me.txtExtraOmschrijving.Text <> "" And priv_bNieuweRegel = False Then
            Me.popupToelichting.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
            Me.popupToelichting.IsOpen = True
            Me.popupToelichting.StaysOpen = False
            Me.txtExtraOmschrijvingInPopUp.Text = Me.txtExtraOmschrijving.Text
        End If

    End Sub

    Private Sub popupToelichting_MouseLeave(ByVal sender As Object, ByVal e As System.Windows.Input.MouseEventArgs)
        Me.popupToelichting.IsOpen = False
    End Sub

    Private Sub txtExtraOmschrijving_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
    End Sub

    Private Sub cmdUrenTotUp_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Call BerekenKlokTijden(Me.txtTot, 6)
    End Sub

    Private Sub cmdUrenTotDown_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Call BerekenKlokTijden(Me.txtTot, -6)
    End Sub

    ''' <summary>
    ''' Raises the force-edit flag for approved lines, then reloads the selected record through
    ''' GetSelectedRecord.
    ''' </summary>
    Private Sub cmdForceerBewerkenGeaccordeerdeRegel_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        priv_bForceerBewerkingBijGeaccordeerdJN = True

        Call GetSelectedRecord()

    End Sub

    ''' <summary>
    ''' Opens a new TimeRegistrationWindow2 timer session, numbered by an incremented session
    ''' counter. The window title names the staff member looked up in tblPersoneelEigen. The session
    ''' gets this window's default entity settings and this window as parentFormTimer, plus the
    ''' master parent when one is set. A wait cursor covers the setup, and the open-window counter
    ''' is increased.
    ''' </summary>
    Private Sub cmdTimer_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
        priv_iNumberOfTimerSessions += 1
        frmTimerSession = New TimeRegistrationWindow2

        Dim Persoon As String
        ' Single quotes in the staff ID are doubled so the ID stays one SQL string literal inside
        ' the filter.
        Persoon = Me._database.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoneelsId='" & Replace(Me.priv_sPersoneelsID, "'", "''") & "'").ToString


        frmTimerSession.Title = "Timer #" & priv_iNumberOfTimerSessions
        frmTimerSession.dHeader.Title = "Timersessie #" & priv_iNumberOfTimerSessions & " van " & Persoon

        frmTimerSession.pub_bTimerDefaultEntiteit_is_KlantJN = Me.priv_bDefaultEntiteit_is_KlantJN
        frmTimerSession.pub_iTimerDefaultEntiteitMedewerker = Me.priv_iDefaultEntiteitMedewerker

        frmTimerSession.parentFormTimer = Me

        If IsNothing(parentFormUrenReg) = False Then frmTimerSession.MasterParentFormTimer = parentFormUrenReg

        frmTimerSession.Show()
        app_iNumberOfOpenedWindows += 1

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Takes the time a timer session measured, as the hours from the day planning are taken: into the new line that
    ''' is being entered, or else a new hours line; with the session's entity where the entity is not client-bound.
    ''' </summary>
    Public Sub NeemTimerTijdOver(ByVal dUren As Double, ByVal bEntiteit_is_KlantJN As Boolean, ByVal iEntiteitMedewerker As Integer)
        ' When no new line is being entered, GetNieuweRegel starts one first, so the timer's time
        ' never overwrites a saved line shown in the fields.
        If priv_bNieuweRegel = False Then
            ' The time is hours: without indirect hours chosen it becomes a direct-hours line.
            If chkIndirecteUren.IsChecked <> True Then chkDirecteUren.IsChecked = True
            GetNieuweRegel()
        End If
        ' Only a non-client entity is copied into cmbEntiteit; for client-bound sessions the
        ' current selection stays.
        If bEntiteit_is_KlantJN = False Then cmbEntiteit.SelectedValue = iEntiteitMedewerker
        ' The format "#0.00" with the current culture turns 1.25 into "1,25" in nl-NL;
        ' CountUrenAnaloog then updates the analogue display.
        txtUren.Text = String.Format("{0:#0.00}", dUren)
        CountUrenAnaloog()
    End Sub

    Private Sub cmdResetLaatsteEindtijd_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Call GetLaatsteEindtijd()

    End Sub

    ''' <summary>
    ''' Rounds Van down to its whole hour: "9:47" becomes "9:00", and midnight becomes "00:00". If
    ''' Van then falls after Tot, Tot is set equal to Van before the hours are recomputed. Any parse
    ''' failure is silently ignored.
    ''' </summary>
    Private Sub cmdHeleUur_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try


            Dim VanTijd As DateTime = Convert.ToDateTime(Me.txtVan.Text)
            Dim VanTijdString As String = VanTijd.ToShortTimeString
            Dim VanTijdStringHour As String = ""

            Try
                If VanTijdString.Substring(0, 2).Contains(":") Then
                    VanTijdStringHour = VanTijdString.Substring(0, 1)
                Else
                    VanTijdStringHour = VanTijdString.Substring(0, 2)
                End If
            Catch ex As Exception

            End Try

            If VanTijdStringHour = "0" Then VanTijdStringHour = "00"
            Me.txtVan.Text = VanTijdStringHour & ":" & "00"

            VanTijd = Convert.ToDateTime(Me.txtVan.Text)
            Dim dtTot As DateTime = Convert.ToDateTime(Me.txtTot.Text)
            If VanTijd > dtTot Then Me.txtTot.Text = Me.txtVan.Text

            Call TussenTijdBerekenen()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets Tot to the current time and recomputes the hours from Van.
    ''' </summary>
    Private Sub cmdSetEindtijd_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.txtTot.Text = Date.Now.ToShortTimeString
        Call TussenTijdBerekenen()
    End Sub

    ''' <summary>
    ''' Saves the line and recounts the registered hours. If a day-planning window is the parent,
    ''' its day and week data are reloaded so it shows the new totals.
    ''' </summary>
    Private Sub cmdRegistreer_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        Call SchrijfNaarDB()

        Call CountGeregistreerdeUren()

        If IsNothing(parentFormDagPlanning) = False Then
            parentFormDagPlanning.GetDagGegevens()
            parentFormDagPlanning.GetWeekGegevens()
        End If

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' After the save button loses focus, focus goes to the first field of the current line type:
    ''' the work code for hours lines, and the client for direct-hours and article lines.
    ''' </summary>
    Private Sub cmdRegistreer_LostKeyboardFocus(ByVal sender As Object, ByVal e As System.Windows.Input.KeyboardFocusChangedEventArgs)

        If priv_RegistratieTypeValue = RegistratieType.Uren Then
            Me.cmbWerkcode.Focus()
        ElseIf priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
            Me.cmbKlant.Focus()

        ElseIf priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then
            Me.cmbKlant.Focus()
        End If

    End Sub

    Private Sub chkNaOpslaanNweRegel_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
    End Sub

    Private Sub chkStandaardBoekjaarJN_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
    End Sub

    Private Sub chkAutomatischAfspraakKoppelenJN_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
    End Sub

    ''' <summary>
    ''' Decides whether the caller may leave the line being entered; outside a new line it always
    ''' allows it. Only hours filled in, with no client, no work code and no description, passes
    ''' without asking. Any other filled-in field triggers a warning. Yes (save first) returns
    ''' False. No drops the new-line flag and returns True. A completely empty line passes. Hours
    ''' text that does not parse returns False.
    ''' </summary>
    Private Function CheckOpNweRegelDoorgaanJN() As Boolean

        If priv_bNieuweRegel = True Then

            Try
                If Me.cmbKlant.SelectedIndex = -1 _
                    AndAlso Me.cmbWerkcode.SelectedIndex = -1 _
                    AndAlso Convert.ToDouble(Me.txtUren.Text) <> 0 _
                    AndAlso Me.txtExtraOmschrijving.Text = "" Then

                    Return True

                ElseIf Me.cmbKlant.SelectedIndex <> -1 _
                    OrElse Me.cmbWerkcode.SelectedIndex <> -1 _
                        OrElse Convert.ToDouble(Me.txtUren.Text) <> 0 _
                        OrElse Me.txtExtraOmschrijving.Text <> "" Then

                    ' The message box result is compared with the Windows Forms DialogResult.Yes
                    ' value.
                    If PMmisc.msgBoxInfo("Waarschuwing: u hebt wijzigingen aangebracht, maar niet opgeslagen!" & Environment.NewLine & Environment.NewLine _
                                       & "Wilt u deze niet eerst (bewerken en) opslaan?", System.Windows.MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.Yes Then

                        Return False

                    Else

                        priv_bNieuweRegel = False
                        Return True

                    End If
                Else
                    Return True

                End If

            Catch ex As Exception
                Return False
            End Try

        Else
            Return True
        End If

    End Function

End Class
End Namespace
