' Drives the client list's context menu and the popup used both to create a new report and to
' change the TordeLix year and period choices. It also covers deleting or un-sending a report, the
' client-details popup and a warning before the legal form changes. The popup has two modes, told
' apart by whether cmbPopupNieuwKlant is enabled: mnuKlantToevoegen_Click enables it for a new
' report, and mnuTordeLixPeriode_Click disables it for editing the active client. In edit mode the
' old values are first copied into the Temp fields, so the confirm handler can tell whether
' anything changed. The combos fill in a chain: picking a client loads the year combos, and
' picking a year loads its period combo.
Imports System.Data.OleDb
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Imports PM_Classes
Imports PM_Classes.cls
Imports PM_Classes.PMCodes
Imports PM_Classes.PMAppfunctions
Imports PM_Classes.PMItems

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window

#Region "secundaire knoppen / menu / popups"

    ''' <summary>
    ''' Runs just before the client list's context menu opens and sets each entry's enabled state,
    ''' caption and delete icon from the selected row. The entries are taken by position (1, 3 and
    ''' 5), so changing the order of the resource's items breaks these lookups.
    ''' </summary>
    Private Sub lvwKlanten_ContextMenuOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ContextMenuEventArgs)

        Dim cm As ContextMenu = Me.FindResource("lvwKlantenContextMenu")

        Dim mnuVerwijderen As MenuItem = cm.Items(1)
        Dim mnuInlezenBB As MenuItem = cm.Items(3)
        Dim mnuInformatie As MenuItem = cm.Items(5)

        ' These defaults are used when the list is empty or the selected row has no saved
        ' RapportID: every entry is disabled and the captions are reset.
        Dim bMnuInlezenEnabled As Boolean = False
        Dim sMnuInLezen As String = "Inlezen financiële gegevens"

        Dim bMnuVerwijderenEnabled As Boolean = False
        Dim sMnuVerwijderen As String = "Geselecteerde rapportage verwijderen"
        Dim sMnuVerwijderenImageURI As String = "pack://application:,,,/BRANODEX.Images;component/Dark\Delete16.png"
        Dim sOpacity As Double = 1.0

        If lvwKlanten.Items.Count > 0 Then
            Dim sTemp As String = ""

            Dim bVerzonden As Boolean = False

            ' If reading the selection or the sent check fails, sTemp stays empty, so the menu
            ' stays disabled instead of throwing.
            Try
                sTemp = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RapportID").ToString
                bVerzonden = CheckVerzonden(False)

            Catch ex As Exception
            End Try

            If sTemp <> "" Then 'Voorwaarde mnuVerwijderen aanwezig is dat er een klant in de lijst geselecteerd is die is opgeslagen
                bMnuVerwijderenEnabled = True
                bMnuInlezenEnabled = True

                ' For a report that has been sent, the delete entry becomes "mark as not sent" and
                ' import is blocked. This matches the two branches of mnuKlantVerwijderen_Click.
                If bVerzonden Then
                    bMnuInlezenEnabled = False
                    sMnuVerwijderen = "Geselecteerde rapportage markeren als niet verzonden"
                    sMnuVerwijderenImageURI = "pack://application:,,,/BRANODEX.Images;component/Dark\Incomplete16.png"
                    sOpacity = 0.9
                End If

                ' In previous-period mode the caption gets a suffix, giving "Inlezen financiële
                ' gegevens vorige periode".
                If bVorigePeriode Then
                    sMnuInLezen &= " vorige periode"
                End If

            End If
        End If

        mnuVerwijderen.IsEnabled = bMnuVerwijderenEnabled
        mnuInlezenBB.IsEnabled = bMnuInlezenEnabled
        ' The information entry follows the delete entry's flag, so it is only available for a
        ' saved report.
        mnuInformatie.IsEnabled = bMnuVerwijderenEnabled

        mnuVerwijderen.Header = sMnuVerwijderen
        mnuInlezenBB.Header = sMnuInLezen


        ' The menu item's Icon has to be an Image control. If the cast or the image load fails,
        ' the old icon stays, and the captions and enabled states set above still apply.
        Try
            Dim myImageResourceVerwijderen As ImageSource = New BitmapImage(New Uri(sMnuVerwijderenImageURI, UriKind.Absolute))

            Dim myImageControlVerwijderen As Image = mnuVerwijderen.Icon
            myImageControlVerwijderen.Source = myImageResourceVerwijderen
            myImageControlVerwijderen.Opacity = sOpacity

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the popup in new-report mode with the client combo enabled. This happens only when
    ''' CheckVerzonden(False) or CheckOpslaan() returns True. Because of OrElse, CheckOpslaan is
    ''' skipped when the first check already passes.
    ''' </summary>
    Private Sub mnuKlantToevoegen_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

        If CheckVerzonden(False) OrElse CheckOpslaan() Then

            cmbPopupNieuwKlant.IsEnabled = True
            txtInfoPopupNieuwKlantKiesKlant.Text = "Kies een klant"
            VulPopupNieuwKlantCombo()

            ' The period combos are cleared before showing the popup, so years and periods from an
            ' earlier client do not carry over into the new choice.
            LeegmakenTordeLixPerioden()
            ZichtbaarheidPopNieuwTordeLix(True)

            PopupNieuw.Placement = Primitives.PlacementMode.Center
            PopupNieuw.IsOpen = True
            ' StaysOpen is False, so a click outside closes the popup. The confirm handler sets it
            ' to True briefly while a message box has focus.
            PopupNieuw.StaysOpen = False

            cmbPopupNieuwKlant.Focus()
            cmbPopupNieuwKlant.IsDropDownOpen = True

        End If

    End Sub


    ''' <summary>
    ''' Opens the same popup in edit mode for the active client. The disabled client combo is the
    ''' marker that cmdPopupNieuwBevestigen_Click checks to choose its branch.
    ''' </summary>
    Private Sub mnuTordeLixPeriode_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

        ' Copies the current and previous pairs into the Temp fields, so the confirm handler
        ' offers a re-import only when a pair really changed.
        iJaarTemp = iTordeLixJaar
        iPeriodeTemp = iTordeLixPeriode

        iJaarVorigTemp = iTordeLixJaarVorig
        iPeriodeVorigTemp = iTordeLixPeriodeVorig

        cmbPopupNieuwKlant.IsEnabled = False
        txtInfoPopupNieuwKlantKiesKlant.Text = "Klant"

        Try
            cmbPopupNieuwKlant.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "ZoekCode").ToString
            ' Loads the years for the active relation, then selects the values stored in the first
            ' row of virtualPMdtKrediet. A stored year of 0 means nothing was chosen, so those
            ' combos are left as filled. An empty table or a failed conversion lands in the Catch,
            ' and the popup still opens.
            VulComboosTordeLixJaren(iActieveRelatieID)

            Dim drKrediet As DataRow = virtualPMdtKrediet.Rows(0)
            Dim iJaar As Integer = drKrediet("TordeLixJaar")
            Dim iPeriode As Integer = drKrediet("TordeLixPeriode")
            Dim iJaarVorig As Integer = drKrediet("TordeLixJaarVorig")
            Dim iPeriodeVorig As Integer = drKrediet("TordeLixPeriodeVorig")

            If iJaar <> 0 Then
                ' The year is selected before the period because the year combo's SelectionChanged
                ' handler fills the period items that ZetComboItem then searches.
                ZetComboItem(cmbPopupNieuwKlantJaarHuidig, iJaar.ToString)
                ZetComboItem(cmbPopupNieuwKlantPeriodeHuidig, iPeriode.ToString)
            End If

            If iJaarVorig <> 0 Then
                ZetComboItem(cmbPopupNieuwKlantJaarVorig, iJaarVorig.ToString)
                ZetComboItem(cmbPopupNieuwKlantPeriodeVorig, iPeriodeVorig.ToString)
            End If

        Catch ex As Exception

        End Try

        ZichtbaarheidPopNieuwTordeLix(False)
        PopupNieuw.Placement = Primitives.PlacementMode.MousePoint
        PopupNieuw.IsOpen = True
        PopupNieuw.StaysOpen = False

    End Sub

    ''' <summary>
    ''' Selects the first ComboBoxItem whose content text equals sWaarde; for example, "4" among
    ''' items "1" to "12" selects the fourth. If nothing matches, the selection is unchanged. Every
    ''' item must be a ComboBoxItem, or the loop's cast fails.
    ''' </summary>
    Private Sub ZetComboItem(ByVal cmb As ComboBox, ByVal sWaarde As String)
        For Each cmbItem As ComboBoxItem In cmb.Items
            If cmbItem.Content.ToString = sWaarde Then
                cmb.SelectedItem = cmbItem
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' A sent report is only flagged Verzonden = False in tblXbrlRapportage. An unsent report has
    ''' its row deleted after a stronger warning. Both paths match on iActieveRapportage.
    ''' </summary>
    Private Sub mnuKlantVerwijderen_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

        If CheckVerzonden(False) Then

            Dim sMsg As String = "U staat op het punt de geselecteerde rapportage als niet verzonden aan te merken!" & System.Environment.NewLine &
                                 System.Environment.NewLine & "Mogelijk is de eerder verzonden rapportage nog niet in orde." & System.Environment.NewLine &
                                 System.Environment.NewLine & "Weet u zeker dat u door wilt gaan?"

            If PMmisc.msgBoxInfo(sMsg, MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Dim hshTarget As New Hashtable
            Dim hshWhere As New Hashtable

            hshWhere.Add("RapportID", iActieveRapportage)
            hshTarget.Add("Verzonden", False)

            _database.UpdateRecords("tblXbrlRapportage", hshTarget, hshWhere)

            ' When the list shows only sent reports, it switches to show all, so the refreshed
            ' list is not limited to sent reports.
            If chkToonVerzonden.IsChecked = True Then
                chkToonAlle.IsChecked = True
            End If

            VulKlantenLijst(True, False)

        Else

            Dim sMsg As String = "U staat op het punt de rapportage voor het jaar " & iRapportageJaar.ToString & " van de geselecteerde klant te verwijderen. Hiermee worden alle gegevens met betrekking tot deze rapportage definitief uit de database verwijderd!" & System.Environment.NewLine &
             System.Environment.NewLine & "U kunt deze handeling achteraf niet meer ongedaan maken." & System.Environment.NewLine &
             System.Environment.NewLine & "Weet u zeker dat u door wilt gaan?"

            If PMmisc.msgBoxInfo(sMsg, MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If


            ' The wait cursor is cleared after the Try block, so it is restored whether the delete
            ' succeeds or throws.
            Mouse.OverrideCursor = Cursors.Wait
            Try
                Dim iHuidigeRapportID As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RapportID")
                Dim hshWhere As New Hashtable
                hshWhere.Add("RapportID", iActieveRapportage)

                _database.DeleteRecords("tblXbrlRapportage", hshWhere)

                ' Errors that the database object collects instead of throwing are shown here, and
                ' the list is refreshed anyway.
                If _database.ErrorCount > 0 Then
                    _database.GetErrorMessages(True)
                End If

                VulKlantenLijst(False, False)

            Catch ex As Exception
                PMmisc.Information("De rapportage kon niet worden verwijderd." & System.Environment.NewLine &
                                   System.Environment.NewLine & ex.Message, Me)
            End Try

            Mouse.OverrideCursor = Nothing

        End If

    End Sub

    Private Sub mnuKlantTordeLix_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

        ' Import is allowed only when the pair for the active mode is complete: the current year
        ' and period when bVorigePeriode is False, the previous ones when it is True. For example,
        ' a current year with period 0 falls through to the message telling the user to set the
        ' periods first.
        If (bVorigePeriode = False And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) _
        Or (bVorigePeriode = True And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then

            ' A report marked as checked needs an extra Yes before the import runs. No leaves the
            ' report as it is.
            If bGecontroleerd Then
                Dim sTekst As String = "Weet u zeker dat u financiële gegevens wilt inlezen? De huidige rapportage heeft namelijk de status 'Gecontroleerd'." & System.Environment.NewLine &
                    System.Environment.NewLine & "Indien u voor 'Ja' kiest wordt de gecontroleerde status opgeheven en worden de betreffende tabbladen weer vrijgegeven."
                If PMmisc.Question(sTekst, MessageBoxButton.YesNo, Me) = MessageBoxResult.No Then
                    Exit Sub
                End If
            End If

            ImportRecordEnOfTordeLix(True)
            tabBalans.Focus()

        Else
            PMmisc.Information("Er is nog niet bekend welke gegevens uit TordeLix gebruikt moeten worden." & System.Environment.NewLine &
                               System.Environment.NewLine & "Geef dit eerst aan via 'Menu / Wijzigen periodegegevens TordeLix', alvorens u deze optie kunt gebruiken. ", Me)
        End If

    End Sub


    ''' <summary>
    ''' Shows the selected relation's details in a popup at the mouse. A RelatieID of 0 shows
    ''' nothing, and any failure is swallowed.
    ''' </summary>
    Private Sub mnuKlantGegevens_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

        Try
            Dim lngRelatieID As Long = 0
            lngRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RelatieID").ToString()
            If lngRelatieID <> 0 Then
                Dim sRelatie As String = PMfuncties.VulKlantenInfo(_database, "", lngRelatieID)
                ' VulKlantenInfo returns the name before an "@", and the details start three
                ' characters after it. If "@" is at index 4, the name is characters 0–3 and the
                ' details start at index 7. With no "@", IndexOf gives -1, Substring throws and no
                ' popup opens.
                Dim iTemp As Integer = sRelatie.IndexOf("@")
                Dim sNaam As String = sRelatie.Substring(0, iTemp)
                txtKlantNaam.Text = "Relatiegegevens van '" & sNaam
                txtKlantInfo.Text = sRelatie.Substring(iTemp + 3)

                PopupKlantGegevens.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
                PopupKlantGegevens.IsOpen = True
                PopupKlantGegevens.StaysOpen = False
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads the clients available for the report year and message type into cmbPopupNieuwKlant,
    ''' with RelatieID as SelectedValuePath. The SelectionChanged handler is detached during the
    ''' rebind, so clearing the selection does not trigger a year load with no client. It is
    ''' reattached outside the Try, so it comes back even if binding fails.
    ''' </summary>
    Private Sub VulPopupNieuwKlantCombo()

        Dim sSql As String

        sSql = PMfuncties.HaalSqlVulPopupNieuwKlantCombo(iRapportageJaar, sBerichtsoort)

        Dim dtCombo As New DataTable
        _database.GetData(sSql, dtCombo)

        RemoveHandler cmbPopupNieuwKlant.SelectionChanged, AddressOf cmbPopupNieuwKlant_SelectionChanged

        Try
            cmbPopupNieuwKlant.DataContext = dtCombo
            cmbPopupNieuwKlant.SelectedValuePath = dtCombo.Columns("RelatieID").ToString
            cmbPopupNieuwKlant.SelectedIndex = -1

        Catch ex As Exception
        End Try

        AddHandler cmbPopupNieuwKlant.SelectionChanged, AddressOf cmbPopupNieuwKlant_SelectionChanged

    End Sub


    ''' <summary>
    ''' Confirm handler for both popup modes. It first blocks a year that has no period; the
    ''' previous pair is checked only when bVorigePeriodeOpnemen is set. When both pairs are
    ''' incomplete, focus ends on the current period combo because that Focus call runs last.
    ''' </summary>
    Private Sub cmdPopupNieuwBevestigen_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

        Dim sHuidigeJaar As String = cmbPopupNieuwKlantJaarHuidig.Text
        Dim sHuidigePeriode As String = cmbPopupNieuwKlantPeriodeHuidig.Text

        Dim sVorigeJaar As String = cmbPopupNieuwKlantJaarVorig.Text
        Dim sVorigePeriode As String = cmbPopupNieuwKlantPeriodeVorig.Text

        Dim bTonen As Boolean = False

        If sVorigeJaar <> "" And bVorigePeriodeOpnemen AndAlso sVorigePeriode = "" Then
            bTonen = True
            cmbPopupNieuwKlantPeriodeVorig.Focus()
        End If

        If sHuidigeJaar <> "" AndAlso sHuidigePeriode = "" Then
            bTonen = True
            cmbPopupNieuwKlantPeriodeHuidig.Focus()
        End If

        If bTonen Then
            Dim sMsg As String = "U heeft wel een jaar gekozen, maar geen bijbehorende periode." & System.Environment.NewLine &
                System.Environment.NewLine & "Maak het jaar leeg of vul een bijbehorende periode in en probeert u het daarna opnieuw."

            ' Keeps the popup open while the message box takes focus, then restores closing on an
            ' outside click.
            PopupNieuw.StaysOpen = True
            PMmisc.msgBoxInfo(sMsg, MessageBoxButton.OK, Me)
            PopupNieuw.StaysOpen = False
            Exit Sub
        End If

        ' An empty year stores 0 and 0; otherwise the text is converted implicitly. If the year
        ' converts but the period text does not, the year is already assigned when the exception
        ' hits, and the Catch resets both to 0.
        Try
            If sHuidigeJaar = "" Then
                iTordeLixJaar = 0
                iTordeLixPeriode = 0
            Else
                iTordeLixJaar = sHuidigeJaar
                iTordeLixPeriode = sHuidigePeriode
            End If
        Catch ex As Exception
            iTordeLixJaar = 0
            iTordeLixPeriode = 0
        End Try

        ' The previous pair is updated only when bVorigePeriodeOpnemen is set; otherwise the
        ' earlier values stay.
        If bVorigePeriodeOpnemen Then
            Try
                If sVorigeJaar = "" Then
                    iTordeLixJaarVorig = 0
                    iTordeLixPeriodeVorig = 0
                Else
                    iTordeLixJaarVorig = sVorigeJaar
                    iTordeLixPeriodeVorig = sVorigePeriode
                End If
            Catch ex As Exception
                iTordeLixJaarVorig = 0
                iTordeLixPeriodeVorig = 0
            End Try
        End If

        ' Edit mode. The new values are already stored above. Only the pair for the active mode is
        ' compared with its Temp snapshot. For example, a period changed from 3 to 4 builds the
        ' message, and Yes re-imports; an unchanged pair closes the popup silently.
        If Not cmbPopupNieuwKlant.IsEnabled Then

            PopupNieuw.IsOpen = False

            Dim sMsg As String = ""

            If bVorigePeriode Then

                If iTordeLixJaarVorig <> iJaarVorigTemp Or iTordeLixPeriodeVorig <> iPeriodeVorigTemp Then
                    sMsg = "U heeft de periodegegevens van de vorige periode gewijzigd." & System.Environment.NewLine &
                    System.Environment.NewLine & "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven." & System.Environment.NewLine &
                    System.Environment.NewLine & "Wilt u de financiële gegevens opnieuw inlezen?"
                End If
            Else

                If iTordeLixJaar <> iJaarTemp Or iTordeLixPeriode <> iPeriodeTemp Then
                    sMsg = "U heeft de periodegegevens van de huidige periode gewijzigd." & System.Environment.NewLine &
                    System.Environment.NewLine & "Indien u voor 'Ja' kiest worden de gegevens op de balans en winst-en-verliesrekening overschreven. Daarnaast worden bijbehorende velden in de toelichtingen overschreven." & System.Environment.NewLine &
                    System.Environment.NewLine & "Wilt u de financiële gegevens opnieuw inlezen?"
                End If
            End If

            If sMsg <> "" Then
                If PMmisc.Question(sMsg, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                    ImportRecordEnOfTordeLix(True)
                End If
            End If

        Else
            ' New-report mode requires a client. A selection that cannot be read leaves 0, which
            ' is treated as no choice and reopens the client dropdown.
            Dim iRelatieID As Integer = 0
            Try
                iRelatieID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbPopupNieuwKlant), "RelatieID")
            Catch ex As Exception
            End Try
            If iRelatieID = 0 Then
                Dim sMsg As String = "U heeft geen klant gekozen." & System.Environment.NewLine &
                System.Environment.NewLine & "Kies eerst een klant en probeert u het daarna opnieuw."

                PopupNieuw.StaysOpen = True
                PMmisc.msgBoxInfo(sMsg, MessageBoxButton.OK, Me)
                cmbPopupNieuwKlant.Focus()
                cmbPopupNieuwKlant.IsDropDownOpen = True
                PopupNieuw.StaysOpen = False
                Exit Sub
            End If

            Mouse.OverrideCursor = Cursors.Wait

            ' Inserts the new report row as not checked and not sent, including the previous
            ' period, and stamps it with the assembly version. The returned ID is used to reselect
            ' the row. If the insert throws, lngRecordID stays 0 and the list is still refreshed.
            Dim lngRecordID As Long = 0
            Try
                Dim hshTarget As New Hashtable

                hshTarget.Add("RelatieID", iRelatieID)
                hshTarget.Add("Jaar", iRapportageJaar)
                hshTarget.Add("BerichtSoort", sBerichtsoort)
                hshTarget.Add("VorigePeriodeOpnemen", True)
                hshTarget.Add("Gecontroleerd", False)
                hshTarget.Add("Verzonden", False)
                hshTarget.Add("ApplicatieVersie", PMfuncties.HaalAssemblyVersie)

                lngRecordID = _database.InsertRecord("tblXbrlRapportage", hshTarget)

                If _database.ErrorCount > 0 Then
                    _database.GetErrorMessages(True)
                End If
            Catch ex As Exception

            End Try

            If chkToonVerzonden.IsChecked = True Then
                chkToonAlle.IsChecked = True
            End If

            VulKlantenLijst(False, False)

            If lvwKlanten.Items.Count > 0 Then

                Try

                    ' Selects the new row by RapportID and scrolls to it. A failure here is
                    ' ignored, and the popup still closes.
                    PMmisc.SelectDataRowInListView(lvwKlanten, "RapportID", lngRecordID)

                    lvwKlanten.ScrollIntoView(lvwKlanten.Items(lvwKlanten.SelectedIndex))

                Catch ex As Exception

                End Try


            End If

            PopupNieuw.IsOpen = False

            Mouse.OverrideCursor = Nothing

        End If

    End Sub

    ''' <summary>
    ''' A new client clears all four period combos, then loads the years for the new RelatieID. A
    ''' SelectedValue that cannot be converted is caught, leaving the combos empty.
    ''' </summary>
    Private Sub cmbPopupNieuwKlant_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        Try
            LeegmakenTordeLixPerioden()

            Dim iRelatieID As Integer = cmbPopupNieuwKlant.SelectedValue
            VulComboosTordeLixJaren(iRelatieID)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Both year combos share one handler. It is detached while the combos are cleared, so the
    ''' cleared selection does not start a period load, and it is reattached afterwards.
    ''' </summary>
    Private Sub LeegmakenTordeLixPerioden()

        RemoveHandler cmbPopupNieuwKlantJaarHuidig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
        RemoveHandler cmbPopupNieuwKlantJaarVorig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged

        cmbPopupNieuwKlantJaarHuidig.Items.Clear()
        cmbPopupNieuwKlantJaarVorig.Items.Clear()
        cmbPopupNieuwKlantPeriodeHuidig.Items.Clear()
        cmbPopupNieuwKlantPeriodeVorig.Items.Clear()

        cmbPopupNieuwKlantJaarHuidig.Text = ""
        cmbPopupNieuwKlantJaarVorig.Text = ""
        cmbPopupNieuwKlantPeriodeHuidig.Text = ""
        cmbPopupNieuwKlantPeriodeVorig.Text = ""

        AddHandler cmbPopupNieuwKlantJaarHuidig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged
        AddHandler cmbPopupNieuwKlantJaarVorig.SelectionChanged, AddressOf cmbPopupNieuwKlantJaarHuidig_SelectionChanged

    End Sub

    ''' <summary>
    ''' Handles both year combos and picks the matching period combo by the sender's Name. The
    ''' relation comes from the client combo in new-report mode, otherwise from iActieveRelatieID.
    ''' The period combo is always cleared, but it is refilled only when a year item is selected.
    ''' </summary>
    Private Sub cmbPopupNieuwKlantJaarHuidig_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        Dim cmb As ComboBox = sender
        Dim cmbP As ComboBox = Nothing
        If cmb.Name = cmbPopupNieuwKlantJaarVorig.Name Then
            cmbP = cmbPopupNieuwKlantPeriodeVorig
        Else
            cmbP = cmbPopupNieuwKlantPeriodeHuidig
        End If

        cmbP.Items.Clear()

        Dim iRelatieID As Integer = 0
        If cmbPopupNieuwKlant.IsEnabled Then
            iRelatieID = cmbPopupNieuwKlant.SelectedValue
        Else
            iRelatieID = iActieveRelatieID
        End If

        Dim iJaar As Integer = 0

        Dim cmbSelectedItem As ComboBoxItem = cmb.SelectedItem
        If cmbSelectedItem IsNot Nothing Then
            iJaar = cmbSelectedItem.Content.ToString

            VulComboTordeLixPeriode(iRelatieID, iJaar, cmbP)

        End If

    End Sub

    ''' <summary>
    ''' Sorts the returned years around the report year N. A row for N goes into both combos and
    ''' becomes the current combo's text. N+1 goes only into the current combo, and N−1 only into
    ''' the previous combo, which also gets it as text. Every other year is ignored.
    ''' </summary>
    Private Sub VulComboosTordeLixJaren(ByVal iRelatieID As Integer)

        cmbPopupNieuwKlantJaarHuidig.Items.Clear()
        cmbPopupNieuwKlantJaarVorig.Items.Clear()

        Dim sSql As String

        sSql = PMfuncties.HaalSqlVulComboosTordeLixJaren(iRelatieID)

        Dim dtCombo As New DataTable
        _database.GetData(sSql, dtCombo)

        Dim drAll() As DataRow = dtCombo.Select("")

        For Each dr As DataRow In drAll

            Dim sJaar As String = dr("Year").ToString()

            If sJaar = iRapportageJaar.ToString Then
                Dim cmbItemHuidig As New ComboBoxItem
                Dim cmbItemVorig As New ComboBoxItem

                cmbItemHuidig.Content = sJaar
                cmbItemVorig.Content = sJaar

                cmbPopupNieuwKlantJaarHuidig.Items.Add(cmbItemHuidig)
                cmbPopupNieuwKlantJaarVorig.Items.Add(cmbItemVorig)

                cmbPopupNieuwKlantJaarHuidig.Text = sJaar

            ElseIf sJaar = (iRapportageJaar + 1).ToString Then

                Dim cmbItem As New ComboBoxItem
                cmbItem.Content = sJaar

                cmbPopupNieuwKlantJaarHuidig.Items.Add(cmbItem)

            ElseIf sJaar = (iRapportageJaar - 1).ToString Then

                Dim cmbItem As New ComboBoxItem

                cmbItem.Content = sJaar

                cmbPopupNieuwKlantJaarVorig.Items.Add(cmbItem)
                cmbPopupNieuwKlantJaarVorig.Text = sJaar

            End If

        Next

    End Sub

    ''' <summary>
    ''' Fills the given combo with the Period values for the relation and year. In new-report mode
    ''' it preselects the highest period found in bb_balance for that year and company; if that
    ''' lookup fails, the text is left unchanged. Edit mode skips this step so that ZetComboItem can
    ''' apply the stored values.
    ''' </summary>
    Private Sub VulComboTordeLixPeriode(ByVal iRelatieID As Integer, ByVal iJaar As Integer, ByVal cmb As ComboBox)

        cmb.Items.Clear()

        Dim sSql As String

        sSql = PMfuncties.HaalSqlVulComboTordeLixPeriode(iRelatieID, iJaar)

        Dim dtCombo As New DataTable
        _database.GetData(sSql, dtCombo)

        Dim drAll() As DataRow = dtCombo.Select("")

        For Each dr As DataRow In drAll

            Dim dri As DataRow = dr

            Dim cmbItem As New ComboBoxItem

            cmbItem.Content = dri("Period").ToString

            cmb.Items.Add(cmbItem)

        Next

        If cmbPopupNieuwKlant.IsEnabled Then

            Try
                Dim iBBperiode As Integer = _database.GetMax("Period", "bb_balance", "Year=" & iJaar & " AND CompanyID=" & iRelatieID)
                cmb.Text = iBBperiode.ToString
            Catch ex As Exception

            End Try


        End If


    End Sub

