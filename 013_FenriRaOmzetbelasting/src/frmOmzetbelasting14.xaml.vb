' Wires the ICP declaration window's markup to its code. After InitializeComponent loads the view,
' the WPF loader calls Connect once for each connected element, passing a numeric connection id
' and the element object. The matching Case stores the element in a field, attaches event
' handlers, or does both. Connection id 5 belongs to an element created from a style or template,
' so it arrives through the IStyleConnector Connect method, once for each generated instance. The
' fields assigned here stay Nothing until LoadComponent has run, so code that reads them must run
' after InitializeComponent. Both load paths share the _contentLoaded flag.
Imports System.ComponentModel
Imports System.Windows.Markup

Partial Public Class IcpDeclarationWindow
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged, IComponentConnector, IStyleConnector

    ''' <summary>
    ''' Called by the XAML loader during LoadComponent, one call for each element the markup marks
    ''' for connection, before InitializeComponent returns. The target parameter is the live
    ''' element, so a field set here refers to the same object the window displays.
    ''' </summary>
    Public Sub Connect(connectionId As Integer, target As Object) Implements IComponentConnector.Connect

        ' Each id must match the type of its element in the markup. Every CType below throws
        ' InvalidCastException if the element at that id is of a different type, which aborts
        ' loading the window.
        Select Case connectionId
            ' Id 1 is the window itself, so frmICP refers to Me. Its ContentRendered handler runs
            ' after the first render, when every field below is already set. Its Closing handler
            ' can cancel the close through the event arguments.
            Case 1
                frmICP = CType(target, IcpDeclarationWindow)
                AddHandler frmICP.ContentRendered, AddressOf frmICP_ContentRendered
                AddHandler frmICP.Closing, AddressOf frmICP_Closing
            ' Ids 2 to 4 and 6 to 11 are menu items that are never stored in fields. Their
            ' handlers must get the clicked item from the sender, and other code cannot reach
            ' these items by name.
            Case 2
                AddHandler CType(target, System.Windows.Controls.MenuItem).Click, AddressOf mnuOpgaafToevoegen_Click
            Case 3
                AddHandler CType(target, System.Windows.Controls.MenuItem).Click, AddressOf mnuOpgaafVerwijderen_Click
            Case 4
                AddHandler CType(target, System.Windows.Controls.MenuItem).Click, AddressOf mnuOpgaafVerzonden_Click
            ' Id 5 is missing from this list. It is handled by the IStyleConnector Connect method
            ' at the end of the class.
            Case 6
                AddHandler CType(target, System.Windows.Controls.MenuItem).Click, AddressOf mnuToevoegen_Click
            Case 7
                AddHandler CType(target, System.Windows.Controls.MenuItem).Click, AddressOf mnuVerwijderen_Click
            Case 8
                AddHandler CType(target, System.Windows.Controls.MenuItem).Click, AddressOf mnuKopieer_Click
            Case 9
                AddHandler CType(target, System.Windows.Controls.MenuItem).Click, AddressOf mnuValideer_Click
            Case 10
                AddHandler CType(target, System.Windows.Controls.MenuItem).Click, AddressOf mnuValideerAlle_Click
            Case 11
                AddHandler CType(target, System.Windows.Controls.MenuItem).Click, AddressOf mnuMarkeerAlsNietGevalideerd_Click
            Case 12
                LayoutRoot = CType(target, System.Windows.Controls.Grid)
            Case 13
                pmWindowHeader = CType(target, BRANODEX.WindowHeader)
            Case 14
                ' The handler is attached to the Menu as a whole, so it fires when the pointer
                ' enters any part of the menu bar, not only a single item.
                AddHandler CType(target, System.Windows.Controls.Menu).MouseEnter, AddressOf Menu_MouseEnter
            Case 15
                ' The save menu item and the save button under id 22 call separate handlers,
                ' mnuOpslaan_Click and cmdOpslaan. A change to saving may need to be made in both.
                mnuOpslaan = CType(target, System.Windows.Controls.MenuItem)
                AddHandler mnuOpslaan.Click, AddressOf mnuOpslaan_Click
            Case 16
                mnuOverzichten = CType(target, System.Windows.Controls.MenuItem)
            Case 17
                mnuOverzichtHuidigeRegel = CType(target, System.Windows.Controls.MenuItem)
                AddHandler mnuOverzichtHuidigeRegel.Click, AddressOf mnuOverzichtHuidigeRegel_Click
            Case 18
                mnuOverzichtHuidigeRegelMetAkkoord = CType(target, System.Windows.Controls.MenuItem)
                AddHandler mnuOverzichtHuidigeRegelMetAkkoord.Click, AddressOf mnuOverzichtHuidigeRegelMetAkkoord_Click
            Case 19
                mnuSBRManager = CType(target, System.Windows.Controls.MenuItem)
                AddHandler mnuSBRManager.Click, AddressOf mnuSBRManager_Click
            Case 20
                SbrKnoppenPaneel = CType(target, System.Windows.Controls.DockPanel)
            Case 21
                cmdNaarVerzenden = CType(target, System.Windows.Controls.Button)
                AddHandler cmdNaarVerzenden.Click, AddressOf cmdNaarVerzenden_Click
            ' Only a handler is attached here, and no field is kept, so other code cannot enable,
            ' disable or hide this button by name. The back button under id 25 works the same way.
            Case 22
                AddHandler CType(target, System.Windows.Controls.Button).Click, AddressOf cmdOpslaan
            Case 23
                imgGeblokkeerd = CType(target, System.Windows.Controls.Image)
            Case 24
                imgVrij = CType(target, System.Windows.Controls.Image)
            Case 25
                AddHandler CType(target, BRANODEX.Controls.IconButton).Click, AddressOf cmdTerug
            Case 26
                grdLinks = CType(target, System.Windows.Controls.Grid)
            Case 27
                grdOpgaven = CType(target, System.Windows.Controls.Grid)
            Case 28
                cmbAnderJaar = CType(target, System.Windows.Controls.ComboBox)
                AddHandler cmbAnderJaar.SelectionChanged, AddressOf cmbAnderJaar_SelectionChanged
            Case 29
                txtInfoOverzichtOpgaven = CType(target, System.Windows.Controls.TextBlock)
            Case 30
                ' ContextMenuOpening is raised before the menu appears, so its handler can adjust
                ' the menu or cancel it by setting e.Handled. SelectionChanged is a bubbling
                ' routed event, so a selection change inside any selector in the list's items also
                ' reaches lvwOpgaven_SelectionChanged.
                lvwOpgaven = CType(target, System.Windows.Controls.ListView)
                AddHandler lvwOpgaven.ContextMenuOpening, AddressOf lvwOpgaven_ContextMenuOpening
                AddHandler lvwOpgaven.SelectionChanged, AddressOf lvwOpgaven_SelectionChanged
            Case 31
                gvOpgaven = CType(target, System.Windows.Controls.GridView)
            Case 32
                grdOpgaafOpmerking = CType(target, System.Windows.Controls.Grid)
            Case 33
                ' Opening uses GotFocus, but closing uses LostKeyboardFocus rather than LostFocus.
                ' LostKeyboardFocus also fires when keyboard focus moves into another focus scope,
                ' such as a menu, where logical focus stays on the text box.
                txtOpmerking = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtOpmerking.GotFocus, AddressOf txtOpmerking_GotFocus
                AddHandler txtOpmerking.LostKeyboardFocus, AddressOf txtOpmerking_LostKeyboardFocus
            Case 34
                grdRechts = CType(target, System.Windows.Controls.Grid)
            Case 35
                grdICPlijst = CType(target, System.Windows.Controls.Grid)
            Case 36
                lblICPlijst = CType(target, System.Windows.Controls.Label)
            Case 37
                txtInfoICPAantal = CType(target, System.Windows.Controls.TextBlock)
            Case 38
                txtInfoICPBedragen = CType(target, System.Windows.Controls.TextBlock)
            Case 39
                ' The ICP lines list is a SortableListView and not a plain ListView, so sorting
                ' happens inside that control. Its two handlers follow the same pattern as those
                ' of lvwOpgaven under id 30.
                lvwICP = CType(target, SortableWPFGridView.SortableListView)
                AddHandler lvwICP.ContextMenuOpening, AddressOf lvwICP_ContextMenuOpening
                AddHandler lvwICP.SelectionChanged, AddressOf lvwICP_SelectionChanged
            Case 40
                grdSpecificatie = CType(target, System.Windows.Controls.Grid)
            Case 41
                txtInfoSpecificatie = CType(target, System.Windows.Controls.TextBlock)
            Case 42
                ' Click fires only when the user toggles the box. Setting IsChecked from code does
                ' not run chkICPIsCorrectie_Click, so code that changes the box must repeat any
                ' work that handler does.
                chkICPIsCorrectie = CType(target, System.Windows.Controls.CheckBox)
                AddHandler chkICPIsCorrectie.Click, AddressOf chkICPIsCorrectie_Click
            Case 43
                txtICPAfnemer = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtICPAfnemer.LostFocus, AddressOf txtICPAfnemer_LostFocus
            Case 44
                cmdICPValidatie = CType(target, System.Windows.Controls.Button)
                AddHandler cmdICPValidatie.Click, AddressOf cmdICPValidatie_Click
            Case 45
                imgICPValidatie = CType(target, System.Windows.Controls.Image)
                AddHandler imgICPValidatie.MouseEnter, AddressOf imgICPValidatie_MouseEnter
            Case 46
                ' txtVATIdentificationNumberNational_LostFocus is shared. The amount boxes under
                ' ids 50 to 52, the message fields under ids 84 and 85, and every sender and
                ' contact box under ids 93 to 116 attach it too. A change to that handler affects
                ' all of these fields, and it can tell them apart only through its sender.
                txtVATIdentificationNumberNational = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtVATIdentificationNumberNational.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 47
                cmdICPLandcode = CType(target, System.Windows.Controls.Button)
                AddHandler cmdICPLandcode.Click, AddressOf cmdICPLandcode_Click
            Case 48
                txtCountryCodeISOEC = CType(target, System.Windows.Controls.TextBox)
            Case 49
                txtICPLand = CType(target, System.Windows.Controls.TextBox)
            ' txtCountryCodeISOEC and txtICPLand get no handlers. Leaving them runs no code,
            ' unlike the VAT number box under id 46.
            Case 50
                txtSuppliesAmount = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtSuppliesAmount.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 51
                txtServicesAmount = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtServicesAmount.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 52
                txtSuppliesABCAmount = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtSuppliesABCAmount.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 53
                cmdICPCorrectiePeriode = CType(target, System.Windows.Controls.Button)
                AddHandler cmdICPCorrectiePeriode.Click, AddressOf cmdICPCorrectiePeriode_Click
            Case 54
                ' Neither correction period date picker gets a handler here, so a date changed in
                ' them is seen only by code that reads the pickers later.
                txtICPBegindatum = CType(target, BRANODEX.DatePicker)
            Case 55
                txtICPEinddatum = CType(target, BRANODEX.DatePicker)
            Case 56
                ' PopupNieuw and its child controls under ids 57 to 66 are stored in fields. Other
                ' code can then open the popup and read the chosen period when the user confirms
                ' with cmdPopupNieuwBevestigen.
                PopupNieuw = CType(target, System.Windows.Controls.Primitives.Popup)
            Case 57
                stpPopupNieuwAangifteperiode = CType(target, System.Windows.Controls.StackPanel)
            Case 58
                chkPopupNieuwMaand = CType(target, System.Windows.Controls.RadioButton)
                ' All four period radio buttons under ids 58 to 61 share chkAangifteMaand_Checked.
                ' Checked fires only when a button becomes checked, never on uncheck, so the
                ' handler sees one event per change and must find out which button it came from.
                AddHandler chkPopupNieuwMaand.Checked, AddressOf chkAangifteMaand_Checked
            Case 59
                chkPopupNieuwKwartaal = CType(target, System.Windows.Controls.RadioButton)
                AddHandler chkPopupNieuwKwartaal.Checked, AddressOf chkAangifteMaand_Checked
            Case 60
                chkPopupNieuwJaar = CType(target, System.Windows.Controls.RadioButton)
                AddHandler chkPopupNieuwJaar.Checked, AddressOf chkAangifteMaand_Checked
            Case 61
                chkPopupNieuw2Maands = CType(target, System.Windows.Controls.RadioButton)
                AddHandler chkPopupNieuw2Maands.Checked, AddressOf chkAangifteMaand_Checked
            Case 62
                cmbPopupNieuwTijdvak = CType(target, System.Windows.Controls.ComboBox)
                ' This combo box's handler is named cmbAangifteTijdvak_SelectionChanged rather
                ' than after the popup. Unlike the correction popup under ids 73 and 74,
                ' PopupNieuw has no year combo box.
                AddHandler cmbPopupNieuwTijdvak.SelectionChanged, AddressOf cmbAangifteTijdvak_SelectionChanged
            Case 63
                txtPopupNieuwBegindatum = CType(target, BRANODEX.DatePicker)
            Case 64
                txtPopupNieuwEinddatum = CType(target, BRANODEX.DatePicker)
            Case 65
                ' No handler is attached, so toggling this check box runs no code by itself.
                chkPopupNieuwAllePeriodes = CType(target, System.Windows.Controls.CheckBox)
            Case 66
                cmdPopupNieuwBevestigen = CType(target, System.Windows.Controls.Button)
                AddHandler cmdPopupNieuwBevestigen.Click, AddressOf cmdPopupNieuwBevestigen_Click
            Case 67
                ' PopupCorrectiePeriode mirrors PopupNieuw. Its radio buttons under ids 69 to 72
                ' share one Checked handler, and it adds a year combo box under id 73 before the
                ' period combo box under id 74.
                PopupCorrectiePeriode = CType(target, System.Windows.Controls.Primitives.Popup)
            Case 68
                stpPopupCorrectiePeriodeAangifteperiode = CType(target, System.Windows.Controls.StackPanel)
            Case 69
                chkPopupCorrectiePeriodeMaand = CType(target, System.Windows.Controls.RadioButton)
                ' All four correction popup radio buttons call
                ' chkPopupCorrectiePeriodeMaand_Checked. As under id 58, the handler runs only for
                ' the button that becomes checked.
                AddHandler chkPopupCorrectiePeriodeMaand.Checked, AddressOf chkPopupCorrectiePeriodeMaand_Checked
            Case 70
                chkPopupCorrectiePeriodeKwartaal = CType(target, System.Windows.Controls.RadioButton)
                AddHandler chkPopupCorrectiePeriodeKwartaal.Checked, AddressOf chkPopupCorrectiePeriodeMaand_Checked
            Case 71
                chkPopupCorrectiePeriodeJaar = CType(target, System.Windows.Controls.RadioButton)
                AddHandler chkPopupCorrectiePeriodeJaar.Checked, AddressOf chkPopupCorrectiePeriodeMaand_Checked
            Case 72
                chkPopupCorrectiePeriode2Maands = CType(target, System.Windows.Controls.RadioButton)
                AddHandler chkPopupCorrectiePeriode2Maands.Checked, AddressOf chkPopupCorrectiePeriodeMaand_Checked
            Case 73
                cmbPopupCorrectiePeriodeJaar = CType(target, System.Windows.Controls.ComboBox)
                ' Both combo boxes in this popup have their own SelectionChanged handler. Changing
                ' the year and changing the period can each trigger separate work.
                AddHandler cmbPopupCorrectiePeriodeJaar.SelectionChanged, AddressOf cmbPopupCorrectiePeriodeJaar_SelectionChanged
            Case 74
                cmbPopupCorrectiePeriodeTijdvak = CType(target, System.Windows.Controls.ComboBox)
                AddHandler cmbPopupCorrectiePeriodeTijdvak.SelectionChanged, AddressOf cmbPopupCorrectiePeriodeTijdvak_SelectionChanged
            Case 75
                txtPopupCorrectiePeriodeBegindatum = CType(target, BRANODEX.DatePicker)
            Case 76
                txtPopupCorrectiePeriodeEinddatum = CType(target, BRANODEX.DatePicker)
            Case 77
                cmdPopupCorrectiePeriodeBevestigen = CType(target, System.Windows.Controls.Button)
                AddHandler cmdPopupCorrectiePeriodeBevestigen.Click, AddressOf cmdPopupCorrectiePeriodeBevestigen_Click
            Case 78
                ' PopupSBR is only stored in a field, and no handlers are attached. tbCtrl and its
                ' tabs under ids 79, 80 and 90 are likewise stored without handlers.
                PopupSBR = CType(target, System.Windows.Controls.Primitives.Popup)
            Case 79
                tbCtrl = CType(target, System.Windows.Controls.TabControl)
            Case 80
                tabAlgemeneGegevens = CType(target, System.Windows.Controls.TabItem)
            Case 81
                txtOpgaafOmzetbelastingnummer = CType(target, System.Windows.Controls.TextBox)
                ' The VAT number box of the fiscal unit under id 89 reuses
                ' txtOpgaafOmzetbelastingnummer_LostFocus. That handler must use its sender to
                ' tell the two boxes apart.
                AddHandler txtOpgaafOmzetbelastingnummer.LostFocus, AddressOf txtOpgaafOmzetbelastingnummer_LostFocus
            Case 82
                txtOpgaafBegindatum = CType(target, BRANODEX.DatePicker)
            Case 83
                txtOpgaafEinddatum = CType(target, BRANODEX.DatePicker)
            Case 84
                txtMessageReferenceSupplierICP = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtMessageReferenceSupplierICP.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 85
                txtDateTimeCreation = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtDateTimeCreation.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 86
                txtInfoOpgaafKvknummer = CType(target, System.Windows.Controls.TextBlock)
            Case 87
                txtOpgaafKvknummer = CType(target, System.Windows.Controls.TextBox)
                ' txtOpgaafKvknummer has its own LostFocus handler. It is one of the few text
                ' boxes on the general tab that does not use the shared handler described under id
                ' 46.
                AddHandler txtOpgaafKvknummer.LostFocus, AddressOf txtOpgaafKvknummer_LostFocus
            Case 88
                chkOpgaafFiscaleEenheid = CType(target, System.Windows.Controls.CheckBox)
                ' As with id 42, Click fires only on user interaction. Setting IsChecked in code
                ' does not run chkOpgaafFiscaleEenheid_Click.
                AddHandler chkOpgaafFiscaleEenheid.Click, AddressOf chkOpgaafFiscaleEenheid_Click
            Case 89
                txtOpgaafOmzetbelastingnummerFiscaleEenheid = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtOpgaafOmzetbelastingnummerFiscaleEenheid.LostFocus, AddressOf txtOpgaafOmzetbelastingnummer_LostFocus
            Case 90
                tabVerzender = CType(target, System.Windows.Controls.TabItem)
            Case 91
                ' The two radio buttons under ids 91 and 92 get no handlers. Switching between
                ' them runs no code until some other handler reads their IsChecked values.
                chkOpgaafConsulent = CType(target, System.Windows.Controls.RadioButton)
            Case 92
                chkOpgaafDeclarant = CType(target, System.Windows.Controls.RadioButton)
            Case 93
                txtTaxConsultantNumber = CType(target, System.Windows.Controls.TextBox)
                ' Ids 93 to 116 each attach the shared
                ' txtVATIdentificationNumberNational_LostFocus handler described under id 46.
                AddHandler txtTaxConsultantNumber.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 94
                txtNameContactSupplierDeclarant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtNameContactSupplierDeclarant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 95
                txtNameContactSupplierConsultant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtNameContactSupplierConsultant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 96
                txtTelephoneNumberContactSupplierDeclarant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtTelephoneNumberContactSupplierDeclarant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 97
                txtTelephoneNumberContactSupplierConsultant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtTelephoneNumberContactSupplierConsultant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 98
                txtStreetNameNLDeclarant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtStreetNameNLDeclarant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 99
                txtHouseNumberNLDeclarant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtHouseNumberNLDeclarant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 100
                txtHouseNumberAdditionDeclarant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtHouseNumberAdditionDeclarant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 101
                txtStreetNameNLConsultant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtStreetNameNLConsultant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 102
                txtHouseNumberNLConsultant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtHouseNumberNLConsultant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 103
                txtHouseNumberAdditionConsultant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtHouseNumberAdditionConsultant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 104
                txtPostalCodeNLDeclarant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtPostalCodeNLDeclarant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 105
                txtPlaceOfResidenceNLDeclarant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtPlaceOfResidenceNLDeclarant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 106
                txtPostalCodeNLConsultant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtPostalCodeNLConsultant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 107
                txtPlaceOfResidenceNLConsultant = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtPlaceOfResidenceNLConsultant.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 108
                txtContactInitials = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtContactInitials.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 109
                txtContactPrefix = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtContactPrefix.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 110
                txtContactSurname = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtContactSurname.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 111
                txtContactTelephoneNumber = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtContactTelephoneNumber.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 112
                txtContactStreetNameNL = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtContactStreetNameNL.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 113
                txtContactHouseNumberNL = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtContactHouseNumberNL.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 114
                txtContactHouseNumberAddition = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtContactHouseNumberAddition.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 115
                txtContactPostalCodeNL = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtContactPostalCodeNL.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 116
                txtContactPlaceOfResidenceNL = CType(target, System.Windows.Controls.TextBox)
                AddHandler txtContactPlaceOfResidenceNL.LostFocus, AddressOf txtVATIdentificationNumberNational_LostFocus
            Case 117
                ' cmdControleren and cmdVerzenden are stored in fields as well as wired to
                ' handlers, so other code can enable or disable them by name.
                cmdControleren = CType(target, System.Windows.Controls.Button)
                AddHandler cmdControleren.Click, AddressOf cmdControleren_Click
            Case 118
                cmdVerzenden = CType(target, System.Windows.Controls.Button)
                AddHandler cmdVerzenden.Click, AddressOf cmdVerzenden_Click
            Case 119
                ' PopupKopieer holds a second SortableListView, lvwKopieerICP. The buttons under
                ' ids 121 to 123 act on that list, and lvwKopieerICP itself gets no handlers.
                PopupKopieer = CType(target, System.Windows.Controls.Primitives.Popup)
            Case 120
                lvwKopieerICP = CType(target, SortableWPFGridView.SortableListView)
            Case 121
                cmdPopupKopieerMark = CType(target, System.Windows.Controls.Button)
                AddHandler cmdPopupKopieerMark.Click, AddressOf cmdPopupKopieerMark_Click
            Case 122
                cmdPopupKopieerDeMark = CType(target, System.Windows.Controls.Button)
                AddHandler cmdPopupKopieerDeMark.Click, AddressOf cmdPopupKopieerDeMark_Click
            Case 123
                cmdPopupKopieerBevestigen = CType(target, System.Windows.Controls.Button)
                AddHandler cmdPopupKopieerBevestigen.Click, AddressOf cmdPopupKopieerBevestigen_Click
            ' Any id without its own Case sets _contentLoaded. After that, a later
            ' InitializeComponent call returns at once without loading the view.
            Case Else
                _contentLoaded = True
        End Select

    End Sub

    ''' <summary>Loads the window's view (frmICP.xaml) once; the loader then calls Connect for each connected element.</summary>
    Public Sub InitializeComponent() Implements IComponentConnector.InitializeComponent
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = True
        System.Windows.Application.LoadComponent(Me, New System.Uri("/BRANODEX-FlameOmzetbelasting;component/frmicp.xaml", System.UriKind.Relative))
    End Sub

    ''' <summary>
    ''' Called by the loader for elements created from a style or template. It runs once for each
    ''' generated instance, so the handler below is attached separately to every such CheckBox.
    ''' </summary>
    Public Sub System_Windows_Markup_IStyleConnector_Connect(connectionId As Integer, target As Object) Implements IStyleConnector.Connect

        ' Only id 5 is routed here. Every other id in this method is ignored.
        If connectionId = 5 Then
            ' The element under id 5 is a CheckBox, but its GotFocus handler is named
            ' txtColOmschrijving_GotFocus. Several instances can share the handler, and it can
            ' tell which one got focus only from its sender.
            AddHandler CType(target, System.Windows.Controls.CheckBox).GotFocus, AddressOf txtColOmschrijving_GotFocus
        End If

    End Sub

End Class
