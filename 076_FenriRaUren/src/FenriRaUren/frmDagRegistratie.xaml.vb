' Sets up a WPF window where time and article registrations are entered for one employee and one
' week. The constructor opens two database handles, binds the Alt-key shortcuts, runs database
' maintenance calls and fills the year and entity lists. Once the content has rendered, the window
' works out whose registrations to show and which year and week to use, based on whichever parent
' window field the caller set. It then loads that employee's default entity, tariff choice and
' photo, applies the saved per-form settings, and calls InitieerVenster. The person fields and the
' year and week fields are set in that handler before the later calls read them.
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Data
Imports System.Windows
Imports System.Windows.Input
Imports Microsoft.Reporting.WinForms

Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window

    '----------------------------------------------------------------------
    'BESTURINGSELEMENTEN:
    '----------------------------------------------------------------------
    '----------------------------------------------------------------------
    'COMMANDS:
    '----------------------------------------------------------------------
    'NIEUW:
    Public Shared SaveCommand_AltN As New RoutedCommand
    ''' <summary>
    ''' These commands are Shared, so every instance of this window uses the same command objects.
    ''' Each instance binds them to its own handlers in the constructor.
    ''' </summary>
    Public Shared SaveCommand_AltI As New RoutedCommand
    Public Shared SaveCommand_AltD As New RoutedCommand
    Public Shared SaveCommand_AltA As New RoutedCommand

    '----------------------------------------------------------------------
    'VARIABELEN:
    '----------------------------------------------------------------------
    'DATABASE:
    Private _database As BRANODEX.DataBase = Nothing
    ''' <summary>
    ''' Built in the constructor from the same ODBC connection string as _database.
    ''' </summary>
    Private _secondaryDatabase As BRANODEX.DataBase = Nothing

    'DIVERSEN:
    Private ReadOnly PMmisc As BRANODEX.Miscelaneous = New BRANODEX.Miscelaneous
    Private ReadOnly FunctiesLocal As New clsFuncties
    Private ReadOnly PMfuncties As New BRANODEX.Functies

    Private PMBrushVuller As New clsValueToBrushConverter
    Private PMDagRapport As New clsMaakDagRapportTijdlijnen
    Private PMOnderhoud As New clsOnderhoud

    Private PMlvwCustomizeColumns As New BRANODEX.clsCustomizeListViewColumnOrder

    'DATATABLES:
    Private _dataTable As New System.Data.DataTable
    Private PMdturen As New System.Data.DataTable
    Private PMdtAfspraken As New System.Data.DataTable
    Private PMdtTariefCodes As New System.Data.DataTable
    Private PMdtArtikelenOfWerkcodes As New System.Data.DataTable
    Private PMdtAfdelingen As New System.Data.DataTable
    '------------------------------
    'Overige:
    '------------------------------
    Private priv_sSelectieInfoFilter As String = ""
    '------------------------------
    'LIJSTEN:
    '------------------------------
    'TEKENINGEN & FOTO's
    Private PMfoto As New clsFotoos
    Private PMDTfiller As New ClsDatatables

    'OVERIG:
    Private priv_bNieuweRegel As Boolean = False
    ''' <summary>
    ''' PersoneelsID of the employee selected in the opening parent window. It is compared with
    ''' priv_sPersoneelsID to detect registration on behalf of someone else.
    ''' </summary>
    Private priv_sGeselecteerdPersoneelsID As String = ""
    ''' <summary>
    ''' Starts as the logged-in user's PersoonID, taken from App in the constructor. ContentRendered
    ''' replaces it with the selected employee's ID when third-party entry applies. Every later
    ''' lookup (entity, tariff choice, photo) is keyed on this value.
    ''' </summary>
    Public pub_iPersoonId As Integer
    ''' <summary>
    ''' PersoneelsID counterpart of pub_iPersoonId. It is switched together with pub_iPersoonId in
    ''' every branch of ContentRendered.
    ''' </summary>
    Private priv_sPersoneelsID As String
    Private priv_bDefaultEntiteit_is_KlantJN As Boolean = True
    ''' <summary>
    ''' Stays 0 when the employee record has no usable EntiteitID; see the Catch in ContentRendered.
    ''' </summary>
    Private priv_iDefaultEntiteitMedewerker As Integer = 0

    Private priv_dDagDatumMa As DateTime = Nothing
    Private priv_dDagDatumDi As DateTime = Nothing
    Private priv_dDagDatumWo As DateTime = Nothing
    Private priv_dDagDatumDo As DateTime = Nothing
    Private priv_dDagDatumVr As DateTime = Nothing
    Private priv_dDagDatumZa As DateTime = Nothing
    Private priv_dDagDatumZo As DateTime = Nothing

    ''' <summary>
    ''' priv_iWeekNummer and priv_iJaar are resolved in ContentRendered, either from the parent
    ''' window or from a date.
    ''' </summary>
    Private priv_dGekozenDatum As DateTime = Nothing
    Private priv_iWeekNummer As Integer = 0
    Private priv_iJaar As Integer = 0

    Private priv_iContractUrenMa As Decimal = 0.0
    Private priv_iContractUrenDi As Decimal = 0.0
    Private priv_iContractUrenWo As Decimal = 0.0
    Private priv_iContractUrenDo As Decimal = 0.0
    Private priv_iContractUrenVr As Decimal = 0.0
    Private priv_iContractUrenZa As Decimal = 0.0
    Private priv_iContractUrenZo As Decimal = 0.0

    Private priv_sStandaardTariefCode As String = ""
    Private priv_sStandaardTariefKeuze As String = ""
    Private priv_iAfspraakID As Integer = 0
    Private priv_bIsUItgeslotenVanAfspraak As Boolean = False

    Private priv_HasSubs As Boolean = False

    Private priv_bBeginEnEindtijdOPnemenJN As Boolean = False
    ''' <summary>
    ''' Default True matches the config default "-1", which CBool turns into True.
    ''' </summary>
    Private priv_bTextBoxUrenInTabVolgorde As Boolean = True

    Private priv_iNumberOfTimerSessions As Integer = 0
    Public frmTimerSession As TimeRegistrationWindow2 = Nothing

    Private priv_bForceerBewerkingBijGeaccordeerdJN As Boolean = False

    ''' <summary>
    ''' The caller sets at most one of these parent fields before the window renders.
    ''' ContentRendered tests them in the order UrenReg, Tab1, Tab2, DagPlanning, and the first one
    ''' that is not Nothing decides the source.
    ''' </summary>
    Public parentFormUrenReg As UrenRegistratieWindow = Nothing
    Public parentFormDagaccorderingenTab1 As DayApprovalWindow = Nothing
    Public parentFormDagaccorderingenTab2 As DayApprovalWindow = Nothing

    Public parentFormDagPlanning As MijnPlanningWindow = Nothing

    Private priv_KlantenTypeValue As KlantenType
    ''' <summary>
    ''' Name of the customer field used as the selected value. It is overwritten from the saved
    ''' setting in BepaalPersoonlijkeInstellingen.
    ''' </summary>
    Private priv_sSelectedValuePathKlanten As String = "Zoekcode"

    '___________________________________________________________________________________________________

    Public Sub New()
        InitializeComponent()

        'DATABASE:
        _database = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        _secondaryDatabase = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        'SNELTOETSEN:
        SaveCommand_AltN.InputGestures.Add(New KeyGesture(Key.N, ModifierKeys.Alt))
        Me.CommandBindings.Add(New CommandBinding(SaveCommand_AltN, AddressOf cmdBtnNew_Click))
        SaveCommand_AltI.InputGestures.Add(New KeyGesture(Key.I, ModifierKeys.Alt))
        Me.CommandBindings.Add(New CommandBinding(SaveCommand_AltI, AddressOf cmdBtnNewIndirect_Click))
        SaveCommand_AltD.InputGestures.Add(New KeyGesture(Key.D, ModifierKeys.Alt))
        Me.CommandBindings.Add(New CommandBinding(SaveCommand_AltD, AddressOf cmdBtnNewDirect_Click))
        SaveCommand_AltA.InputGestures.Add(New KeyGesture(Key.A, ModifierKeys.Alt))
        Me.CommandBindings.Add(New CommandBinding(SaveCommand_AltA, AddressOf cmdBtnNewArtikelen_Click))

        'ONDERHOUD DATABASE:
        PMDTfiller.VulAlleEntiteitsVeldenInDagregistraties(_database)
        PMOnderhoud.SetDateFieldOnZeroHour(_database, "tblDagregistraties", "Datum")
        PMOnderhoud.SetDateFieldOnZeroHour(_database, "tblPersoneelEigenFuncties", "BeginDatum")
        PMOnderhoud.AanpassenDB_v10_tblDagregistraties(_database)
        PMOnderhoud.AanpassenDB_v10_DefaultAfdelingOpvoeren(_database)
        PMOnderhoud.AanpassenDB_v11_DefaultEntiteitOpvoeren(_database)

        ' Runs after the maintenance calls above, so the window is cleared and the lists are
        ' filled from the adjusted tables.
        CleanWindow()
        VulVerslagJaarLijst()
        VulEntiteitenLijst()

        ' Identity comes from the application-level login here. ContentRendered may replace it
        ' with an employee picked in a parent window.
        pub_iPersoonId = App.PersoonID
        priv_sPersoneelsID = App.PersoneelsID

        'TOOLTIPS:
        chkUrenOpnemenInTabVolgordeJN.ToolTip = "Indien aangevinkt: neem het 'Uren'-vak op in de TAB-volgorde (en de tijdvakken 'Van' en 'Tot' niet);" & Environment.NewLine & "Indien NIET aangevinkt: neem de tijdvakken 'Van' en 'Tot' op in de TAB-volgorde (en het 'Uren'-vak niet)."
        _newGrid.ToolTip = "Creëer een nieuwe registratie (ook: Alt + N);" & Environment.NewLine & "Automatisch een directe urenregistratie: ALT + D;" & Environment.NewLine & "Automatisch een indirecte urenregistratie: ALT + I;" & Environment.NewLine & "Automatisch een artikelregistratie: ALT + A."
        expAfsprakenVandaag.Visibility = System.Windows.Visibility.Hidden
        ' Column order is stored per assembly and window name, with "ID" passed as the column
        ' argument.
        PMlvwCustomizeColumns.InitialiseerListViewColumnOrder(My.Application.Info.AssemblyName, Me.Name, lvwUren, "ID")
        cmdRapport.ToolTip = "Overzicht dagbesteding (tijdlijnen uren)" & Environment.NewLine & "Let op: subwerkcodes worden NIET getoond (deze bevatten géén begin- en eindtijd)!"
        cmbAfdelingFunctie.ToolTip = PMfuncties.SplitToolTip("Afdeling en functie van de invoerder worden in de registratie vastgelegd. In geval van overlap van functieperiodes dient u hier zelf de gewenste waarde te kiezen. Bij een bestaande registratie ziet u de eerder gemaakte keuze, zélfs als die niet meer geldig is. Let op: bij overlap kunt u niet voor meerdere dagen tegelijk registreren!")
        lblAfdelingFunctie.ToolTip = PMfuncties.SplitToolTip("Afdeling en functie van de invoerder worden in de registratie vastgelegd. In geval van overlap van functieperiodes dient u hier zelf de gewenste waarde te kiezen. Bij een bestaande registratie ziet u de eerder gemaakte keuze, zélfs als die niet meer geldig is. Let op: bij overlap kunt u niet voor meerdere dagen tegelijk registreren!")
    End Sub

    ''' <summary>
    ''' Resolves which employee and week to show, and must finish before any registration data is
    ''' loaded. Only the first non-Nothing parent (or a non-zero App.RegistratieID) is used.
    ''' Switching to another employee happens only when App.IsInvoerDerdenAllowed is set and the
    ''' selected PersoneelsID differs from the current one. The switch also sets a warning tooltip
    ''' and tints LayoutRoot.
    ''' </summary>
    Private Sub frmDagRegistratie_ContentRendered(sender As Object, e As EventArgs)
        Dim cboJaarItem As Windows.Controls.ComboBoxItem = Nothing
        Dim cboWeekItem As Windows.Controls.ComboBoxItem = Nothing
        ' Turns the "#AARRGGBB" strings below into brushes. TryCast leaves Nothing if the result
        ' is not a Brush.
        Dim bc As New System.Windows.Media.BrushConverter

        If parentFormUrenReg IsNot Nothing Then    'Vanuit tabblad 2: Uren Registratie:
            cboJaarItem = CType(parentFormUrenReg.cmbJaar.SelectedItem, Windows.Controls.ComboBoxItem)
            cboWeekItem = CType(parentFormUrenReg.cmbWeek.SelectedItem, Windows.Controls.ComboBoxItem)
            ' The employee comes from the selected row behind the personnel combo box of the hours
            ' registration tab.
            priv_sGeselecteerdPersoneelsID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(parentFormUrenReg.cmbPersoneel), "PersoneelsID").ToString

            'Weergave van andere dan eigen registraties door beheerder (stoplichten):
            If Not parentFormUrenReg.chkAllUsers.IsChecked AndAlso App.IsInvoerDerdenAllowed AndAlso priv_sGeselecteerdPersoneelsID <> priv_sPersoneelsID Then   'Let op instellingen uitvoerrechten!
                ' Here the switch also requires the parent's "all users" box to be unchecked; the
                ' other branches have no such condition.
                priv_sPersoneelsID = priv_sGeselecteerdPersoneelsID
                ' PersoonID is looked up from the chosen PersoneelsID, because the combo row is
                ' only read for PersoneelsID.
                pub_iPersoonId = CInt(_database.GetValue("PersoonID", "tblPersoneelEigen", "PersoneelsID='" & priv_sPersoneelsID & "'"))
                Me.ToolTip = "Pas op: u gaat uren registreren voor een ander dan uzelf!"
                ' Tint plus tooltip is the visible warning that entries are made for someone else.
                ' The same colour is used in every branch.
                LayoutRoot.Background = TryCast(bc.ConvertFrom("#FFF9F1DC"), System.Windows.Media.Brush)
            End If
        ElseIf parentFormDagaccorderingenTab1 IsNot Nothing Then    'Vanuit tabblad 5: DagAccorderingen:
            cboJaarItem = CType(parentFormDagaccorderingenTab1.cmbJaar.SelectedItem, Windows.Controls.ComboBoxItem)
            cboWeekItem = CType(parentFormDagaccorderingenTab1.WeekComboBox.SelectedItem, Windows.Controls.ComboBoxItem)
            ' Employee, year and week all come from the first approvals tab: the selected status
            ' row and its two combo boxes.
            priv_sGeselecteerdPersoneelsID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(parentFormDagaccorderingenTab1.lvwDagStatussen), "PersoneelsID").ToString
            If App.IsInvoerDerdenAllowed AndAlso priv_sGeselecteerdPersoneelsID <> priv_sPersoneelsID Then   'Let op instellingen uitvoerrechten!
                priv_sPersoneelsID = priv_sGeselecteerdPersoneelsID
                ' PersoonID is read from the same selected row, so no database lookup is needed.
                pub_iPersoonId = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(parentFormDagaccorderingenTab1.lvwDagStatussen), "PersoonID"))
                Me.ToolTip = "Pas op: u gaat uren registreren voor een ander dan uzelf!"
                LayoutRoot.Background = TryCast(bc.ConvertFrom("#FFF9F1DC"), System.Windows.Media.Brush)
            End If
        ElseIf parentFormDagaccorderingenTab2 IsNot Nothing Then    'Vanuit tabblad 5: DagAccorderingen:
            'Op tab 2 zijn jaar en week al aan de orde geweest:
            priv_sGeselecteerdPersoneelsID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(parentFormDagaccorderingenTab2.lvwDagStatus), "PersoneelsID").ToString
            ' This branch leaves cboJaarItem and cboWeekItem Nothing, so the Try below throws and
            ' the Catch reads year and week from the selected lvwDagen row.
            If App.IsInvoerDerdenAllowed AndAlso priv_sGeselecteerdPersoneelsID <> priv_sPersoneelsID Then   'Let op instellingen uitvoerrechten!
                priv_sPersoneelsID = priv_sGeselecteerdPersoneelsID
                pub_iPersoonId = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(parentFormDagaccorderingenTab2.lvwDagStatus), "PersoonID"))
                Me.ToolTip = "Pas op: u gaat uren registreren voor een ander dan uzelf!"
                LayoutRoot.Background = TryCast(bc.ConvertFrom("#FFF9F1DC"), System.Windows.Media.Brush)
            End If

        ElseIf parentFormDagPlanning IsNot Nothing Then         'Vanuit dagplanning
            ' Only the PersoonID is known here, so the PersoneelsID is looked up to compare it
            ' with the current user.
            priv_sGeselecteerdPersoneelsID = _database.GetValue("PersoneelsId", "tblPersoneelEigen", "PersoonID=" & parentFormDagPlanning.pub_iSelectedPersoonID & "").ToString
            If App.IsInvoerDerdenAllowed AndAlso priv_sGeselecteerdPersoneelsID <> priv_sPersoneelsID Then   'Let op instellingen uitvoerrechten!
                priv_sPersoneelsID = priv_sGeselecteerdPersoneelsID
                pub_iPersoonId = parentFormDagPlanning.pub_iSelectedPersoonID
                Me.ToolTip = "Pas op: u gaat uren registreren voor een ander dan uzelf!"
                LayoutRoot.Background = TryCast(bc.ConvertFrom("#FFF9F1DC"), System.Windows.Media.Brush)
            End If
        ElseIf App.RegistratieID <> 0 Then                      'Via contextmenu; klik op Edit in tabblad 3 (dagregistraties)
            ' Opened to edit an existing record: the owner's PersoonID is read from that
            ' registration row.
            Dim iPersoonId As Integer = CInt(_database.GetValue("PersoonID", "tblDagregistraties", "ID=" & App.RegistratieID & ""))
            priv_sGeselecteerdPersoneelsID = _database.GetValue("PersoneelsId", "tblPersoneelEigen", "PersoonID=" & iPersoonId & "").ToString
            If App.IsInvoerDerdenAllowed AndAlso priv_sGeselecteerdPersoneelsID <> priv_sPersoneelsID Then   'Let op instellingen uitvoerrechten!
                priv_sPersoneelsID = priv_sGeselecteerdPersoneelsID
                pub_iPersoonId = iPersoonId
                ' Same warning as the other branches, worded for editing instead of registering.
                Me.ToolTip = "Pas op: u gaat uren bewerken voor een ander dan uzelf!"
                LayoutRoot.Background = TryCast(bc.ConvertFrom("#FFF9F1DC"), System.Windows.Media.Brush)
            End If
        End If

        ' For the Tab2, DagPlanning, RegistratieID and no-parent cases, the combo items are
        ' Nothing, so reading Content throws. The Catch is then the normal path that supplies year
        ' and week.
        Try
            priv_iJaar = CInt(cboJaarItem.Content.ToString)
            priv_iWeekNummer = CInt(cboWeekItem.Content.ToString)
        Catch ex As Exception
            If parentFormUrenReg IsNot Nothing Then    'Vanuit tabblad 2: Uren Registratie:
                ' For the two combo-based sources only the week is re-read from the combo's Text.
                ' priv_iJaar keeps whatever the Try assigned before it failed (0 if the year
                ' itself failed).
                priv_iWeekNummer = CInt(parentFormUrenReg.cmbWeek.Text)
            ElseIf parentFormDagaccorderingenTab1 IsNot Nothing Then    'Vanuit tabblad 5: DagAccorderingen:
                priv_iWeekNummer = CInt(parentFormDagaccorderingenTab1.WeekComboBox.Text)
            ElseIf parentFormDagaccorderingenTab2 IsNot Nothing Then    'Vanuit tabblad 5: DagAccorderingen:
                ' Year and week come from the day row selected on the second approvals tab.
                priv_iJaar = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(parentFormDagaccorderingenTab2.lvwDagen), "Jaar"))
                priv_iWeekNummer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(parentFormDagaccorderingenTab2.lvwDagen), "Week"))

            ElseIf parentFormDagPlanning IsNot Nothing Then         'Vanuit dagplanning
                priv_iJaar = parentFormDagPlanning.pub_iJaar
                priv_iWeekNummer = parentFormDagPlanning.pub_iWeek
            ElseIf App.RegistratieID <> 0 Then                      'Via contextmenu; klik op Edit in tabblad 3 (dagregistraties)
                Dim dDatum = CDate(_database.GetValue("Datum", "tblDagregistraties", "ID=" & App.RegistratieID & ""))
                ' The week and year are derived from the date of the registration being edited.
                ' The two fields are passed in for GetWeekNumber to fill.
                BRANODEX.Services.DateService.GetWeekNumber(dDatum, priv_iWeekNummer, priv_iJaar)
            Else
                ' No parent and no registration: the current week of today's date is used.
                BRANODEX.Services.DateService.GetWeekNumber(Date.Now.Date, priv_iWeekNummer, priv_iJaar)
            End If
        End Try

        ' Must follow the employee switch above, because every lookup from here on uses the
        ' resolved pub_iPersoonId.
        priv_bDefaultEntiteit_is_KlantJN = PMDTfiller.bGetDefaultEntiteit_is_KlantJN(_database, pub_iPersoonId)

        'Standaard EntiteitID van de medewerker bepalen; dit moet EENVORMIG zijn in alle persoonsskaarten:
        Try
            ' CInt throws when EntiteitID is empty or not numeric. The Catch then warns and
            ' priv_iDefaultEntiteitMedewerker stays 0.
            priv_iDefaultEntiteitMedewerker = CInt(_database.GetValue("EntiteitID", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonId & ""))
        Catch ex As Exception
            ' The warning is suppressed only for the record whose login name is exactly "Admin".
            If _database.GetValue("Inlognaam", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonId & "").ToString <> "Admin" Then
                PMmisc.msgBoxInfo("Waarschuwing: er is geen entiteit voor deze medewerker vastgelegd! Laat de entiteit vastleggen in de personeelskaart.", MessageBoxButton.OK, Me)
            End If
        End Try

        'Standaard TariefCode van de medewerker bepalen:
        priv_sStandaardTariefKeuze = PMDTfiller.GetStandaardTariefKeuze(_database, pub_iPersoonId) 'Standaard-tariefcode bepalen en tonen

        'Medewerkersfoto laten zien, bovenaan in het scherm:
        PMfoto.ShowPhoto(pub_iPersoonId, "PersoonID", "tblPersoneelEigen", "foto", Me.imgPersoneel) 'Foto van de medewerker

        ' Runs before InitieerVenster, so the check boxes and fields taken from the saved settings
        ' are in place when the window is initialised.
        BepaalPersoonlijkeInstellingen()

        InitieerVenster()
    End Sub

    ''' <summary>
    ''' Reads each saved setting of this form from the "PM-Record" / "frmDagRegistratie" section,
    ''' each with its own string default. It mirrors the value in check boxes or radio buttons and
    ''' sets the matching private fields. A value that fails to read or convert leaves the local
    ''' default in place, so the form always ends with one option chosen per group.
    ''' </summary>
    Private Sub BepaalPersoonlijkeInstellingen()
        Try
            ' A non-numeric string makes CInt throw, and the Catch selects Beide. Any number other
            ' than Beide or Organisaties falls to the Else branch and becomes Particulieren.
            Dim iKlantType = CInt(BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "KlantenType", "0"))
            If iKlantType = KlantenType.Beide Then
                priv_KlantenTypeValue = KlantenType.Beide
                chkKlantenOrganisaties.IsChecked = True 'Deze functies zijn enablers / disablers dus niet veranderen
                chkKLantenParticulieren.IsChecked = True   'Alle
            ElseIf iKlantType = KlantenType.Organisaties Then
                priv_KlantenTypeValue = KlantenType.Organisaties
                chkKlantenOrganisaties.IsChecked = True
                chkKLantenParticulieren.IsChecked = False
            Else
                priv_KlantenTypeValue = KlantenType.Particulieren
                chkKlantenOrganisaties.IsChecked = False
                chkKLantenParticulieren.IsChecked = True
            End If
        Catch ex As Exception
            priv_KlantenTypeValue = KlantenType.Beide
            chkKlantenOrganisaties.IsChecked = True 'Deze functies zijn enablers / disablers dus niet veranderen
            chkKLantenParticulieren.IsChecked = True   'Alle
        End Try

        ' Only the exact values "Zoekcode" and "KlantNr" pick those options. Any other string, for
        ' example an empty one, selects the company name radio button.
        priv_sSelectedValuePathKlanten = BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "ZoekcodeOfKlantNr", "Zoekcode").ToString
        If priv_sSelectedValuePathKlanten = "Zoekcode" Then
            _searchCodeRadio.IsChecked = True
        ElseIf priv_sSelectedValuePathKlanten = "KlantNr" Then
            chkKlantNr.IsChecked = True
        Else
            _companyNameRadio.IsChecked = True 'Deze functies zijn enablers / disablers dus niet veranderen
        End If

        ' Keeps 15 when the stored value cannot be converted. 6 and 15 select their boxes, and any
        ' other number, e.g. 10, selects the 1-minute box.
        Dim iMinuten As Integer = 15
        Try
            iMinuten = CInt(BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "Minuten", "15"))
        Catch ex As Exception
            'Foutafhandeling niet nodig of gewenst...
        End Try
        If iMinuten = 6 Then
            chk6Min.IsChecked = True
        ElseIf iMinuten = 15 Then
            chk15Min.IsChecked = True
        Else
            chk1Min.IsChecked = True
        End If

        ' 1 selects the single-piece box. Any other number, e.g. 5 or 0, selects the other box.
        Dim iStuks As Integer = 1
        Try
            iStuks = CInt(BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "Stuks", "1"))
        Catch ex As Exception
            'Foutafhandeling niet nodig of gewenst...
        End Try
        If iStuks = 1 Then
            chk01stuks.IsChecked = True
        Else
            chk05stuks.IsChecked = True
        End If

        Try
            ' CBool on a string accepts "True"/"False" or a number: "0" gives False, and "1" or
            ' "-1" gives True. An unconvertible string leaves the field at its current value.
            priv_bBeginEnEindtijdOPnemenJN = CBool(BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "BeginEindtijdOPnemenJN", "0"))
        Catch ex As Exception
            'Foutafhandeling niet nodig of gewenst...
        End Try
        Dim bc As New System.Windows.Media.BrushConverter
        ' With start and end times off, the list columns are adjusted by ToonVanTotKolommenInLvw
        ' and the standard start-time box is dimmed and disabled.
        If priv_bBeginEnEindtijdOPnemenJN = False Then
            chkBeginEindtijdJN.IsChecked = False
            ToonVanTotKolommenInLvw()
            lblStandaardBegintijd.Opacity = 0.5
            txtStandaardBegintijd.IsEnabled = False
            txtStandaardBegintijd.Background = TryCast(bc.ConvertFrom("#FFC0BABA"), System.Windows.Media.Brush)
        Else
            chkBeginEindtijdJN.IsChecked = True
            lblStandaardBegintijd.Opacity = 1.0
            txtStandaardBegintijd.IsEnabled = True
            ' With start and end times on, the box is enabled and filled from the saved value,
            ' defaulting to "00:00". A failed read keeps the existing text.
            txtStandaardBegintijd.Background = TryCast(bc.ConvertFrom("#FF1F4467"), System.Windows.Media.Brush)
            Try
                txtStandaardBegintijd.Text = BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "StandaardBegintijd", "00:00")
            Catch ex As Exception
                'Foutafhandeling niet nodig of gewenst...
            End Try
        End If

        Try
            ' The default "-1" converts to True, so the hours box is in the tab order unless a
            ' false value was saved.
            priv_bTextBoxUrenInTabVolgorde = CBool(BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "UrenInTabVolgorde", "-1"))
        Catch ex As Exception
            'Foutafhandeling niet nodig of gewenst...
        End Try
        If priv_bTextBoxUrenInTabVolgorde = False Then
            chkUrenOpnemenInTabVolgordeJN.IsChecked = False
        Else
            chkUrenOpnemenInTabVolgordeJN.IsChecked = True
        End If
        ' Called after the check box is set, so the tab order follows the value just loaded.
        UrenTextBoxInTabvolgordeOpnemenJN()

        Dim sNaOpslaan As String = ""
        Try
            sNaOpslaan = BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "NaOpslaanNieuweRegel", "Ja")
        Catch ex As Exception
            'Geen sNaOpslaan verstrekt!
        End Try
        ' Only the exact string "Nee" unchecks the box. Any other value, including the empty
        ' string left by a failed read, checks it.
        If sNaOpslaan = "Nee" Then
            chkNaOpslaanNweRegel.IsChecked = False
        Else
            chkNaOpslaanNweRegel.IsChecked = True
        End If

        Dim sStandaardBoekjaar As String = ""
        Try
            sStandaardBoekjaar = BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "StandaardBoekjaar", "Ja")
        Catch ex As Exception
            'Geen sStandaardBoekjaar verstrekt!
        End Try
        ' Same rule as above: only "Nee" turns the standard booking year option off.
        If sStandaardBoekjaar = "Nee" Then
            chkStandaardBoekjaarJN.IsChecked = False
        Else
            chkStandaardBoekjaarJN.IsChecked = True
        End If

        Dim sAutomatischAfspraakKoppelen As String = ""
        Try
            sAutomatischAfspraakKoppelen = BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "frmDagRegistratie", "AutomatischAfspraakKoppelen", "Ja")
        Catch ex As Exception
            'Geen sAutomatischAfspraakKoppelen verstrekt!
        End Try
        ' Again only "Nee" disables automatic linking to an appointment. Every other value enables
        ' it.
        If sAutomatischAfspraakKoppelen = "Nee" Then
            chkAutomatischAfspraakKoppelenJN.IsChecked = False
        Else
            chkAutomatischAfspraakKoppelenJN.IsChecked = True
        End If
    End Sub

End Class
End Namespace
