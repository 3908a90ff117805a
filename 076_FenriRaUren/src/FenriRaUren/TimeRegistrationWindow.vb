' Prepares the time-registration entry form in two modes: a blank new line typed from the
' hours/article checkboxes, or an existing line loaded from the row selected in lvwUren. Both
' paths set priv_RegistratieTypeValue first, then call ConfigureerInvoervelden,
' ShowTariefcodesOfArtikelprijzen and GetWerkcodesOfArtikelen in that order, so the combo lists
' match the type before values are put into them. Selection and combo handlers are detached around
' programmatic changes so those changes do not re-enter the handlers. Blocked lines are not
' loaded; instead the base registration and its sub-registrations are highlighted through
' SelecteerHoofdRegistratie and SelecteerSubRegistraties.
Imports FenriRaUren.BL
Imports PC = BRANODEX.Controls
Imports PMNieuw.Services.EventLogging
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media.Imaging

Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits Window

#Region " Record nieuw "
    ''' <summary>
    ''' Switches the form to entry of a new line. Wait cursor is set both on the window and globally
    ''' through Mouse.OverrideCursor, and both are reset at the end.
    ''' </summary>
    Private Sub GenerateNieuweRegel()
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' Marks the form as new-line mode; GetSelectedRecord sets this back to False when a line
        ' is loaded.
        priv_bNieuweRegel = True

        ' The handler is detached while the selection is cleared, so this programmatic deselect
        ' does not run lvwUren_SelectionChanged.
        RemoveHandler lvwUren.SelectionChanged, AddressOf lvwUren_SelectionChanged
        lvwUren.SelectedIndex = -1
        AddHandler lvwUren.SelectionChanged, AddressOf lvwUren_SelectionChanged

        Try
            txtImage.Visibility = Windows.Visibility.Visible
        Catch ex As Exception

        End Try
        Dim LoDay As String
        ' Indirect hours take precedence over direct hours; when neither checkbox is checked the
        ' line becomes an article registration.
        If chkIndirecteUren.IsChecked Then
            priv_RegistratieTypeValue = RegistratieType.UrenIndirectRegel
            txtImage.Text = "Nieuwe indirecte urenregistratie"
        ElseIf chkDirecteUren.IsChecked Then
            priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel
            txtImage.Text = "Nieuwe directe urenregistratie"
        Else
            priv_RegistratieTypeValue = RegistratieType.ArtikelRegel
            txtImage.Text = "Nieuwe artikelregistratie"
        End If

        txtImage.Visibility = Windows.Visibility.Visible

        ' Detached while the werkcode/article list is rebuilt, so refilling cmbWerkcode does not
        ' fire its selection handler; it is reattached only after GetWerkcodesOfArtikelen.
        RemoveHandler cmbWerkcode.SelectionChanged, AddressOf cmbWerkcode_SelectionChanged

        'Controls voor Dashboard
        ConfigureerInvoervelden()

        ShowTariefcodesOfArtikelprijzen()

        GetWerkcodesOfArtikelen()
        AddHandler cmbWerkcode.SelectionChanged, AddressOf cmbWerkcode_SelectionChanged

        ' Indirect lines start at the werkcode because they have no client; direct and article
        ' lines start at the client combo.
        If priv_RegistratieTypeValue = RegistratieType.UrenIndirectRegel Then
            cmbWerkcode.Focus()
        ElseIf priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
            cmbKlant.Focus()
        ElseIf priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then
            cmbKlant.Focus()
        End If

        ' Only Monday to Friday are made visible here; Saturday and Sunday keep their current
        ' visibility, although all seven are reset below.
        MondayCheck.Visibility = Windows.Visibility.Visible
        TuesdayCheck.Visibility = Windows.Visibility.Visible
        WednesdayCheck.Visibility = Windows.Visibility.Visible
        ThursdayCheck.Visibility = Windows.Visibility.Visible
        FridayCheck.Visibility = Windows.Visibility.Visible

        ' Every day is unchecked and made clickable before GetBlokkadeDagen runs, so whatever that
        ' call sets is not undone by this reset.
        MondayCheck.IsChecked = False
        TuesdayCheck.IsChecked = False
        WednesdayCheck.IsChecked = False
        ThursdayCheck.IsChecked = False
        FridayCheck.IsChecked = False
        SaturdayCheck.IsChecked = False
        SundayCheck.IsChecked = False

        MondayCheck.IsHitTestVisible = True
        TuesdayCheck.IsHitTestVisible = True
        WednesdayCheck.IsHitTestVisible = True
        ThursdayCheck.IsHitTestVisible = True
        FridayCheck.IsHitTestVisible = True
        SaturdayCheck.IsHitTestVisible = True
        SundayCheck.IsHitTestVisible = True

        GetBlokkadeDagen()

        ' DayOfWeek.ToString returns the English enum name regardless of culture, which is what
        ' the Select Case matches. Example: a chosen date on a Wednesday checks WednesdayCheck and
        ' locks it so the chosen day cannot be unticked.
        LoDay = priv_dGekozenDatum.DayOfWeek.ToString

        Select Case LoDay
            Case "Monday"
                MondayCheck.IsChecked = True
                MondayCheck.IsHitTestVisible = False
            Case "Tuesday"
                TuesdayCheck.IsChecked = True
                TuesdayCheck.IsHitTestVisible = False
            Case "Wednesday"
                WednesdayCheck.IsChecked = True
                WednesdayCheck.IsHitTestVisible = False
            Case "Thursday"
                ThursdayCheck.IsChecked = True
                ThursdayCheck.IsHitTestVisible = False
            Case "Friday"
                FridayCheck.IsChecked = True
                FridayCheck.IsHitTestVisible = False
            Case "Saturday"
                SaturdayCheck.IsChecked = True
                SaturdayCheck.IsHitTestVisible = False
            Case "Sunday"
                SundayCheck.IsChecked = True
                SundayCheck.IsHitTestVisible = False
        End Select

        lblAfdelingFunctie.Text = "Let op: overlap van functieperiodes!"
        ' With more than one department/function row the user must pick one, and all day
        ' checkboxes are locked, so only the chosen date itself is registered.
        If PMdtAfdelingen.Rows.Count > 1 Then
            'De afdelingen combo is enabled
            cmbAfdelingFunctie.Visibility = Windows.Visibility.Visible
            lblAfdelingFunctie.Visibility = Windows.Visibility.Visible
            MondayCheck.IsHitTestVisible = False
            TuesdayCheck.IsHitTestVisible = False
            WednesdayCheck.IsHitTestVisible = False
            ThursdayCheck.IsHitTestVisible = False
            FridayCheck.IsHitTestVisible = False
            SaturdayCheck.IsHitTestVisible = False
            SundayCheck.IsHitTestVisible = False
        Else
            'De afdelingen combo is disabled
            cmbAfdelingFunctie.Visibility = Windows.Visibility.Hidden
            lblAfdelingFunctie.Visibility = Windows.Visibility.Hidden
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
#End Region

