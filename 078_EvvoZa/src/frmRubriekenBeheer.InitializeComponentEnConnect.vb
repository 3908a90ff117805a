' Ties a WPF window's markup to its code by loading the XAML resource for the rubric-management
' form and having each element that carries a connection id handed back to this class.
' Application.LoadComponent parses the resource and, for every numbered element, calls Connect
' with that id and the created object. Elements built from a style or template come through the
' IStyleConnector method instead. Each branch stores the element in a field, attaches its event
' handlers, or does both, and then returns. All three methods share the _contentLoaded flag, and
' the fields set in Connect stay Nothing until InitializeComponent has run.
Partial Public Class RubriekenBeheerWindow
    Inherits Global.System.Windows.Window
    Implements Global.System.Windows.Markup.IComponentConnector, Global.System.Windows.Markup.IStyleConnector

    ''' <summary>
    ''' InitializeComponent sets this to True before it loads the markup. A second call then returns
    ''' at once instead of parsing the resource again and attaching the handlers again. Connect also
    ''' sets it when it gets an id that none of its branches handles.
    ''' </summary>
    Private _contentLoaded As Boolean

    '''<summary>
    '''InitializeComponent
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0")>  _
    Public Sub InitializeComponent() Implements Global.System.Windows.Markup.IComponentConnector.InitializeComponent
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = true
        Dim resourceLocater As System.Uri = New System.Uri("/EvvoZa;component/forms/frmrubriekenbeheer.xaml", System.UriKind.Relative)
        System.Windows.Application.LoadComponent(Me, resourceLocater)
    End Sub

    ''' <summary>
    ''' The markup loader calls this once per connection id while InitializeComponent runs. Each id
    ''' stands for one element of the loaded XAML, so the ids must stay in step with that resource.
    ''' If an id reached an element of another type, its CType would throw InvalidCastException.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements Global.System.Windows.Markup.IComponentConnector.Connect
        ' Id 1 is the root window, so target is this same instance and is stored in the
        ' frmRubriekenBeheer field. ContentRendered and Closing are sent to handlers on the same
        ' object. Closing uses a CancelEventHandler, so its handler can set e.Cancel to keep the
        ' window open.
        If (connectionId = 1) Then
            Me.frmRubriekenBeheer = CType(target,RubriekenBeheerWindow)
            AddHandler Me.frmRubriekenBeheer.ContentRendered, New System.EventHandler(AddressOf Me.frmRubriekenBeheer_ContentRendered)
            AddHandler Me.frmRubriekenBeheer.Closing, New System.ComponentModel.CancelEventHandler(AddressOf Me.frmRubriekenBeheer_Closing)
            Return
        End If
        ' Ids 2 to 12 are menu items that keep no field; only their Click event is wired. Code in
        ' this class cannot name them, so their handlers can identify them only through the sender
        ' argument.
        If (connectionId = 2) Then
            AddHandler CType(target,System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuItemToevoegen_Click)
            Return
        End If
        If (connectionId = 3) Then
            AddHandler CType(target,System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuItemWijzigen_Click)
            Return
        End If
        If (connectionId = 4) Then
            AddHandler CType(target,System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuItemVerwijderen_Click)
            Return
        End If
        If (connectionId = 5) Then
            AddHandler CType(target,System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuItemNaarWerkprogramma_Click)
            Return
        End If
        If (connectionId = 6) Then
            AddHandler CType(target,System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuNiveauNaarWerkprogramma_Click)
            Return
        End If
        If (connectionId = 7) Then
            AddHandler CType(target,System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuSchemaNaarWerkprogramma_Click)
            Return
        End If
        If (connectionId = 8) Then
            AddHandler CType(target,System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuSchemaOpslaan_Click)
            Return
        End If
        If (connectionId = 9) Then
            AddHandler CType(target,System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuRubriekNaarSchema_Click)
            Return
        End If
        If (connectionId = 10) Then
            AddHandler CType(target,System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuSubRubriekNaarSchema_Click)
            Return
        End If
        If (connectionId = 11) Then
            AddHandler CType(target,System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuInstructieNaarSchema_Click)
            Return
        End If
        If (connectionId = 12) Then
            AddHandler CType(target,System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuInstructieVerwijderen_Click)
            Return
        End If
        ' There is no branch for ids 13 and 14, which is why the numbering jumps from 12 to 15.
        ' Those two ids arrive through the IStyleConnector method at the end of the class.
        If (connectionId = 15) Then
            Me.LayoutRoot = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        ' The instruction tree gets three handlers: right-button down, selection change and
        ' context-menu opening. WPF raises ContextMenuOpening when the right button is released,
        ' so the right-button-down handler runs first for the same click.
        If (connectionId = 16) Then
            Me.tvInstructies = CType(target,System.Windows.Controls.TreeView)
            AddHandler Me.tvInstructies.MouseRightButtonDown, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.tvInstructies_MouseRightButtonDown)
            AddHandler Me.tvInstructies.SelectedItemChanged, New System.Windows.RoutedPropertyChangedEventHandler(Of Object)(AddressOf Me.tvInstructies_SelectedItemChanged)
            AddHandler Me.tvInstructies.ContextMenuOpening, New System.Windows.Controls.ContextMenuEventHandler(AddressOf Me.tvInstructies_ContextMenuOpening)
            Return
        End If
        ' The menu item at id 17 and the button cmdRapportRubrieken at id 63 both attach
        ' cmdRapportRubrieken_Click. A change to that handler therefore affects both controls, and
        ' it must not assume its sender is a Button.
        If (connectionId = 17) Then
            Me.mnuRapportRubrieken = CType(target,System.Windows.Controls.MenuItem)
            AddHandler Me.mnuRapportRubrieken.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdRapportRubrieken_Click)
            Return
        End If
        ' This uses the same pairing: the menu item at id 18 and the button at id 80 share
        ' cmdRapportWPSjablonen_Click, so that handler can be raised by either a MenuItem or a
        ' Button.
        If (connectionId = 18) Then
            Me.mnuRapportWPSjablonen = CType(target,System.Windows.Controls.MenuItem)
            AddHandler Me.mnuRapportWPSjablonen.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdRapportWPSjablonen_Click)
            Return
        End If
        ' The popups at ids 19, 25, 31, 35, 44, 49 and 53 are only stored in fields, with no
        ' handlers attached. The controls connected under the following ids are wired at load time
        ' like any other element, whether or not a popup is open.
        If (connectionId = 19) Then
            Me.PopupWerkprogramma = CType(target,System.Windows.Controls.Primitives.Popup)
            Return
        End If
        If (connectionId = 20) Then
            Me.txtInfoLabel = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 21) Then
            Me.cmdNieuwWerkprogrammaOpslaan = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdNieuwWerkprogrammaOpslaan.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdNieuwWerkprogrammaOpslaan_Click)
            Return
        End If
        If (connectionId = 22) Then
            Me.txtNaamWerkprogramma = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 23) Then
            Me.txtWerkprogrammaOmschrijving = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 24) Then
            Me.txtTab1LabelOmschrijving_Copy = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 25) Then
            Me.PopupTab2ImportWebService = CType(target,System.Windows.Controls.Primitives.Popup)
            Return
        End If
        If (connectionId = 26) Then
            Me.txtTab1LabelID3 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 27) Then
            Me.cmdTab2DownloadWebSchema = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdTab2DownloadWebSchema.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdTab2DownloadWebSchema_Click)
            Return
        End If
        If (connectionId = 28) Then
            Me.imgExport2 = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 29) Then
            Me.txtTab1LabelID3_Copy = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 30) Then
            Me.lvwZWebFiles = CType(target,System.Windows.Controls.ListView)
            Return
        End If
        If (connectionId = 31) Then
            Me.PopupTab2Import = CType(target,System.Windows.Controls.Primitives.Popup)
            Return
        End If
        If (connectionId = 32) Then
            Me.txtTab1LabelID2 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 33) Then
            Me.cmdTab2ImportOpslaan = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdTab2ImportOpslaan.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdTab2ImportOpslaan_Click)
            Return
        End If
        If (connectionId = 34) Then
            Me.txtTab2ImportOpslaan = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 35) Then
            Me.PopupTab2ImportSelectie = CType(target,System.Windows.Controls.Primitives.Popup)
            Return
        End If
        If (connectionId = 36) Then
            Me.txtTab1LabelID4 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 37) Then
            Me.cmdTab2Importeer = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdTab2Importeer.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdTab2Importeer_Click)
            Return
        End If
        If (connectionId = 38) Then
            ' cmbImportSchema is a FilteredComboBox. It is cast to Selector before AddHandler so
            ' that SelectionChanged binds to the event declared on the WPF base type. The same
            ' cast appears for the combo boxes at ids 40, 69 and 79.
            Me.cmbImportSchema = CType(target,BRANODEX.Controls.FilteredComboBox)
            AddHandler CType(Me.cmbImportSchema,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbImportSchema_SelectionChanged)
            Return
        End If
        If (connectionId = 39) Then
            Me.txtTab1LabelID4_Copy = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 40) Then
            Me.cmbImportRubriek = CType(target,BRANODEX.Controls.FilteredComboBox)
            AddHandler CType(Me.cmbImportRubriek,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbImportRubriek_SelectionChanged)
            Return
        End If
        If (connectionId = 41) Then
            Me.txtTab1LabelID4_Copy1 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        ' Of the three import combo boxes, schema (38) and rubriek (40) report their selection
        ' changes, while subrubriek (42) is only stored. Any code that needs its value has to read
        ' it.
        If (connectionId = 42) Then
            Me.cmbImportSubrubriek = CType(target,BRANODEX.Controls.FilteredComboBox)
            Return
        End If
        If (connectionId = 43) Then
            Me.txtImportInfo = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 44) Then
            Me.PopupTab1Zoeken = CType(target,System.Windows.Controls.Primitives.Popup)
            Return
        End If
        If (connectionId = 45) Then
            ' The SortableListView is cast to Control because MouseDoubleClick is declared there.
            ' A double-click anywhere on the list, not only on a row, raises
            ' lvwZoekResultaten_MouseDoubleClick.
            Me.lvwZoekResultaten = CType(target,SortableWPFGridView.SortableListView)
            AddHandler CType(Me.lvwZoekResultaten,System.Windows.Controls.Control).MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.lvwZoekResultaten_MouseDoubleClick)
            Return
        End If
        If (connectionId = 46) Then
            Me.txtZoekTekst = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 47) Then
            Me.txtTab2SelectieInfo_Copy = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 48) Then
            Me.cmdVinden = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdVinden.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdVinden_Click)
            Return
        End If
        If (connectionId = 49) Then
            Me.PopupTab1Export = CType(target,System.Windows.Controls.Primitives.Popup)
            Return
        End If
        If (connectionId = 50) Then
            Me.txtTab1LabelID1 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 51) Then
            Me.cmdTab1Export = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdTab1Export.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdTab1Export_Click)
            Return
        End If
        If (connectionId = 52) Then
            Me.cmbExportSchemakeuze = CType(target,BRANODEX.Controls.FilteredComboBox)
            Return
        End If
        If (connectionId = 53) Then
            Me.PopupTab1Wijzigen = CType(target,System.Windows.Controls.Primitives.Popup)
            Return
        End If
        If (connectionId = 54) Then
            Me.txtTab1LabelID = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 55) Then
            Me.txtTab1ID = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 56) Then
            Me.cmdTab1WijzigingToevoegen = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdTab1WijzigingToevoegen.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdTab1WijzigingToevoegen_Click)
            Return
        End If
        If (connectionId = 57) Then
            Me.txtTab1Omschrijving = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 58) Then
            Me.txtTab1LabelOmschrijving = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        ' The tab control is only stored; the single tab-level handler is attached to the TabItem
        ' at id 70.
        If (connectionId = 59) Then
            Me.tbCtrl = CType(target,System.Windows.Controls.TabControl)
            Return
        End If
        ' The rubric tree hooks ContextMenuOpening and MouseRightButtonDown but not
        ' SelectedItemChanged, unlike the instruction tree at id 16. The order of these two
        ' AddHandler calls has no effect because they subscribe to different events.
        If (connectionId = 60) Then
            Me.tvRubrieken = CType(target,System.Windows.Controls.TreeView)
            AddHandler Me.tvRubrieken.ContextMenuOpening, New System.Windows.Controls.ContextMenuEventHandler(AddressOf Me.tvRubrieken_ContextMenuOpening)
            AddHandler Me.tvRubrieken.MouseRightButtonDown, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.tvRubrieken_MouseRightButtonDown)
            Return
        End If
        If (connectionId = 61) Then
            Me.cmdZoeken = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdZoeken.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdZoeken_Click)
            Return
        End If
        If (connectionId = 62) Then
            Me.cmdBBleadsheets = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdBBleadsheets.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdBBleadsheets_Click)
            Return
        End If
        If (connectionId = 63) Then
            Me.cmdRapportRubrieken = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdRapportRubrieken.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdRapportRubrieken_Click)
            Return
        End If
        If (connectionId = 64) Then
            Me.txtPreview_Copy = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 65) Then
            Me.cmdInhoudXML = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdInhoudXML.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdInhoudXML_Click)
            Return
        End If
        ' The export expander at id 66 and the schema expander at id 81 each hook both Collapsed
        ' and Expanded. The import expander at id 73 is only stored and gets neither.
        If (connectionId = 66) Then
            Me.expExporteerFuncties = CType(target,System.Windows.Controls.Expander)
            AddHandler Me.expExporteerFuncties.Collapsed, New System.Windows.RoutedEventHandler(AddressOf Me.expExporteerFuncties_Collapsed)
            AddHandler Me.expExporteerFuncties.Expanded, New System.Windows.RoutedEventHandler(AddressOf Me.expExporteerFuncties_Expanded)
            Return
        End If
        If (connectionId = 67) Then
            Me.cmdExcel = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdExcel.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdExcel_Click)
            Return
        End If
        If (connectionId = 68) Then
            ' cmdXML has two independent handlers. LostKeyboardFocus fires whenever keyboard focus
            ' leaves the button, for example when another control is clicked or tabbed to, whether
            ' or not Click ever ran.
            Me.cmdXML = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdXML.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdXML_Click)
            AddHandler Me.cmdXML.LostKeyboardFocus, New System.Windows.Input.KeyboardFocusChangedEventHandler(AddressOf Me.cmdXML_LostKeyboardFocus)
            Return
        End If
        If (connectionId = 69) Then
            Me.cmbRubriekenschema = CType(target,BRANODEX.Controls.FilteredComboBox)
            AddHandler CType(Me.cmbRubriekenschema,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbRubriekenschema_SelectionChanged)
            Return
        End If
        ' Id 70 is a TabItem that keeps no field; only its GotFocus is wired. GotFocus is a
        ' bubbling routed event, so the handler also runs when any focusable control inside the
        ' tab gets focus, not only the tab header.
        If (connectionId = 70) Then
            AddHandler CType(target,System.Windows.Controls.TabItem).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.TabItem_GotFocus)
            Return
        End If
        If (connectionId = 71) Then
            Me.tvRubriekenImportPreview = CType(target,System.Windows.Controls.TreeView)
            AddHandler Me.tvRubriekenImportPreview.ContextMenuOpening, New System.Windows.Controls.ContextMenuEventHandler(AddressOf Me.tvRubriekenImportPreview_ContextMenuOpening)
            Return
        End If
        If (connectionId = 72) Then
            Me.txtPreview = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 73) Then
            Me.expImporteerFuncties = CType(target,System.Windows.Controls.Expander)
            Return
        End If
        If (connectionId = 74) Then
            Me.cmdImportWeb = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdImportWeb.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdImportWeb_Click)
            Return
        End If
        If (connectionId = 75) Then
            Me.cmdImportXML = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdImportXML.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdImportXML_Click)
            Return
        End If
        If (connectionId = 76) Then
            Me.cmdImportExcel = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdImportExcel.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdImportExcel_Click)
            Return
        End If
        If (connectionId = 77) Then
            Me.txtTab2SelectieInfo_Copy4 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 78) Then
            Me.txtTab2SelectieInfo_Copy5 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        ' The work-program combo box gets MouseMove through a UIElement cast and SelectionChanged
        ' through a Selector cast. MouseMove fires repeatedly while the pointer moves over the
        ' control, so its handler runs many times per hover.
        If (connectionId = 79) Then
            Me.cmbWerkprogramma = CType(target,BRANODEX.Controls.FilteredComboBox)
            AddHandler CType(Me.cmbWerkprogramma,System.Windows.UIElement).MouseMove, New System.Windows.Input.MouseEventHandler(AddressOf Me.cmbWerkprogramma_MouseMove)
            AddHandler CType(Me.cmbWerkprogramma,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbWerkprogramma_SelectionChanged)
            Return
        End If
        If (connectionId = 80) Then
            Me.cmdRapportWPSjablonen = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdRapportWPSjablonen.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdRapportWPSjablonen_Click)
            Return
        End If
        If (connectionId = 81) Then
            Me.expSchemaFuncties = CType(target,System.Windows.Controls.Expander)
            AddHandler Me.expSchemaFuncties.Collapsed, New System.Windows.RoutedEventHandler(AddressOf Me.expSchemaFuncties_Collapsed)
            AddHandler Me.expSchemaFuncties.Expanded, New System.Windows.RoutedEventHandler(AddressOf Me.expSchemaFuncties_Expanded)
            Return
        End If
        If (connectionId = 82) Then
            Me.cmdNieuwWerkprogramma = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdNieuwWerkprogramma.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdNieuwWerkprogramma_Click)
            Return
        End If
        If (connectionId = 83) Then
            Me.cmdVerwijderenWerkprogramma = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdVerwijderenWerkprogramma.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdVerwijderenWerkprogramma_Click)
            Return
        End If
        If (connectionId = 84) Then
            Me.cmdWerkprogrammaOmschrijving = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdWerkprogrammaOmschrijving.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdWerkprogrammaOmschrijving_Click)
            Return
        End If
        If (connectionId = 85) Then
            Me.cmdVerversen = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdVerversen.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdVerversen_Click)
            Return
        End If
        ' Ids 86 and 87 are IconButtons cast to ButtonBase to reach Click. They route to frmClose
        ' and frmHelp, and neither button is kept in a field.
        If (connectionId = 86) Then
            AddHandler CType(CType(target,BRANODEX.Controls.IconButton),System.Windows.Controls.Primitives.ButtonBase).Click, New System.Windows.RoutedEventHandler(AddressOf Me.frmClose)
            Return
        End If
        If (connectionId = 87) Then
            AddHandler CType(CType(target,BRANODEX.Controls.IconButton),System.Windows.Controls.Primitives.ButtonBase).Click, New System.Windows.RoutedEventHandler(AddressOf Me.frmHelp)
            Return
        End If
        ' This line runs only when connectionId matches none of the branches above, which for the
        ' ids this markup uses means 13 or 14. It only sets the loaded flag; nothing is assigned
        ' and no handler is attached.
        Me._contentLoaded = true
    End Sub

    ''' <summary>
    ''' The loader calls this for elements created from a style or template. It may be called more
    ''' than once for the same id, once for each element built from that template, so each such
    ''' TextBlock gets its own GotFocus subscription.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Public Sub System_Windows_Markup_IStyleConnector_Connect(ByVal connectionId As Integer, ByVal target As Object) Implements Global.System.Windows.Markup.IStyleConnector.Connect
        ' Unlike Connect, these two If blocks have no Return. Because an id can equal at most one
        ' of them, each call still attaches only one handler.
        If (connectionId = 13) Then
            AddHandler CType(target,System.Windows.Controls.TextBlock).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColInstructie_GotFocus)
        End If
        ' Ids 13 and 14 attach the same txtColInstructie_GotFocus, so that handler can tell the
        ' two TextBlocks apart only through its sender argument.
        If (connectionId = 14) Then
            AddHandler CType(target,System.Windows.Controls.TextBlock).GotFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtColInstructie_GotFocus)
        End If
    End Sub
End Class
