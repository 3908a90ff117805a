' Handles the personnel card window's menu commands. Most of them open another window as a modal
' dialog, handing it a reference to this window, and show a wait cursor and dim this window while
' the dialog is open. After the dialog closes they reload the card, the staff list or the leave
' data. Standard dialogs are chosen by a name string in OpenStandaardFormDialog, and lookup-table
' editors get their table and column names through OpenStandaardForm_BeheerPersoneelsItems. The
' leave work-code popup's confirm handler validates six combo selections, analyses the changed
' codes, asks for confirmation and an admin logon, and rewrites the old codes in four tables. It
' then stores the new codes in the pub_sWerkcode fields that later comparisons rely on.
Imports BRANODEX
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input

Partial Public Class PersonnelCardWindow
    Inherits Window

#Region "Global data declarations"
#End Region 'Classwide declarations

    ''' <summary>
    ''' Opens user account management modally. ShowDialog blocks until that window closes, so the
    ''' list and card reloads below run only afterwards and pick up any changes made there. The
    ''' open-window counter is raised here even though the window is modal.
    ''' </summary>
    Private Sub mnuGebruikers_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Cursor = Cursors.Wait
        ' Mouse.OverrideCursor applies the wait cursor to the whole application, over any
        ' element's own cursor. It stays in force until it is set back to Nothing, which is why
        ' every path below resets it.
        Mouse.OverrideCursor = Cursor
        ' The reduced opacity marks this window as sitting behind a dialog.
        Me.Opacity = 0.8
        Dim oGebruikers As New UserAccountsWindow
        ' The child window gets a reference back to this window through parentFormPersoneelsKaart.
        oGebruikers.parentFormPersoneelsKaart = Me
        App.app_iNumberOfOpenedWindows += 1
        oGebruikers.ShowDialog()
        ' The staff list is refilled before the card, so the card is loaded against the refreshed
        ' list.
        VulPersoneelLijst()
        VulPersoneelsKaart()
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Shows the FTE popup at the mouse position. It closes as soon as the user clicks outside it.
    ''' </summary>
    Private Sub mnuFTE_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        '.PLACEMENT property can be changed to 'place the popup window in the desired position as follows:
        '   1   - Mouse ..........When this placement mode is set, the popup window will be placed relative to the current mouse/pointer location.
        '   2   - Bottom .........When this placement mode is set, the popup window will be placed below the target element.
        '   3   - AbsolutePoint...When this placement mode is set, the popup window will be placed at a location specified by the x-coordinate and y-coordinate.
        '   4   - Center .........When this placement mode is set, the popup window will be placed relative to the center of the target element.
        '   5   - Left ...........When this placement mode is set, the popup window will be placed to the left of the target element.
        '   6   - Right ..........When this placement mode is set, the popup window will be placed to the right of the target element.
        '   7   - Top ............When this placement mode is set, the popup window will be placed above the target element.
        popupFTE.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse

        '.STAYS OPEN property can be set to:
        '   1.  True    - Popup window persists/remains on the screen.
        '   2.  False   - Popup window disappears when user clicks outside of the popup window
        popupFTE.StaysOpen = False

        '.IS OPEN property determines whether or not the popupwindow is displayed
        '   1. True indicates that the popup window is displayed
        '   2. False indicates that popup window is hidden/closed. 
        popupFTE.IsOpen = True

        ' The popup is filled after IsOpen is set. The text box is focused last because controls
        ' inside a closed WPF popup are not displayed and cannot take keyboard focus.
        VulFTEfactor()
        txtFTE.Focus()
    End Sub
    Private Sub mnuAfdelingen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' The helper sets the wait cursor and returns only after the dialog closes. It does not
        ' reset the cursor, so each caller does that itself.
        OpenStandaardFormDialog("frmAfdelingen")
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    Private Sub mnuBedrijfsmiddelen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Same pattern as the other standard dialogs: the helper opens the window modally and this
        ' handler restores the cursor afterwards.
        OpenStandaardFormDialog("frmBedrijfseigendommenbeheer")
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    Private Sub mnuFuncties_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        ' Arguments are: the window title, the lookup table, its ID column and its name column.
        ' The last two name a second table and the column in it that holds the lookup's IDs. How
        ' those two are used is left to ItemsManagementWindow.
        OpenStandaardForm_BeheerPersoneelsItems("Beheer functies", "tblFuncties", "FunctieID", "Omschrijving", "tblPersoneelEigenFuncties", "FunctieID")

    End Sub
    Private Sub mnuLeningen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        OpenStandaardFormDialog("frmLeningen")
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    Private Sub mnuVerzekeringen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        OpenStandaardFormDialog("frmVerzekeringen")
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    Private Sub mnuStudiestatussen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Same lookup editor as the functions menu, here for study statuses, checked against the
        ' StatusID column of the training table.
        OpenStandaardForm_BeheerPersoneelsItems("Beheer Studiestatussen", "tblPersoneelEigenOpleidingenStudiestatus", "ID", "Studiestatus", "tblPersoneelEigenOpleidingen", "StatusID")
    End Sub
    Private Sub mnuMedewerkertypen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Employee types share their checking table with contract types below, each through its
        ' own ID column.
        OpenStandaardForm_BeheerPersoneelsItems("Beheer Medewerkertypen", "tblPersoneelEigenMedewerkertypen", "ID", "Type", "tblPersoneelEigenContracten", "MedewerkertypeID")
    End Sub
    Private Sub mnuContractsoorten_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        OpenStandaardForm_BeheerPersoneelsItems("Beheer contractsoorten", "tblPersoneelEigenContractsoorten", "ID", "Soort", "tblPersoneelEigenContracten", "ContractsoortID")
    End Sub
    Private Sub mnuBedrijfseigendommenSoorten_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Lookup editor for kinds of business assets, checked against the BedrijfseigendomSoortID
        ' column.
        OpenStandaardForm_BeheerPersoneelsItems("Beheer soorten bedrijfsmiddelen t.b.v. personeel", "tblPersoneelEigenBedrijfseigendommenSoorten", "ID", "Soort", "tblPersoneelEigenBedrijfseigendommen", "BedrijfseigendomSoortID")
    End Sub
    Private Sub mnuTitulatuur_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        OpenStandaardFormDialog("frmTitulatuur")
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
    ''' <summary>
    ''' After the responsibilities dialog only the card is reloaded, so edits made in the dialog
    ''' appear on the card.
    ''' </summary>
    Private Sub mnuVerantwoordelijkheden_Click_1(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        OpenStandaardFormDialog("frmVerantwoordelijkheden")
        VulPersoneelsKaart()
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub mnuVerantwoordelijken_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Same as the responsibilities handler: the card is reloaded once the dialog has closed.
        OpenStandaardFormDialog("frmVerantwoordelijken")
        VulPersoneelsKaart()
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
    ''' <summary>
    ''' After the leave entitlement dialog, GetVerlofGegevens reloads the leave figures rather than
    ''' the whole card.
    ''' </summary>
    Private Sub mnuVerlofRecht_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        OpenStandaardFormDialog("frmVerlofRecht")
        GetVerlofGegevens()
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
    ''' <summary>
    ''' Builds the window that matches sFormName and shows it modally with this window as its
    ''' parent. An unknown name throws NotSupportedException after the wait cursor and dimming are
    ''' already set, and the exception goes to the calling handler.
    ''' </summary>
    Private Sub OpenStandaardFormDialog(ByVal sFormName As String)
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Me.Opacity = 0.8
        ' form is declared as Object, so parentFormPersoneelsKaart and ShowDialog below are
        ' late-bound and resolved at run time. If a window in the list lacks that property, the
        ' failure shows up only when the line runs.
        Dim form As Object

        ' The case strings must match exactly what the menu handlers pass in. The comparison is an
        ' ordinary string match, so a misspelled name ends up in Case Else.
        Select Case sFormName
            Case "frmVerantwoordelijken"
                form = New ResponsibilitiesWindow2
            Case "frmVerantwoordelijkheden"
                form = New ResponsibilitiesWindow
            Case "frmVerlofRecht"
                form = New VerlofRechtWindow
            Case "frmTitulatuur"
                form = New TitulatuurWindow
            Case "frmAfdelingen"
                form = New DepartmentsWindow
            Case "frmBedrijfseigendommenbeheer"
                form = New BusinessAssetsForm
            Case "frmLeningen"
                form = New LoansWindow
            Case "frmVerzekeringen"
                form = New InsuranceWindow
            Case Else
                Throw New NotSupportedException(String.Format("Formulier {0} wordt niet ondersteund", sFormName))
        End Select

        form.parentFormPersoneelsKaart = Me
        ' Blocks until the dialog closes. Cursor and opacity are left as they are for the caller
        ' to handle.
        form.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens the generic lookup-table editor. The six strings are copied into its public fields
    ''' before ShowDialog, so they must be set before the window is shown.
    ''' </summary>
    Private Sub OpenStandaardForm_BeheerPersoneelsItems(ByVal sTitel As String, ByVal sTableName As String, ByVal sIDfieldName As String, ByVal sNaamFieldName As String, ByVal sControleTabel As String, ByVal sControleTabelIDField As String)

        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Me.Opacity = 0.8
        Dim oFrmBeheerPersoneelsItems As New ItemsManagementWindow
        oFrmBeheerPersoneelsItems.parentFormPersoneelsKaart = Me
        oFrmBeheerPersoneelsItems.pub_sFormTitle = sTitel
        oFrmBeheerPersoneelsItems.pub_sTableName = sTableName
        oFrmBeheerPersoneelsItems.pub_sIDfieldName = sIDfieldName
        oFrmBeheerPersoneelsItems.pub_sNaamFieldName = sNaamFieldName
        oFrmBeheerPersoneelsItems.pub_sControleTabel = sControleTabel
        oFrmBeheerPersoneelsItems.pub_sControleTabelIDField = sControleTabelIDField
        ' Hides this window's taskbar button while the modal editor is open. The value is not
        ' changed back in this method.
        Me.ShowInTaskbar = False

        oFrmBeheerPersoneelsItems.ShowDialog()
        ' Unlike OpenStandaardFormDialog, this helper restores the cursor itself, so its callers
        ' do nothing afterwards.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
    ''' <summary>
    ''' Shows the leave work-code popup at the mouse position. With StaysOpen False, a click outside
    ''' it closes it and discards what was picked.
    ''' </summary>
    Private Sub mnuWerkcodesVerlof_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        '.PLACEMENT property can be changed to 'place the popup window in the desired position as follows:
        '   1   - Mouse ..........When this placement mode is set, the popup window will be placed relative to the current mouse/pointer location.
        '   2   - Bottom .........When this placement mode is set, the popup window will be placed below the target element.
        '   3   - AbsolutePoint...When this placement mode is set, the popup window will be placed at a location specified by the x-coordinate and y-coordinate.
        '   4   - Center .........When this placement mode is set, the popup window will be placed relative to the center of the target element.
        '   5   - Left ...........When this placement mode is set, the popup window will be placed to the left of the target element.
        '   6   - Right ..........When this placement mode is set, the popup window will be placed to the right of the target element.
        '   7   - Top ............When this placement mode is set, the popup window will be placed above the target element.
        PopupWerkcodesVerlof.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse

        '.STAYS OPEN property can be set to:
        '   1.  True    - Popup window persists/remains on the screen.
        '   2.  False   - Popup window disappears when user clicks outside of the popup window
        PopupWerkcodesVerlof.StaysOpen = False

        '.IS OPEN property determines whether or not the popupwindow is displayed
        '   1. True indicates that the popup window is displayed
        '   2. False indicates that popup window is hidden/closed. 
        PopupWerkcodesVerlof.IsOpen = True
    End Sub

    Private Sub cmdResetVerlofcodes_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Reloads the stored codes into the combos, throwing away any selections that were not
        ' confirmed.
        VulVastgelegdeVerlofcodes()

    End Sub
    ''' <summary>
    ''' Confirms the six leave work codes. The order is: read the combos, reject empty, unchanged or
    ''' duplicate input, analyse each changed code, ask for confirmation, require an admin logon,
    ''' rewrite the old codes in the database, then store the new values.
    ''' </summary>
    Private Sub cmdBevestigenWerkcodes_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Keeps the popup open while message boxes take focus. Every exit path below sets
        ' StaysOpen back to False.
        PopupWerkcodesVerlof.StaysOpen = True
        Dim sWerkcodeVV, sWerkcodeTVT, sWerkcodeBV, sWerkcodeSV, sWerkcodeZV, sWerkcodeFV As String

        'VV Verlof via Vakantieaanvragen
        sWerkcodeVV = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVVcode), "Werkcode")

        'TVT
        sWerkcodeTVT = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbATVcode), "Werkcode")

        'BV
        sWerkcodeBV = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbBVcode), "Werkcode")

        'SV
        sWerkcodeSV = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbSVcode), "Werkcode")

        'ZV
        sWerkcodeZV = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbZVcode), "Werkcode")

        'FV
        sWerkcodeFV = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbFeestCode), "Werkcode")

        ' Checks are made in this order: any empty code, then no change at all, then duplicates.
        ' An empty code is reported even when all the others are unchanged.
        If sWerkcodeVV = "" _
            OrElse sWerkcodeTVT = "" _
            OrElse sWerkcodeBV = "" _
            OrElse sWerkcodeSV = "" _
            OrElse sWerkcodeZV = "" _
            OrElse sWerkcodeFV = "" Then
            ' The user must complete every code before anything is analysed or written.
            PMmisc.msgBoxInfo("Een van de werkcodes bevat een lege waarde! Zorg eerst voor een complete registratie svp.", MessageBoxButton.OK, Me)
            PopupWerkcodesVerlof.StaysOpen = False
            Exit Sub

        ElseIf sWerkcodeVV = pub_sWerkcodeVV _
               AndAlso sWerkcodeTVT = pub_sWerkcodeTvT _
               AndAlso sWerkcodeBV = pub_sWerkcodeBV _
               AndAlso sWerkcodeSV = pub_sWerkcodeSV _
               AndAlso sWerkcodeZV = pub_sWerkcodeZV _
               AndAlso sWerkcodeFV = pub_sWerkcodeFV Then
            ' All six match the stored pub_sWerkcode values, so there is nothing to save.
            PMmisc.msgBoxInfo("Er is niets gewijzigd!", MessageBoxButton.OK, Me)
            PopupWerkcodesVerlof.StaysOpen = False
            Exit Sub

        ElseIf sWerkcodeVV = sWerkcodeTVT _
               OrElse sWerkcodeVV = sWerkcodeBV _
               OrElse sWerkcodeVV = sWerkcodeSV _
               OrElse sWerkcodeVV = sWerkcodeZV _
               OrElse sWerkcodeVV = sWerkcodeFV _
               OrElse sWerkcodeTVT = sWerkcodeBV _
               OrElse sWerkcodeTVT = sWerkcodeSV _
               OrElse sWerkcodeTVT = sWerkcodeZV _
               OrElse sWerkcodeTVT = sWerkcodeFV _
               OrElse sWerkcodeBV = sWerkcodeSV _
               OrElse sWerkcodeBV = sWerkcodeZV _
               OrElse sWerkcodeBV = sWerkcodeFV _
               OrElse sWerkcodeSV = sWerkcodeZV _
               OrElse sWerkcodeSV = sWerkcodeFV _
               OrElse sWerkcodeZV = sWerkcodeFV Then
            PMmisc.msgBoxInfo("Iedere verlofwerkcode dient uniek te zijn! U hebt 'dubbele' waarden ingevoerd.", MessageBoxButton.OK, Me)
            PopupWerkcodesVerlof.StaysOpen = False
            Exit Sub
        End If

        '_____________________________________________________________________________________________________________

        '                     A N A L Y S E        V A N         W E R K C O D E S
        '_____________________________________________________________________________________________________________

        Dim sVVAnalyse As String = "", sTVTAnalyse As String = "", sBVAnalyse As String = "", sSVAnalyse As String = "", sZVAnalyse As String = "", sFVAnalyse As String = ""

        ' The wait cursor covers the analysis calls, which query the database.
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        'VV Verlof via Vakantieaanvragen
        If sWerkcodeVV <> pub_sWerkcodeVV Then
            ' Only codes that differ from the stored value are analysed. A non-empty result means
            ' findings, and the texts are joined in the VV, TVT, BV, SV, ZV, FV order inside the
            ' warning below.
            sVVAnalyse = PMWerkcodesWijzigen.WerkcodesAnalyseren(_database, sWerkcodeVV)
        End If

        'TVT
        If sWerkcodeTVT <> pub_sWerkcodeTvT Then
            sTVTAnalyse = PMWerkcodesWijzigen.WerkcodesAnalyseren(_database, sWerkcodeTVT)
        End If

        'BV
        If sWerkcodeBV <> pub_sWerkcodeBV Then
            sBVAnalyse = PMWerkcodesWijzigen.WerkcodesAnalyseren(_database, sWerkcodeBV)
        End If

        'SV
        If sWerkcodeSV <> pub_sWerkcodeSV Then
            sSVAnalyse = PMWerkcodesWijzigen.WerkcodesAnalyseren(_database, sWerkcodeSV)
        End If

        'ZV
        If sWerkcodeZV <> pub_sWerkcodeZV Then
            sZVAnalyse = PMWerkcodesWijzigen.WerkcodesAnalyseren(_database, sWerkcodeZV)
        End If

        'FV
        If sWerkcodeFV <> pub_sWerkcodeFV Then
            sFVAnalyse = PMWerkcodesWijzigen.WerkcodesAnalyseren(_database, sWerkcodeFV)
        End If

        '_____________________________________________________________________________________________________________

        PopupWerkcodesVerlof.StaysOpen = False

        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        ' If any analysis returned text, the user gets the stronger warning that quotes the
        ' findings. Otherwise the plain confirmation is shown. Both are Yes/No questions.
        If sVVAnalyse <> "" _
           OrElse sTVTAnalyse <> "" _
           OrElse sBVAnalyse <> "" _
           OrElse sSVAnalyse <> "" _
           OrElse sZVAnalyse <> "" _
           OrElse sFVAnalyse <> "" Then
            Dim iVraagAanwezig As Integer =
                PMmisc.msgBoxInfo("U wilt de waarde(s) van een of meer verlofwerkcodes wijzigen of vastleggen, maar de applicatie heeft de volgende analyse uitgevoerd:" + System.Environment.NewLine + System.Environment.NewLine +
                   sVVAnalyse + sTVTAnalyse + sBVAnalyse + sSVAnalyse + sZVAnalyse + sFVAnalyse +
                   "Zorg, dat u héél zeker van uw zaak bent als u toch de nieuwe waarde(n) wilt doorvoeren (bijvoorbeeld als u een 'oude' verlofcode wilt herstellen of als u weet, dat gebruikers verlof hebben weggeschreven onder een niet als verlofcode geregistreerde werkcode). Zoniet, dan wordt u dringend geadviseerd om de wijziging(en) NIET door te voeren! U zou hiermee uw urenregistraties onherstelbaar vervuilen." +
                    System.Environment.NewLine + System.Environment.NewLine +
                    "Genereer evt. eerst een back-up van uw database!" +
                   System.Environment.NewLine + System.Environment.NewLine +
                   "Weet u zeker dat u toch door wilt gaan?", MessageBoxButton.YesNo, Me)
            ' On No, the stored codes are put back into the combos and nothing is written.
            If iVraagAanwezig = vbNo Then
                VulVastgelegdeVerlofcodes()     'Werkcodes weer terugplaatsen ihplv ingevulde waarden
                Exit Sub
            End If
        Else
            Dim iVraagAanwezig As Integer =
                PMmisc.msgBoxInfo("U wilt de waarde(s) van een of meer verlofwerkcodes wijzigen of vastleggen." + System.Environment.NewLine + System.Environment.NewLine +
                     "De applicatie heeft een analyse uitgevoerd en geen onregelmatigheden gevonden. Alle veldwaarden in de database, waarin de oude werkcode voorkomt, zullen worden vervangen door de nieuwe code(s)." + System.Environment.NewLine + System.Environment.NewLine +
                     "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me)
            ' Same as the warning branch: declining restores the stored codes and leaves the
            ' database unchanged.
            If iVraagAanwezig = vbNo Then
                VulVastgelegdeVerlofcodes()     'Werkcodes weer terugplaatsen ihplv ingevulde waarden
                Exit Sub
            End If
        End If

        '_____________________________________________________________________________

        'XXXX ---- XXXX ADMINISTRATIEVE CONTROLE XXXX ---- XXXX 
        Try
            ' The current person's Inlognaam is read from tblPersoneelEigen by PersoonID. Only the
            ' exact value "Admin" skips the admin logon.
            Dim iPersoonID As Integer = App.PersoonID
            If _database.GetValue("Inlognaam", "tblPersoneelEigen", "PersoonID =" & iPersoonID & "").ToString <> "Admin" Then

                Dim frmAdminLogOn As frmPopUpAdminLogOn

' Loop target: each failed attempt opens a fresh logon dialog. The loop ends only when the dialog
' reports it was unlocked or cancelled.
NewLogOn:

                frmAdminLogOn = New frmPopUpAdminLogOn
                Me.Opacity = 0.8
                frmAdminLogOn.ShowDialog()

                ' Cancelling restores opacity and leaves without writing anything. The combos keep
                ' the values the user picked.
                If frmAdminLogOn.bIsCancelled = True Then
                    Me.Opacity = 1
                    Exit Sub
                End If

                If frmAdminLogOn.bOntgrendeld = False Then
                    ' A failed unlock returns to the label and shows a new logon dialog.
                    GoTo NewLogOn
                Else
                    Me.Opacity = 1
                End If
            End If
        Catch ex As Exception
            ' Any exception from the login-name lookup or the logon dialog ends up here, and the
            ' change is abandoned before any rewrite.
            PMmisc.msgBoxError("SQL Server retourneert een foutmelding m.b.t. uw persoonsID-nummer!" + System.Environment.NewLine + System.Environment.NewLine +
                               " Meldt u opnieuw aan in PM-Record en probeer het nog eens. Indien het probleem blijft bestaan gelieve u contact op te nemen met uw systeembeheerder." +
                                System.Environment.NewLine + System.Environment.NewLine +
                                ".NET foutmelding: " & ex.Message, ex.Message, Me)
            Exit Sub
        End Try
        'XXXX ---- XXXX ADMINISTRATIEVE CONTROLE XXXX ---- XXXX

        '_______________________________ DE VERLOFWERKCODES WIJZIGEN ________________________________

        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing

        'VV
        If sWerkcodeVV <> pub_sWerkcodeVV Then
            ' For each changed code the old value is replaced by the new one in four places: the
            ' code's own column in Systeem, and the Werkcode column of the day-hours, day-planning
            ' and leave-request tables. The old value comes from the pub_ field, so those fields
            ' must keep the stored codes until the assignments further down.
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "Systeem", "VakantieCode", pub_sWerkcodeVV, sWerkcodeVV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblUrenPerDag", "Werkcode", pub_sWerkcodeVV, sWerkcodeVV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblUrenPlanningPerDag", "Werkcode", pub_sWerkcodeVV, sWerkcodeVV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblPersoneelEigenVerlofAanvragen", "Werkcode", pub_sWerkcodeVV, sWerkcodeVV)
        End If

        'TVT
        If sWerkcodeTVT <> pub_sWerkcodeTvT Then
            ' pub_sWerkcodeTvT and pub_sWerkcodeTVT are the same field, since Visual Basic
            ' identifiers ignore case.
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "Systeem", "ATVCode", pub_sWerkcodeTvT, sWerkcodeTVT)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblUrenPerDag", "Werkcode", pub_sWerkcodeTvT, sWerkcodeTVT)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblUrenPlanningPerDag", "Werkcode", pub_sWerkcodeTvT, sWerkcodeTVT)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblPersoneelEigenVerlofAanvragen", "Werkcode", pub_sWerkcodeTvT, sWerkcodeTVT)
        End If

        'BV
        If sWerkcodeBV <> pub_sWerkcodeBV Then
            ' The special-leave code is stored in Systeem's BijzonderCode column. The other three
            ' tables use the shared Werkcode column.
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "Systeem", "BijzonderCode", pub_sWerkcodeBV, sWerkcodeBV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblUrenPerDag", "Werkcode", pub_sWerkcodeBV, sWerkcodeBV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblUrenPlanningPerDag", "Werkcode", pub_sWerkcodeBV, sWerkcodeBV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblPersoneelEigenVerlofAanvragen", "Werkcode", pub_sWerkcodeBV, sWerkcodeBV)

        End If

        'SV
        If sWerkcodeSV <> pub_sWerkcodeSV Then
            ' The study-leave code is rewritten in Systeem's StudieCode column and in the same
            ' three tables.
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "Systeem", "StudieCode", pub_sWerkcodeSV, sWerkcodeSV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblUrenPerDag", "Werkcode", pub_sWerkcodeSV, sWerkcodeSV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblUrenPlanningPerDag", "Werkcode", pub_sWerkcodeSV, sWerkcodeSV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblPersoneelEigenVerlofAanvragen", "Werkcode", pub_sWerkcodeSV, sWerkcodeSV)

        End If

        'ZV
        If sWerkcodeZV <> pub_sWerkcodeZV Then
            ' The sickness code lives in ZiekteCode and follows the same four-table rewrite.
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "Systeem", "ZiekteCode", pub_sWerkcodeZV, sWerkcodeZV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblUrenPerDag", "Werkcode", pub_sWerkcodeZV, sWerkcodeZV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblUrenPlanningPerDag", "Werkcode", pub_sWerkcodeZV, sWerkcodeZV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblPersoneelEigenVerlofAanvragen", "Werkcode", pub_sWerkcodeZV, sWerkcodeZV)
        End If

        'FV
        If sWerkcodeFV <> pub_sWerkcodeFV Then
            ' The holiday code is kept in FeestCode. It is the last of the six rewrites.
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "Systeem", "FeestCode", pub_sWerkcodeFV, sWerkcodeFV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblUrenPerDag", "Werkcode", pub_sWerkcodeFV, sWerkcodeFV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblUrenPlanningPerDag", "Werkcode", pub_sWerkcodeFV, sWerkcodeFV)
            PMWerkcodesWijzigen.WijzigWerkcodeInTabellen(_database, "tblPersoneelEigenVerlofAanvragen", "Werkcode", pub_sWerkcodeFV, sWerkcodeFV)
        End If

        ' The stored codes are updated only after every rewrite. The next confirmation compares
        ' against the new codes, both for its "nothing changed" check and as the old value to
        ' replace.
        pub_sWerkcodeVV = sWerkcodeVV
        pub_sWerkcodeTvT = sWerkcodeTVT
        pub_sWerkcodeBV = sWerkcodeBV
        pub_sWerkcodeSV = sWerkcodeSV
        pub_sWerkcodeZV = sWerkcodeZV
        pub_sWerkcodeFV = sWerkcodeFV

        ' Reloads the combos from the now-stored codes.
        VulVastgelegdeVerlofcodes()

        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
        PMmisc.msgBoxInfo("Uw wijzigingen zijn opgeslagen!", MessageBoxButton.OK, Me)
        ' The leave tab is enabled only after a successful save.
        tabVerlof.IsEnabled = True
    End Sub
    ''' <summary>
    ''' Opens the leave review checklist modally. Leave requests, the leave schedule and leave
    ''' figures are reloaded afterwards only when pub_bTabVerlofEersteKeerGotFocus is False; when it
    ''' is True, those three loads are skipped.
    ''' </summary>
    Private Sub mnuVerlofBeoordelen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Me.Opacity = 0.8
        Dim verlofBeoordelen As New ChecklistWindow

        verlofBeoordelen.parentFormPersoneelsKaart = Me
        Me.ShowInTaskbar = False

        verlofBeoordelen.ShowDialog()

        ' The same flag test as in the booking handler decides whether the three leave loads run.
        If pub_bTabVerlofEersteKeerGotFocus = False Then
            GetVerlofGegevens()
            VulVerlofAanvraagLijst()
            VulVerlofSchema()
        End If
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
    ''' <summary>
    ''' Opens leave booking modally, then refreshes the leave data under the same flag test as the
    ''' review handler.
    ''' </summary>
    Private Sub mnuVerlofBoeken_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Me.Opacity = 0.8
        Dim frmVerlofBoeken As New LeaveBookingWindow
        frmVerlofBoeken.parentFormPersoneelsKaart = Me
        Me.ShowInTaskbar = False
        frmVerlofBoeken.ShowDialog()
        If pub_bTabVerlofEersteKeerGotFocus = False Then
            GetVerlofGegevens()
            VulVerlofAanvraagLijst()
            VulVerlofSchema()
        End If
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
    ''' <summary>
    ''' Runs only when CheckVerlofjaren returns True. The department-head flag is passed on before
    ''' the window is shown.
    ''' </summary>
    Private Sub mnuVerlofJaarOverzicht_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If CheckVerlofjaren() = True Then

            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor
            Dim frmVerlofjaarOverzicht As New VacationYearReportWindow
            frmVerlofjaarOverzicht.pub_bIsAfdelingshoofdJOV = pub_bAfdelingshoofd
            App.app_iNumberOfOpenedWindows += 1
            ' Show is non-modal and returns at once, so the cursor is reset straight away and both
            ' windows stay usable.
            frmVerlofjaarOverzicht.Show()
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If

    End Sub
    ''' <summary>
    ''' Refreshes by opening a new instance of this window and closing the current one, but only
    ''' when CheckWijzigingenJN("menu") returns True.
    ''' </summary>
    Private Sub mnuVerversen_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If CheckWijzigingenJN("menu") = True Then
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor
            ' The counter is raised for the new card window before the current one closes.
            App.app_iNumberOfOpenedWindows += 1
            Dim frmNewPersoneelsKaart As New PersonnelCardWindow
            frmNewPersoneelsKaart.Show()
            Me.Close()
        End If
    End Sub
    Private Sub mnuTelefoonLijstje_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Opens the staff list non-modally with a reference back to this window, so no refresh
        ' follows it.
        Dim frmFotoTelefoonlijst As New PersoneelsLijst
        frmFotoTelefoonlijst.parentFormPersoneelsKaart = Me
        App.app_iNumberOfOpenedWindows += 1
        frmFotoTelefoonlijst.Show()

    End Sub
    Private Sub mnuExpiratieData_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Dim frmEindData As New ImportantDatesWindow
        frmEindData.parentFormPersoneelsKaart = Me
        App.app_iNumberOfOpenedWindows += 1
        ' Unlike the modal dialogs, which hide this window's taskbar button, this sets it visible,
        ' because the dates window is shown non-modally alongside it.
        Me.ShowInTaskbar = True
        frmEindData.Show()
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Opens the overviews window non-modally. It gets no parent reference.
    ''' </summary>
    Private Sub mnuOverzichten_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim frmOverzichten As New PersoneelsOverzichtenWindow
        App.app_iNumberOfOpenedWindows += 1
        frmOverzichten.Show()

    End Sub
    Private Sub mnuVerlofOverzicht_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Also gated on CheckVerlofjaren. The department-head flag goes to the overview's own
        ' field before it is shown.
        If CheckVerlofjaren() = True Then
            Dim frmVerlofOverzicht As New LeaveOverviewWindow
            frmVerlofOverzicht.pub_bIsAfdelingshoofdVO = pub_bAfdelingshoofd
            App.app_iNumberOfOpenedWindows += 1
            frmVerlofOverzicht.Show()
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Stores a photo for the current person in the foto column of tblPersoneelEigen, then reloads
    ''' the card to show it.
    ''' </summary>
    Private Sub mnuImagePersoneel_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        ' CInt throws InvalidCastException if txtPersoonID holds text that is not a number, for
        ' example when it is empty.
        PMfoto.WritePhoto(CInt(txtPersoonID.Text), "PersoonID", "tblPersoneelEigen", "foto")
        VulPersoneelsKaart()
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub


    ''' <summary>
    ''' Switches the list back to active staff. When CheckWijzigingenJN("") returns False, the
    ''' inactive option is re-selected, the event is marked handled and nothing is reloaded.
    ''' </summary>
    Public Sub chkActief_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        If CheckWijzigingenJN("") = False Then
            chkInactief.IsChecked = True
            chkActief.IsChecked = False
            ' Setting Handled stops the event here after the selection has been forced back to
            ' inactive.
            e.Handled = True        'A checked radiobutton can not be unchecked
            Exit Sub
        End If
        VulPersoneelLijst()
        ' The inactive marker is hidden because the card will now show an active person.
        txtInactief.Visibility = Visibility.Hidden

        ' The selection handler is attached after the list has been refilled, so selection changes
        ' made while filling do not reach it through this subscription. The card is then loaded
        ' for the current selection.
        AddHandler cmbPersoneel.SelectionChanged, AddressOf cmbPersoneel_SelectionChanged
        VulPersoneelsKaart()

    End Sub

End Class