#End Region

#Region "identificatie"

#Region "onderneming"

    ''' <summary>
    ''' Stores the sender in the shared currentTextBox field before calling
    ''' CheckDataIndividueleTextBox, which gets no text box argument of its own.
    ''' </summary>
    Private Sub txtNamebusiness_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        currentTextBox = CType(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtAlgemeen, grdAlgemeen, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' A double-click opens the zoom window for the clicked text box.
    ''' </summary>
    Private Sub txtDocumentInformation_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        ToonZoomVenster(CType(sender, TextBox), Nothing)

    End Sub

    ''' <summary>
    ''' Warns only when a legal form is already filled in. The part about the report type is added
    ''' only when the active type is not "Vennootschappelijk".
    ''' </summary>
    Private Sub cmbLegalForm_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs)

        If cmbLegalForm.Text <> "" Then

            Dim sMsg As String = "Het wijzigen van de rechtsvorm heeft gevolgen voor de inhoud van sommige velden. Velden die niet relevant zijn voor de te kiezen rechtsvorm zullen automatisch worden leeggemaakt." & System.Environment.NewLine & System.Environment.NewLine
            If sActieveJaarrekeningType <> "Vennootschappelijk" Then
                sMsg &= "Daarnaast is het jaarrekeningtype '" & sActieveJaarrekeningType & "' alleen beschikbaar voor de rechtsvormen 'Besloten vennootschap' en 'Naamloze vennootschap'." & System.Environment.NewLine &
                    "Bij alle andere rechtsvormen wordt het jaarrekeningtype automatisch gewijzigd in 'Vennootschappelijk'." & System.Environment.NewLine & System.Environment.NewLine
            End If
            sMsg &= "Wijzig de rechtsvorm alleen als u zeker weet dat dit noodzakelijk is." & System.Environment.NewLine & System.Environment.NewLine & "Wilt u doorgaan?"

            If PMmisc.Question(sMsg, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then

                Try
                    ' On Yes the handler is detached while the dropdown is reopened, so reopening
                    ' does not ask again. It is then reattached, and the pending-change flag is
                    ' set.
                    RemoveHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened

                    cmbLegalForm.Focus()
                    cmbLegalForm.IsDropDownOpen = True

                    AddHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                    bRechtsvormGewijzigdVorigePeriodeNogNiet = True
                Catch ex As Exception
                    AddHandler cmbLegalForm.DropDownOpened, AddressOf cmbLegalForm_DropDownOpened
                End Try

            End If
        End If

    End Sub


#End Region

#End Region

End Class
End Namespace