#Region " Record selecteren "
    ''' <summary>
    ''' Loads the selected lvwUren row into the form, or, for a blocked row, shows the block message
    ''' and highlights the related registrations instead. Most values are re-read from the selected
    ''' row on each use through PMmisc.GetValueFromSelectedRow.
    ''' </summary>
    Private Sub GetSelectedRecord()
        CleanWindow()
        Dim Wachtscherm As New frmMsgBox
        Dim Afgekeurd As Boolean = False
        Try
            ' A missing or unreadable GeblokkeerdJN value is treated as not blocked.
            Afgekeurd = CBool(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "GeblokkeerdJN"))
        Catch ex As Exception
            Afgekeurd = False
        End Try
        ' When forced editing of an approved line has been switched on, the block is ignored and
        ' the line loads normally.
        If priv_bForceerBewerkingBijGeaccordeerdJN = True Then
            Afgekeurd = False
        End If
        Try
            Dim iID As Long = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "ID"))
            Dim iMainOrSubOrRegular As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "MainOrSubOrRegular"))
            Dim sStatus As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "Status").ToString
            Dim bIsHoofdOfSubregistratie As Boolean = False

            ' MainOrSubOrRegular values 1 and 4 mark a line as part of a main/sub registration;
            ' the block and sub-selection logic below depends on this flag.
            If iMainOrSubOrRegular = 1 Or iMainOrSubOrRegular = 4 Then
                bIsHoofdOfSubregistratie = True
            End If


            ' Blocked ordinary line: registration is disabled and the view jumps to its base
            ' registration. The wait screen has not been shown and the cursor not yet changed
            ' here, so the early Exit Sub leaves nothing to restore.
            If Afgekeurd = True And bIsHoofdOfSubregistratie = False Then
                txtImage.Visibility = Windows.Visibility.Visible
                txtImage.Text = "Geblokkeerde registratie!"

                cmdRegistreer.IsEnabled = False

                'Select basisregistratie uit subregistratie
                SelecteerHoofdRegistratie()

                'Administrator kan geaccordeerde uren wijzigen, alleen basisregistraties, niet de subregistraties
                If App.IsBeheerAccorderingenAllowed Then
                    'Beheer Accorderingen is geactiveerd en iID is geselecteerd
                    If iMainOrSubOrRegular = 3 Or iMainOrSubOrRegular = 6 Then
                        ' The force-edit button is offered only for type codes 3 or 6, only when
                        ' the administrator right is active, and never for a line whose status is
                        ' "Gefactureerd".
                        If sStatus <> "Gefactureerd" Then
                            cmdForceerBewerkenGeaccordeerdeRegel.Visibility = Windows.Visibility.Visible
                        End If
                    End If
                End If
                Exit Sub
            ElseIf Afgekeurd Then
                'Afgekeurde subregistratie
                If bIsHoofdOfSubregistratie Then
                    ' Blocked main or sub registration: same lock, but the force-edit button
                    ' depends only on the right and on the status not being "Gefactureerd", not on
                    ' the type code.
                    txtImage.Visibility = Windows.Visibility.Visible
                    txtImage.Text = "Geblokkeerde registratie!"

                    cmdRegistreer.IsEnabled = False
                    'Administrator kan geaccordeerde uren wijzigen
                    If App.IsBeheerAccorderingenAllowed Then
                        'Beheer Accorderingen is geactiveerd en iID is geselecteerd
                        If sStatus <> "Gefactureerd" Then
                            cmdForceerBewerkenGeaccordeerdeRegel.Visibility = Windows.Visibility.Visible
                        End If
                    End If
                    Exit Sub
                End If
            End If

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            Wachtscherm.txtProcedureInfo.Text = "De applicatie selecteert de regel"
            Wachtscherm.txtMsg.Text = "Bezig met verzamelen van gegevens..."
            Wachtscherm.Show()
            ' Lets the wait screen render before the slower data gathering below blocks the UI
            ' thread.
            PMmisc.DoEvents()

            priv_bNieuweRegel = False
            txtImage.Visibility = Windows.Visibility.Visible

            ' The row is looked up again in PMdturen by ID to read the columns that decide the
            ' registration type.
            Dim rows As DataRow() = PMdturen.Select("ID=" & iID & "")
            Dim dAantal As Decimal
            For Each r As DataRow In rows
                ' A WerkcodeID of "-" marks an article line; otherwise an empty RelatieID means
                ' indirect hours and a filled one means direct hours.
                If r("WerkcodeID").ToString <> "-" Then
                    If r("RelatieID") Is DBNull.Value Then
                        priv_RegistratieTypeValue = RegistratieType.UrenIndirectRegel
                        txtImage.Text = "Indirecte urenregistratie bewerken"
                    Else
                        priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel
                        txtImage.Text = "Directe urenregistratie bewerken"
                    End If
                Else
                    priv_RegistratieTypeValue = RegistratieType.ArtikelRegel
                    txtImage.Text = "Artikelregistratie bewerken"
                End If
                ' This flag is only ever set to True in this method, never cleared, so a False
                ' value here depends on its state before the call.
                If CBool(r("IsUItgeslotenVanAfspraak")) = True Then
                    priv_bIsUItgeslotenVanAfspraak = True
                End If
            Next

            'Controls voor Dashboard
            ConfigureerInvoervelden()

            ShowTariefcodesOfArtikelprijzen()

            dpDatum.SelectedDate = CDate(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "Datum"))
            dpDatum.IsEnabled = True

            dAantal = Convert.ToDecimal(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "Aantal"))
            ' Quantity is shown with two decimals, e.g. 7.5 becomes "7.50" (separator per current
            ' culture); the article branch below parses this text back.
            txtUren.Text = String.Format("{0:#0.00}", dAantal)

            expInstellingen.IsEnabled = True

            ' Only the checkbox of the loaded type stays enabled, so the type of an existing line
            ' cannot be switched while editing it.
            If priv_RegistratieTypeValue = RegistratieType.UrenIndirectRegel Then
                chkIndirecteUren.IsEnabled = True
                chkDirecteUren.IsEnabled = False
                chkStuks.IsEnabled = False

                GetWerkcodesOfArtikelen()
                cmbWerkcode.SelectedValue = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "WerkcodeID").ToString
                'Ophalen van gegevens voor de geselecteerde regel
                If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "EntiteitID").ToString <> "" Then
                    cmbEntiteit.SelectedValue = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "EntiteitID"))
                Else
                    cmbEntiteit.SelectedValue = priv_iDefaultEntiteitMedewerker
                End If
            ElseIf priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then
                chkIndirecteUren.IsEnabled = False
                chkDirecteUren.IsEnabled = True
                chkStuks.IsEnabled = False
                Dim dPrijs As Decimal
                For Each r As DataRow In rows
                    ' IsPersoonstarief chooses the tariff source: True means the personal tariff,
                    ' False the werkcode tariff; a null value means no tariff code was chosen yet,
                    ' so the own-price option is checked and the tariff code controls are shown.
                    If r("IsPersoonstarief") IsNot DBNull.Value Then
                        If CBool(r("IsPersoonstarief")) = True Then
                            chkTariefPersoneel.IsChecked = True
                        ElseIf CBool(r("IsPersoonstarief")) = False Then
                            chkTariefWerkcode.IsChecked = True
                        Else
                            chkTariefEigen.IsChecked = True
                        End If
                    Else
                        'Er is (nog) geen tariefcode gekozen
                        chkTariefEigen.IsChecked = True
                        lblTariefcode.Visibility = Windows.Visibility.Visible
                        cmbTariefcode.Visibility = Windows.Visibility.Visible
                    End If
                Next
                GetWerkcodesOfArtikelen()
                cmbWerkcode.SelectedValue = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "WerkcodeID").ToString
                cmbTariefcode.SelectedValue = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "TariefcodeID").ToString
                ' The stored unit price is combined with the quantity from the row; the third
                ' argument is False for hours lines and True for article lines.
                dPrijs = CDec(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "Eenheidsprijs"))
                BerekenBedrag(dAantal, dPrijs, False)

            ElseIf priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then
                chkIndirecteUren.IsEnabled = False
                chkDirecteUren.IsEnabled = False
                chkStuks.IsEnabled = True

                GetWerkcodesOfArtikelen()
                ' Article lines reuse cmbWerkcode, but its value is the ArtikelCode column rather
                ' than WerkcodeID.
                cmbWerkcode.SelectedValue = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "ArtikelCode").ToString
                Dim dPrijs As Decimal = CDec(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "Eenheidsprijs"))
                BerekenBedrag(CDec(txtUren.Text), dPrijs, True)

            End If

            ' Client, entity, year code and appointment data apply only to lines that carry a
            ' client.
            If priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Or priv_RegistratieTypeValue = RegistratieType.ArtikelRegel Then
                'Ophalen van gegevens voor de geselecteerde regel
                cmbKlant.SelectedValue = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "RelatieID"))

                If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "EntiteitID").ToString <> "" Then
                    cmbEntiteit.SelectedValue = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "EntiteitID"))
                Else
                    ' Without a stored entity the default depends on a setting: either the
                    ' employee's default entity or the Entiteit of this client read from tblNAW.
                    If priv_bDefaultEntiteit_is_KlantJN = False Then
                        cmbEntiteit.SelectedValue = priv_iDefaultEntiteitMedewerker
                    Else
                        cmbEntiteit.SelectedValue = _database.GetValue("Entiteit", "tblNAW", "RelatieID=" & CLng(cmbKlant.SelectedValue))
                    End If
                End If

                cmbJaarcode.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "Jaarcode").ToString
                ' A line not detached from an appointment tries to show its AfspraakID; when the
                ' value cannot be converted, e.g. a null column, the catch clears the appointment
                ' fields instead.
                If priv_bIsUItgeslotenVanAfspraak = False Then
                    Try
                        'Deze registratie is afkomstig uit een afspraak
                        priv_iAfspraakID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "AfspraakID"))
                        txtAfspraakID.Text = priv_iAfspraakID.ToString
                        expAfsprakenVandaag.Visibility = Windows.Visibility.Visible
                        GetAfspraakID("lvwUren_SelectionChanged")
                    Catch ex As Exception
                        priv_iAfspraakID = 0
                        txtAfspraakID.Text = ""
                        FormatAfspraakInfo(False, "")
                    End Try
                Else
                    ' A detached line clears the appointment link and shows an info icon with the
                    ' detached message.
                    priv_iAfspraakID = 0
                    txtAfspraakID.Text = ""
                    FormatAfspraakInfo(False, "")
                    imgAfspraakWarning.Visibility = Windows.Visibility.Visible
                    imgAfspraakWarning.Source = New BitmapImage(New Uri("pack://application:,,,/PM.Images;component/Dark/Info16.png"))
                    lblAfspraak.Text = "Deze registratie is ONTkoppeld van een afspraak!"
                End If
            End If

            If priv_RegistratieTypeValue = RegistratieType.UrenIndirectRegel Or priv_RegistratieTypeValue = RegistratieType.UrenDirectRegel Then

                CountUrenAnaloog()

                ' Start and end times are shown as HH:mm only when that setting is on; a
                ' conversion failure such as a null time leaves both fields unset.
                If priv_bBeginEnEindtijdOPnemenJN Then
                    Try
                        txtVan.Text = String.Format("{0:HH:mm}", Convert.ToDateTime(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "Starttijd")))
                        txtTot.Text = String.Format("{0:HH:mm}", Convert.ToDateTime(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "Eindtijd")))
                    Catch ex As Exception

                    End Try
                End If

            End If

            txtExtraOmschrijving.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "Toelichting").ToString
            ' priv_bNieuweRegel is already False here, so the extra double-click hint depends only
            ' on the text being non-empty.
            If txtExtraOmschrijving.Text <> "" And priv_bNieuweRegel = False Then
                txtExtraOmschrijving.ToolTip = "Voeg opmerkingen of commentaar toe en sla op als metagegeven" & Environment.NewLine & Environment.NewLine & "Dubbelklik om in te zoomen"
            Else
                txtExtraOmschrijving.ToolTip = "Voeg opmerkingen of commentaar toe en sla op als metagegeven"
            End If

            'Voor subregistraties zoeken en selecteren
            If bIsHoofdOfSubregistratie = True Then
                ' For main/sub registrations every row sharing this ID as base registration is
                ' also highlighted.
                SelecteerSubRegistraties(iID)
            End If

            grdVerwijderen.IsEnabled = True
            imgVerwijder.Opacity = 1
            txtVerwijder.Opacity = 1

            'Bij alle typen regels
            Try
                ' Department handling runs for every line type; any failure in it, such as a null
                ' AfdelingID or FunctieID, is caught and falls back to the first department entry.
                Dim iMijnAfdeling As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "AfdelingID"))
                cmbAfdelingFunctie.SelectedValue = iMijnAfdeling

                'Eerst de ingevoegde rij verwijderen
                lblAfdelingFunctie.Text = "Let op: overlap van functieperiodes!"
                ' Rows with tempID=1 are placeholders added by an earlier load; they are removed
                ' first so at most one exists. Delete only marks rows, and AcceptChanges removes
                ' them for good.
                If PMdtAfdelingen.Rows.Count >= 1 Then
                    For Each rItem As DataRow In PMdtAfdelingen.Select("tempID=1")
                        rItem.Delete()
                    Next
                    PMdtAfdelingen.AcceptChanges()
                End If

                ' When the line's department is not among the valid periods for this date, a
                ' placeholder row is built so the combo can still show the stored value. Example:
                ' AfdelingID 12 missing from PMdtAfdelingen gives a row with tempID 1, its name
                ' plus " (ongeldig voor deze datum)", and the label "Ongeldige
                ' afdelingsregistratie!".
                If PMdtAfdelingen.Select("AfdelingID=" & iMijnAfdeling & "").Length = 0 Then
                    Dim iMijnFunctie As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "FunctieID"))
                    Dim sThisAfdeling As String = CStr(_database.GetValue("Afdeling", "tblAfdelingen", "AfdelingID=" & iMijnAfdeling & ""))
                    Dim sThisFunctie As String = CStr(_database.GetValue("Omschrijving", "tblFuncties", "FunctieID=" & iMijnFunctie & ""))
                    ' Begin and end dates of the person's function period in that department are
                    ' stored as dd-MM-yyyy text.
                    Dim sThisBD As String = String.Format("{0:dd-MM-yyyy}", _database.GetValue("BeginDatum", "tblPersoneelEigenFuncties", "PersoonID=" & pub_iPersoonId & " AND AfdelingID=" & iMijnAfdeling & ""))
                    Dim sThisED As String = String.Format("{0:dd-MM-yyyy}", _database.GetValue("EindDatum", "tblPersoneelEigenFuncties", "PersoonID=" & pub_iPersoonId & " AND AfdelingID=" & iMijnAfdeling & ""))

                    ' Empty lookups are replaced by readable text; the validity suffix is always
                    ' added to the department name.
                    If sThisAfdeling = "" Then sThisAfdeling = "Geen afdeling vastgelegd in functieperiode"
                    sThisAfdeling &= " (ongeldig voor deze datum)"
                    If sThisFunctie = "" Then sThisFunctie = "Geen functie vastgelegd in functieperiode"

                    Dim itemTemp As DataRow = PMdtAfdelingen.NewRow
                    itemTemp("tempID") = 1
                    itemTemp("AfdelingID") = iMijnAfdeling
                    itemTemp("Afdeling") = sThisAfdeling
                    itemTemp("FunctieID") = iMijnFunctie
                    itemTemp("Omschrijving") = sThisFunctie
                    itemTemp("BeginDatum") = sThisBD
                    itemTemp("EindDatum") = sThisED
                    PMdtAfdelingen.Rows.Add(itemTemp)
                    PMdtAfdelingen.AcceptChanges()

                    ' Selected again because the placeholder row did not exist when the value was
                    ' first assigned above.
                    cmbAfdelingFunctie.SelectedValue = iMijnAfdeling
                    lblAfdelingFunctie.Text = "Ongeldige afdelingsregistratie!"
                    cmbAfdelingFunctie.Visibility = Windows.Visibility.Visible
                    lblAfdelingFunctie.Visibility = Windows.Visibility.Visible
                End If
            Catch ex As Exception
                cmbAfdelingFunctie.SelectedIndex = 0
                lblAfdelingFunctie.Text = "Let op: overlap van functieperiodes!"
            End Try

            ' The combo is shown whenever more than one row exists, including when the placeholder
            ' raised the count.
            If PMdtAfdelingen.Rows.Count > 1 Then
                'De afdelingen combo is enabled
                cmbAfdelingFunctie.Visibility = Windows.Visibility.Visible
                lblAfdelingFunctie.Visibility = Windows.Visibility.Visible
            End If

        Catch ex As Exception
            ' Any load failure resets the form, so no half-filled line stays editable.
            CleanWindow()
            ' A filter change that empties the selection lands here too; only a selected line is reported.
            If lvwUren.SelectedItem IsNot Nothing Then PMmisc.msgBoxError("De regel kon niet worden geladen!" & Environment.NewLine & Environment.NewLine _
                                      & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        ' Normal path end: the wait screen is closed and both cursors are restored.
        Wachtscherm.Close()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        ' Focus passes through LayoutRoot before the comment box, then the selection starts after
        ' the last character so typing continues after the existing text.
        LayoutRoot.Focus()
        txtExtraOmschrijving.Focus()

        Dim iTextLength As Integer = txtExtraOmschrijving.Text.Length
        txtExtraOmschrijving.Select(iTextLength, 1)
    End Sub

    ''' <summary>
    ''' Moves the lvwUren selection from a sub-registration to its base registration, then
    ''' highlights all rows that share that base.
    ''' </summary>
    Private Sub SelecteerHoofdRegistratie()
        Dim iMainID As Long = 0
        Try
            ' A null BasisregistratieID or an ID not found in the list throws here (SelectedIndex
            ' -1 makes Items(-1) fail); the empty catch then ends the method without selecting the
            ' sub-registrations.
            iMainID = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwUren), "BasisregistratieID"))
            PMmisc.SelectDataRowInListView(lvwUren, "ID", iMainID.ToString)
            lvwUren.ScrollIntoView(lvwUren.Items(lvwUren.SelectedIndex))

            'Voor subregistraties zoeken en selecteren
            SelecteerSubRegistraties(iMainID)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds to the selection every visible row whose BasisregistratieID matches iMainID. The
    ''' default collection view gives rows in display order, so the counter i matches the container
    ''' index.
    ''' </summary>
    Private Sub SelecteerSubRegistraties(ByVal iMainID As Long)
        Dim view As ICollectionView = CollectionViewSource.GetDefaultView(lvwUren.ItemsSource)
        Dim i As Integer = -1
        i = -1
        ' Detached so that each added selection does not run lvwUren_SelectionChanged and reload
        ' the form.
        RemoveHandler lvwUren.SelectionChanged, AddressOf lvwUren_SelectionChanged
        Try
            For Each drv As DataRowView In view
                i += 1
                ' Compared as text, so a null BasisregistratieID ("") never matches.
                If drv("BasisregistratieID").ToString = iMainID.ToString Then
                    ' ContainerFromIndex returns Nothing for rows whose container has not been
                    ' generated, such as rows scrolled out of a virtualized list; those rows are
                    ' skipped and stay unselected.
                    Dim item As ListViewItem = TryCast(lvwUren.ItemContainerGenerator.ContainerFromIndex(i), ListViewItem)
                    If item IsNot Nothing Then
                        'Selecteer de rij
                        item.IsSelected = True
                    End If
                End If
            Next
        Catch ex As Exception
        End Try

        ' Reattached after the loop, even when an exception was caught inside it.
        AddHandler lvwUren.SelectionChanged, AddressOf lvwUren_SelectionChanged

    End Sub
#End Region


End Class
End Namespace
