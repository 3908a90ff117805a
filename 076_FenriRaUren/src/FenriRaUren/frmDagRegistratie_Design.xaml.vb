Imports FenriRaUren.PMReg

Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Shapes
Imports FenriRaUren


Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

#Region " InitializeComponent "
    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method under Just My Code.
    ''' EditorBrowsable Never hides Connect from IntelliSense.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0")>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)>
    Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
        ' Each number is a connection ID that the XAML loader passes in, one call per named
        ' element or per element with an event handler. Each branch must match the ID and element
        ' type the markup assigns. If an ID points at a different type, the CType throws
        ' InvalidCastException while the window loads.
        If (connectionId = 1) Then

            ' ID 1 is the window itself, so frmDagRegistratie refers to the same object as Me. The
            ' three handlers below are on the window's own events.
            Me.frmDagRegistratie = CType(target, TimeRegistrationWindow)
            ' ContentRendered is raised after the window's content has first been drawn. Work in
            ' frmDagRegistratie_ContentRendered therefore runs with the window already visible.
            AddHandler Me.frmDagRegistratie.ContentRendered, New System.EventHandler(AddressOf Me.frmDagRegistratie_ContentRendered)
            ' SizeChanged is raised after layout whenever ActualWidth or ActualHeight changes.
            ' That includes the first layout pass, when e.PreviousSize is 0 by 0. Maximising,
            ' restoring and dragging an edge all raise it, and dragging raises it many times in a
            ' row. If frmDagRegistratie_SizeChanged changes sizes itself, that starts another
            ' layout pass and can raise the event again.
            AddHandler Me.frmDagRegistratie.SizeChanged, New System.Windows.SizeChangedEventHandler(AddressOf Me.frmDagRegistratie_SizeChanged)
            ' Closing passes a CancelEventArgs. Setting e.Cancel to True in
            ' frmDagRegistratie_Closing keeps the window open.
            AddHandler Me.frmDagRegistratie.Closing, New System.ComponentModel.CancelEventHandler(AddressOf Me.frmDagRegistratie_Closing)

            ' AddHandler does not check for an earlier subscription. If this branch ran twice for
            ' the same window, each of the three window handlers would be attached a second time
            ' and would then run twice per event.
            Return
        End If
        ' Fields like LayoutRoot are assigned only by this method. Code that reads them before the
        ' markup has been connected sees Nothing.
        If (connectionId = 10) Then
            ' Connection IDs follow the order of the named or handled elements in the markup.
            ' Adding such an element before another shifts every later ID. The numbers tested in
            ' this method must then move with the markup, or a cast meets the wrong element type,
            ' such as a Grid where a TextBlock is expected.
            Me.LayoutRoot = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 11) Then
            ' A Popup shows its content only while IsOpen is True. The field is set here whether
            ' or not the popup is open, so code can open or close PopupSubs at any time after this
            ' call.
            Me.PopupSubs = CType(target,System.Windows.Controls.Primitives.Popup)
            ' Popup content is hosted in its own top-level window. MouseLeave here reports the
            ' pointer leaving the popup's surface, not the main window.
            AddHandler Me.PopupSubs.MouseLeave, New System.Windows.Input.MouseEventHandler(AddressOf Me.PopupSubs_MouseLeave)
            Return
        End If
        If (connectionId = 12) Then
            Me.lblSubs = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 13) Then
            ' lvwSubs gets no handler of any kind, so selecting a row in it runs nothing from this
            ' wiring.
            Me.lvwSubs = CType(target,SortableWPFGridView.SortableListView)
            Return
        End If
        If (connectionId = 14) Then
            Me.celAantal = CType(target,SortableWPFGridView.SortableGridViewColumn)
            Return
        End If
        If (connectionId = 15) Then
            Me.dHeader = CType(target,BRANODEX.CompositeControls.DialogHeader)
            Return
        End If
        If (connectionId = 16) Then
            ' Unlike PopupSubs at ID 11 and popupToelichting at ID 233, PopupFoto gets no
            ' MouseLeave handler. Moving the pointer off it runs nothing from this wiring.
            Me.PopupFoto = CType(target,System.Windows.Controls.Primitives.Popup)
            Return
        End If
        If (connectionId = 17) Then
            Me.imgPhotoLarge = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 18) Then
            Me.cmdRegistreer = CType(target,System.Windows.Controls.Button)
            ' With the default click mode, Click is raised when the mouse button is released over
            ' the button, and by the keyboard while the button has focus. A press that ends
            ' outside the button raises no Click. If the button is focusable, it has already taken
            ' keyboard focus at the press.
            AddHandler Me.cmdRegistreer.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdRegistreer_Click)
            ' cmdRegistreer_LostKeyboardFocus runs whenever keyboard focus leaves the register
            ' button, whether by Tab, a click elsewhere or deactivation of the window.
            AddHandler Me.cmdRegistreer.LostKeyboardFocus, New System.Windows.Input.KeyboardFocusChangedEventHandler(AddressOf Me.cmdRegistreer_LostKeyboardFocus)
            Return
        End If
        If (connectionId = 19) Then
            Me.txtExtraOmschrijving = CType(target,System.Windows.Controls.TextBox)
            ' LostFocus follows logical focus, so switching to another window does not raise it.
            ' Pressing cmdRegistreer while typing here moves logical focus at the press.
            ' txtExtraOmschrijving_LostFocus therefore runs before cmdRegistreer_Click, which
            ' waits for the release.
            AddHandler Me.txtExtraOmschrijving.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtExtraOmschrijving_LostFocus)
            ' MouseDoubleClick arrives on the second press of a double click, after the mouse
            ' button events of both presses. The TextBox still does its own double-click handling,
            ' so text may already be selected when txtExtraOmschrijving_MouseDoubleClick runs.
            AddHandler Me.txtExtraOmschrijving.MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.txtExtraOmschrijving_MouseDoubleClick)
            Return
        End If
        If (connectionId = 20) Then
            Me.txtInfoTekst_Copy59 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 21) Then
            Me.lblBedrag = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 22) Then
            Me.lblAfspraak = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 23) Then
            ' Setting Visibility to Collapsed on a panel such as stackUrenType removes it from
            ' layout, while Hidden keeps its space. In both cases any control inside keeps its own
            ' state, such as IsChecked.
            Me.stackUrenType = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 24) Then
            Me.chkDirecteUren = CType(target,System.Windows.Controls.RadioButton)
            ' chkDirecteUren_Click also handles chkIndirecteUren and chkStuks at IDs 25 and 26, so
            ' it must tell the three apart by sender or by IsChecked. It is raised only on a user
            ' click, never when code changes which option is checked.
            AddHandler Me.chkDirecteUren.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkDirecteUren_Click)
            Return
        End If
        If (connectionId = 25) Then
            Me.chkIndirecteUren = CType(target,System.Windows.Controls.RadioButton)
            ' A RadioButton raises Click even when it is already checked. chkDirecteUren_Click can
            ' therefore run with no change in which option is selected. A handler that must act
            ' only on a real change has to compare with a choice it stored earlier.
            AddHandler Me.chkIndirecteUren.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkDirecteUren_Click)
            Return
        End If
        If (connectionId = 26) Then
            ' A RadioButton sets IsChecked before it raises Click. Inside chkDirecteUren_Click,
            ' the clicked option, here chkStuks, already reads True.
            Me.chkStuks = CType(target,System.Windows.Controls.RadioButton)
            AddHandler Me.chkStuks.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkDirecteUren_Click)
            Return
        End If
        If (connectionId = 27) Then
            Me.stackTariefcodeKeuze = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 28) Then
            Me.chkTariefWerkcode = CType(target,System.Windows.Controls.RadioButton)
            ' chkTariefWerkcode_Click serves all three rate options, IDs 28 to 30. Like the hours
            ' type group, it runs only on a user click.
            AddHandler Me.chkTariefWerkcode.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkTariefWerkcode_Click)
            Return
        End If
        If (connectionId = 29) Then
            Me.chkTariefPersoneel = CType(target,System.Windows.Controls.RadioButton)
            ' The rate options behave the same way. Clicking chkTariefPersoneel when it is already
            ' checked still runs chkTariefWerkcode_Click, with the same option still selected.
            AddHandler Me.chkTariefPersoneel.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkTariefWerkcode_Click)
            Return
        End If
        If (connectionId = 30) Then
            Me.chkTariefEigen = CType(target,System.Windows.Controls.RadioButton)
            AddHandler Me.chkTariefEigen.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkTariefWerkcode_Click)
            Return
        End If
        If (connectionId = 31) Then
            Me.lblTariefCodeDefault = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 32) Then
            ' cmbAfdelingFunctie is one of seven FilteredComboBox fields, at IDs 32, 45, 48, 50,
            ' 56, 57 and 67, and each has its own SelectionChanged handler. If one box's handler
            ' sets the selection of another box from code, it starts that other box's handler in
            ' turn, before its own code continues.
            Me.cmbAfdelingFunctie = CType(target,BRANODEX.Controls.FilteredComboBox)
            ' The cast to Selector subscribes the base SelectionChanged routed event.
            ' SelectionChanged is raised when code sets SelectedItem, SelectedIndex or the items
            ' as well as on user choice. The handler can therefore run while lists are being
            ' filled, and SelectedItem can be Nothing.
            AddHandler CType(Me.cmbAfdelingFunctie,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbAfdelingFunctie_SelectionChanged)
            Return
        End If
        If (connectionId = 33) Then
            Me.lblAfdelingFunctie = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 34) Then
            Me.grdInvoer = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 35) Then
            Me.lblUrenOfStuks = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 36) Then
            ' txtUrenAnaloog is a TextBlock, not a TextBox, despite its prefix. The user cannot
            ' type in it and it raises no focus events. The same holds for the txtInfoTekst fields
            ' and the day Datum fields, which show only what code or a binding puts in their Text.
            Me.txtUrenAnaloog = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 37) Then
            Me.txtInfoTekst_Copy8 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 38) Then
            Me.txtInfoTekst_Copy9 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 39) Then
            Me.cmdSetEindtijd = CType(target,System.Windows.Controls.Button)
            ' Pressing a focusable Button takes keyboard focus from the box that had it. A box
            ' with a focus handler, such as txtVan or txtUren, therefore runs that handler at the
            ' press. cmdSetEindtijd_Click, like any other button's Click, runs later, at the
            ' release.
            AddHandler Me.cmdSetEindtijd.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdSetEindtijd_Click)
            Return
        End If
        If (connectionId = 40) Then
            Me.cmdHeleUur = CType(target,System.Windows.Controls.Button)
            ' In this wiring, cmdSetEindtijd_Click, cmdHeleUur_Click and
            ' cmdResetLaatsteEindtijd_Click are each attached to a single button. The sender each
            ' one receives from this wiring is always that one button.
            AddHandler Me.cmdHeleUur.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdHeleUur_Click)
            Return
        End If
        If (connectionId = 41) Then
            Me.cmdResetLaatsteEindtijd = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdResetLaatsteEindtijd.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdResetLaatsteEindtijd_Click)
            Return
        End If
        If (connectionId = 42) Then
            Me.lblKlant = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 43) Then
            Me.lblJaarcode = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 44) Then
            Me.lblTariefcode = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 45) Then
            Me.cmbKlant = CType(target,BRANODEX.Controls.FilteredComboBox)
            ' cmbKlant gets MouseMove through UIElement and SelectionChanged through Selector.
            ' MouseMove is raised on every pointer movement over the box, so cmbKlant_MouseMove
            ' runs far more often than the selection handler. The same holds for cmbWerkcode and
            ' cmbTariefcode.
            AddHandler CType(Me.cmbKlant,System.Windows.UIElement).MouseMove, New System.Windows.Input.MouseEventHandler(AddressOf Me.cmbKlant_MouseMove)
            AddHandler CType(Me.cmbKlant,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbKlant_SelectionChanged)
            Return
        End If
        If (connectionId = 46) Then
            Me.imgKlantZoeken = CType(target,System.Windows.Controls.Image)
            ' The handler is bound to MouseLeftButtonUp despite its name, so the customer search
            ' runs when the button is released. imgWerkcodeZoeken at ID 49 reacts to the press
            ' instead.
            AddHandler Me.imgKlantZoeken.MouseLeftButtonUp, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.imgKlantZoeken_MouseLeftButtonDown)
            Return
        End If
        If (connectionId = 47) Then
            Me.imgKlantInfo = CType(target,System.Windows.Controls.Image)
            ' MouseLeftButtonUp is raised on the element under the pointer when the button is
            ' released, even if the press started elsewhere, unless another element holds mouse
            ' capture. Dragging from another element and letting go over imgKlantInfo therefore
            ' runs imgKlantInfo_MouseLeftButtonUp. The same holds for imgKlantZoeken.
            AddHandler Me.imgKlantInfo.MouseLeftButtonUp, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.imgKlantInfo_MouseLeftButtonUp)
            Return
        End If
        If (connectionId = 48) Then
            Me.cmbWerkcode = CType(target,BRANODEX.Controls.FilteredComboBox)
            AddHandler CType(Me.cmbWerkcode,System.Windows.UIElement).MouseMove, New System.Windows.Input.MouseEventHandler(AddressOf Me.cmbWerkcode_MouseMove)
            AddHandler CType(Me.cmbWerkcode,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbWerkcode_SelectionChanged)
            Return
        End If
        If (connectionId = 49) Then
            Me.imgWerkcodeZoeken = CType(target,System.Windows.Controls.Image)
            ' Because this reacts to the press, imgWerkcodeZoeken_MouseLeftButtonDown runs even if
            ' the user then moves away before releasing. The release-based wiring of
            ' imgKlantZoeken and imgKlantInfo behaves differently in that case.
            AddHandler Me.imgWerkcodeZoeken.MouseLeftButtonDown, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.imgWerkcodeZoeken_MouseLeftButtonDown)
            Return
        End If
        If (connectionId = 50) Then
            ' cmbJaarcode gets SelectionChanged only, as do cmbAfdelingFunctie, cmbArtikelPrijs
            ' and cmbEntiteit. Only cmbKlant, cmbWerkcode and cmbTariefcode also get a MouseMove
            ' handler.
            Me.cmbJaarcode = CType(target,BRANODEX.Controls.FilteredComboBox)
            AddHandler CType(Me.cmbJaarcode,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbJaarcode_SelectionChanged)
            Return
        End If
        If (connectionId = 51) Then
            Me.txtUren = CType(target,System.Windows.Controls.TextBox)
            ' txtUren_LostFocus is bound to LostKeyboardFocus, not LostFocus. It therefore also
            ' runs when keyboard focus leaves the box because the window is deactivated, a case in
            ' which logical focus stays put.
            AddHandler Me.txtUren.LostKeyboardFocus, New System.Windows.Input.KeyboardFocusChangedEventHandler(AddressOf Me.txtUren_LostFocus)
            Return
        End If
        If (connectionId = 52) Then
            Me.cmdUrenUp = CType(target,System.Windows.Controls.Button)
            ' With txtUren focused, a click on cmdUrenUp runs txtUren_LostFocus at the press and
            ' cmdUrenUp_Click at the release, provided the button can take focus. Both up and down
            ' controls are ordinary Buttons, not RepeatButtons, so holding one down gives one
            ' Click per press, not a stream of them.
            AddHandler Me.cmdUrenUp.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdUrenUp_Click)
            Return
        End If
        If (connectionId = 53) Then
            Me.cmdUrenDown = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdUrenDown.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdUrenDown_Click)
            Return
        End If
        If (connectionId = 54) Then
            Me.txtWerkcodeOmschrijving = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 55) Then
            Me.txtKlantBedrijfsNaam = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 56) Then
            Me.cmbTariefcode = CType(target,BRANODEX.Controls.FilteredComboBox)
            AddHandler CType(Me.cmbTariefcode,System.Windows.UIElement).MouseMove, New System.Windows.Input.MouseEventHandler(AddressOf Me.cmbTariefcode_MouseMove)
            AddHandler CType(Me.cmbTariefcode,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbTariefcode_SelectionChanged)
            Return
        End If
        If (connectionId = 57) Then
            Me.cmbArtikelPrijs = CType(target,BRANODEX.Controls.FilteredComboBox)
            AddHandler CType(Me.cmbArtikelPrijs,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbArtikelPrijs_SelectionChanged)
            Return
        End If
        If (connectionId = 58) Then
            Me.txtVan = CType(target,System.Windows.Controls.TextBox)
            ' txtVan is wired to both LostKeyboardFocus and LostFocus. Leaving the box normally
            ' runs both txtVan_LostKeyboardFocus and txtVan_LostFocus, so work placed in both
            ' handlers happens twice.
            AddHandler Me.txtVan.LostKeyboardFocus, New System.Windows.Input.KeyboardFocusChangedEventHandler(AddressOf Me.txtVan_LostKeyboardFocus)
            ' When focus moves to another element in this window, both txtVan handlers run. When
            ' the window itself is deactivated, only txtVan_LostKeyboardFocus runs. In that case
            ' logical focus stays on txtVan and LostFocus is not raised.
            AddHandler Me.txtVan.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtVan_LostFocus)
            Return
        End If
        If (connectionId = 59) Then
            Me.cmdUrenVanUp = CType(target,System.Windows.Controls.Button)
            ' With txtVan focused, pressing cmdUrenVanUp runs txtVan_LostKeyboardFocus and
            ' txtVan_LostFocus at the press, then cmdUrenVanUp_Click at the release. The Click
            ' therefore sees whatever those two handlers left in txtVan. cmdUrenVanDown at ID 60
            ' works the same way.
            AddHandler Me.cmdUrenVanUp.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdUrenVanUp_Click)
            Return
        End If
        If (connectionId = 60) Then
            Me.cmdUrenVanDown = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdUrenVanDown.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdUrenVanDown_Click)
            Return
        End If
        If (connectionId = 61) Then
            Me.txtTot = CType(target,System.Windows.Controls.TextBox)
            ' txtTot_LostFocus receives as sender the box it was attached to, txtTot here or
            ' txtStandaardBegintijd at ID 205. The argument is how one call tells the two boxes
            ' apart.
            AddHandler Me.txtTot.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTot_LostFocus)
            Return
        End If
        If (connectionId = 62) Then
            Me.cmdUrenTotUp = CType(target,System.Windows.Controls.Button)
            ' In the same way, pressing cmdUrenTotUp or cmdUrenTotDown while txtTot has focus runs
            ' txtTot_LostFocus before the button's Click handler.
            AddHandler Me.cmdUrenTotUp.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdUrenTotUp_Click)
            Return
        End If
        If (connectionId = 63) Then
            Me.cmdUrenTotDown = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdUrenTotDown.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdUrenTotDown_Click)
            Return
        End If
        If (connectionId = 64) Then
            Me.dpDatum = CType(target,BRANODEX.DatePicker)
            ' The PM.DatePicker is cast to the WPF DatePicker to reach SelectedDateChanged. That
            ' event's handler type is EventHandler(Of SelectionChangedEventArgs), and
            ' dpDatum_SelectedDateChanged must keep that signature. The event is raised when code
            ' sets SelectedDate as well as when the user picks a date.
            AddHandler CType(Me.dpDatum,System.Windows.Controls.DatePicker).SelectedDateChanged, New System.EventHandler(Of System.Windows.Controls.SelectionChangedEventArgs)(AddressOf Me.dpDatum_SelectedDateChanged)
            Return
        End If
        If (connectionId = 65) Then
            Me.txtInfoTekst_Copy = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 66) Then
            Me.imgSubs = CType(target,System.Windows.Controls.Image)
            ' imgSubs acts on the press, as do imgPersoneel at ID 86 and imgWerkcodeZoeken at ID
            ' 49. imgKlantZoeken and imgKlantInfo act on the release instead.
            AddHandler Me.imgSubs.MouseLeftButtonDown, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.imgSubs_MouseLeftButtonDown)
            Return
        End If
        If (connectionId = 67) Then
            Me.cmbEntiteit = CType(target,BRANODEX.Controls.FilteredComboBox)
            AddHandler CType(Me.cmbEntiteit,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbEntiteit_SelectionChanged)
            Return
        End If
        If (connectionId = 68) Then
            Me.lblKlant_Copy1 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 69) Then
            Me.lblWerkcode = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 70) Then
            Me.txtEntiteitOmschrijving = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 71) Then
            ' SaturdayCheck and the other weekday boxes have no handler, so code reads their
            ' IsChecked when it needs the value. IsChecked is a Nullable(Of Boolean) and can be
            ' Nothing only when IsThreeState is True. A test such as IsChecked = True in an If
            ' treats Nothing as not checked.
            Me.SaturdayCheck = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 72) Then
            Me.SundayCheck = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 73) Then
            Me.cmdTimer = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdTimer.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdTimer_Click)
            Return
        End If
        If (connectionId = 74) Then
            ' The report buttons, cmdRapport, cmdRapport2, cmdRapport3Artikelen and
            ' cmdRapport4Werkcodes at IDs 74, 77, 78 and 79, each have their own handler, and
            ' cmdExcelStream at 75 has another. Nothing in this wiring links them, so changing one
            ' handler leaves the others unchanged.
            Me.cmdRapport = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdRapport.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdRapport_Click)
            Return
        End If
        If (connectionId = 75) Then
            Me.cmdExcelStream = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdExcelStream.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdExcelStream_Click)
            Return
        End If
        If (connectionId = 76) Then
            ' imgWissel gets a field and no handler, so pressing it runs nothing from this wiring.
            Me.imgWissel = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 77) Then
            Me.cmdRapport2 = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdRapport2.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdRapport2_Click)
            Return
        End If
        If (connectionId = 78) Then
            Me.cmdRapport3Artikelen = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdRapport3Artikelen.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdRapport3Artikelen_Click)
            Return
        End If
        If (connectionId = 79) Then
            Me.cmdRapport4Werkcodes = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdRapport4Werkcodes.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdRapport4Werkcodes_Click)
            Return
        End If
        If (connectionId = 80) Then
            Me.txtImage = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 81) Then
            Me.grdTop = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 82) Then
            Me.txtInfoTekst = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 83) Then
            ' SelectionChanged is a bubbling routed event. If lvwUren's rows or cells hold a
            ' ComboBox or another Selector, a selection change there also reaches
            ' lvwUren_SelectionChanged. e.OriginalSource tells such a change apart from one in
            ' lvwUren itself.
            Me.lvwUren = CType(target,SortableWPFGridView.SortableListView)
            ' lvwUren_SelectionChanged is the only selection handler wired on a list view; lvwSubs
            ' and lvwAfsprakenVandaag get none. It is also raised when code changes the selection
            ' or when the selected item leaves the list. Reloading lvwUren can therefore run it
            ' with RemovedItems filled and AddedItems empty.
            AddHandler CType(Me.lvwUren,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.lvwUren_SelectionChanged)
            Return
        End If
        If (connectionId = 84) Then
            Me.DescriptionColumn = CType(target,SortableWPFGridView.SortableGridViewColumn)
            Return
        End If
        If (connectionId = 85) Then
            Me.grdDagDatums = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 86) Then
            Me.imgPersoneel = CType(target,System.Windows.Controls.Image)
            AddHandler Me.imgPersoneel.MouseLeftButtonDown, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.imgPersoneel_MouseLeftButtonDown)
            Return
        End If
        If (connectionId = 87) Then
            Me.grdMa = CType(target,System.Windows.Controls.Grid)
            ' Each day grid from grdMa (ID 87) to grdZo (ID 129) has its own press handler. The
            ' IDs step by 7 because each day is wired as a grid, a rectangle and five text blocks,
            ' in that order.
            AddHandler Me.grdMa.MouseLeftButtonDown, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.grdMa_MouseLeftButtonDown)
            Return
        End If
        If (connectionId = 88) Then
            ' In each day set, the grid is at n, the rectangle at n+1 and the txtMa-style block at
            ' n+2. The Datum, ContractUren, GeregistreerdeUren and Analoog blocks follow at n+3 to
            ' n+6. For grdDo, the fourth set, n is 87 + 3 × 7 = 108, so txtDoContractUren is 108 +
            ' 4 = 112.
            Me.recMa = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 89) Then
            ' If recMa and the text blocks sit inside grdMa, a press on any of them bubbles up to
            ' grdMa_MouseLeftButtonDown. The handler then gets grdMa as sender and the element
            ' actually pressed as e.OriginalSource. A child that marks the press as handled stops
            ' it from arriving.
            Me.txtMa = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 90) Then
            Me.txtMaDatum = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 91) Then
            Me.txtMaContractUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 92) Then
            Me.txtMaGeregistreerdeUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 93) Then
            Me.txtMaGeregistreerdeUrenAnaloog = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 94) Then
            Me.grdDi = CType(target,System.Windows.Controls.Grid)
            ' A double click on grdDi raises grdDi_MouseLeftButtonDown twice, the second time with
            ' e.ClickCount equal to 2. Unless the handler checks ClickCount, it does its work on
            ' both presses. The same applies to every press handler on the day grids and images.
            AddHandler Me.grdDi.MouseLeftButtonDown, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.grdDi_MouseLeftButtonDown)
            Return
        End If
        If (connectionId = 95) Then
            Me.recDi = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 96) Then
            Me.txtDi = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 97) Then
            Me.txtDiDatum = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 98) Then
            Me.txtDiContractUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 99) Then
            Me.txtDiGeregistreerdeUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 100) Then
            Me.txtDiGeregistreerdeUrenAnaloog = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 101) Then
            Me.grdWo = CType(target,System.Windows.Controls.Grid)
            ' Each day grid has its own handler. A change to how a day press is handled must be
            ' made in all seven, from grdMa_MouseLeftButtonDown to grdZo_MouseLeftButtonDown, or
            ' the days will behave differently.
            AddHandler Me.grdWo.MouseLeftButtonDown, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.grdWo_MouseLeftButtonDown)
            Return
        End If
        If (connectionId = 102) Then
            Me.recWo = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 103) Then
            Me.txtWo = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 104) Then
            Me.txtWoDatum = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 105) Then
            Me.txtWoContractUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 106) Then
            Me.txtWoGeregistreerdeUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 107) Then
            Me.txtWoGeregistreerdeUrenAnaloog = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 108) Then
            Me.grdDo = CType(target,System.Windows.Controls.Grid)
            AddHandler Me.grdDo.MouseLeftButtonDown, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.grdDo_MouseLeftButtonDown)
            Return
        End If
        If (connectionId = 109) Then
            Me.recDo = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 110) Then
            Me.txtDo = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 111) Then
            Me.txtDoDatum = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 112) Then
            Me.txtDoContractUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 113) Then
            Me.txtDoGeregistreerdeUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 114) Then
            Me.txtDoGeregistreerdeUrenAnaloog = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 115) Then
            Me.grdVr = CType(target,System.Windows.Controls.Grid)
            AddHandler Me.grdVr.MouseLeftButtonDown, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.grdVr_MouseLeftButtonDown)
            Return
        End If
        If (connectionId = 116) Then
            Me.recVr = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 117) Then
            Me.txtVr = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 118) Then
            Me.txtVrDatum = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 119) Then
            Me.txtVrContractUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 120) Then
            Me.txtVrGeregistreerdeUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 121) Then
            Me.txtVrGeregistreerdeUrenAnaloog = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 122) Then
            Me.grdZa = CType(target,System.Windows.Controls.Grid)
            AddHandler Me.grdZa.MouseLeftButtonDown, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.grdZa_MouseLeftButtonDown)
            Return
        End If
        If (connectionId = 123) Then
            Me.recZa = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 124) Then
            Me.txtZa = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 125) Then
            Me.txtZaDatum = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 126) Then
            Me.txtZaContractUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 127) Then
            Me.txtZaGeregistreerdeUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 128) Then
            Me.txtZaGeregistreerdeUrenAnaloog = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 129) Then
            Me.grdZo = CType(target,System.Windows.Controls.Grid)
            ' grdZo at ID 129 is the seventh and last day grid, 87 + 6 × 7. The total set starts
            ' at ID 136, right after txtZoGeregistreerdeUrenAnaloog at 135.
            AddHandler Me.grdZo.MouseLeftButtonDown, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.grdZo_MouseLeftButtonDown)
            Return
        End If
        If (connectionId = 130) Then
            Me.recZo = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 131) Then
            Me.txtZo = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 132) Then
            Me.txtZoDatum = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 133) Then
            Me.txtZoContractUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 134) Then
            Me.txtZoGeregistreerdeUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 135) Then
            Me.txtZoGeregistreerdeUrenAnaloog = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 136) Then
            ' grdTotaal gets no mouse handler, so clicking the week total triggers nothing from
            ' this wiring.
            Me.grdTotaal = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 137) Then
            Me.recTotaal = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 138) Then
            ' The total set has six elements, IDs 136 to 141, one fewer than a day set because it
            ' has no Datum block. txtTotaalContractUren therefore sits at n+3 = 139, not at n+4 as
            ' ContractUren does in the days.
            Me.txtTotaal = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 139) Then
            Me.txtTotaalContractUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 140) Then
            Me.txtTotaalGeregistreerdeUren = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 141) Then
            Me.txtTotaalGeregistreerdeUrenAnaloog = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 142) Then
            Me.chkMaBlokkade = CType(target,System.Windows.Controls.CheckBox)
            ' Each day lock check box from chkMaBlokkade (ID 142) to chkZoBlokkade (ID 148) has
            ' its own Click handler, and chkWeekBlokkade at 149 has another. Click is raised only
            ' by user action, not when IsChecked is set from code. Setting these boxes
            ' programmatically runs none of these handlers.
            AddHandler Me.chkMaBlokkade.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkMaBlokkade_Click)
            Return
        End If
        If (connectionId = 143) Then
            Me.chkDiBlokkade = CType(target,System.Windows.Controls.CheckBox)
            ' The day lock boxes follow the same day order as the grids, one ID apart, from
            ' chkMaBlokkade at 142 to chkZoBlokkade at 148. Because each has its own handler, a
            ' change to lock behaviour has to be made in seven handlers plus
            ' chkWeekBlokkade_Click.
            AddHandler Me.chkDiBlokkade.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkDiBlokkade_Click)
            Return
        End If
        If (connectionId = 144) Then
            Me.chkWoBlokkade = CType(target,System.Windows.Controls.CheckBox)
            AddHandler Me.chkWoBlokkade.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkWoBlokkade_Click)
            Return
        End If
        If (connectionId = 145) Then
            Me.chkDoBlokkade = CType(target,System.Windows.Controls.CheckBox)
            AddHandler Me.chkDoBlokkade.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkDoBlokkade_Click)
            Return
        End If
        If (connectionId = 146) Then
            Me.chkVrBlokkade = CType(target,System.Windows.Controls.CheckBox)
            AddHandler Me.chkVrBlokkade.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkVrBlokkade_Click)
            Return
        End If
        If (connectionId = 147) Then
            Me.chkZaBlokkade = CType(target,System.Windows.Controls.CheckBox)
            AddHandler Me.chkZaBlokkade.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkZaBlokkade_Click)
            Return
        End If
        If (connectionId = 148) Then
            Me.chkZoBlokkade = CType(target,System.Windows.Controls.CheckBox)
            AddHandler Me.chkZoBlokkade.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkZoBlokkade_Click)
            Return
        End If
        If (connectionId = 149) Then
            Me.chkWeekBlokkade = CType(target,System.Windows.Controls.CheckBox)
            ' If chkWeekBlokkade_Click changes IsChecked on the seven day boxes, their own Click
            ' handlers do not run. Whatever those handlers do is then not done for those days
            ' unless the week handler does it as well.
            AddHandler Me.chkWeekBlokkade.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkWeekBlokkade_Click)
            Return
        End If
        If (connectionId = 150) Then
            ' The lock display elements, IDs 150 to 170, come in sets of grid, rectangle and image
            ' per day. They get no handlers here.
            Me.grdMaBlokkade = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 151) Then
            Me.recMaBlokkade = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 152) Then
            ' The lock display sets are three IDs apart. The grid is at 150 + 3k, the rectangle at
            ' 151 + 3k and the image at 152 + 3k, with k from 0 for Ma to 6 for Zo. For k equal to
            ' 3 that gives grdDoBlokkade 159, recDoBlokkade 160 and imgDoBlokkade 161.
            Me.imgMaBlokkade = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 153) Then
            Me.grdDiBlokkade = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 154) Then
            Me.recDiBlokkade = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 155) Then
            Me.imgDiBlokkade = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 156) Then
            Me.grdWoBlokkade = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 157) Then
            Me.recWoBlokkade = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 158) Then
            Me.imgWoBlokkade = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 159) Then
            Me.grdDoBlokkade = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 160) Then
            Me.recDoBlokkade = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 161) Then
            Me.imgDoBlokkade = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 162) Then
            Me.grdVrBlokkade = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 163) Then
            Me.recVrBlokkade = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 164) Then
            Me.imgVrBlokkade = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 165) Then
            Me.grdZaBlokkade = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 166) Then
            Me.recZaBlokkade = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 167) Then
            Me.imgZaBlokkade = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 168) Then
            Me.grdZoBlokkade = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 169) Then
            Me.recZoBlokkade = CType(target,System.Windows.Shapes.Rectangle)
            Return
        End If
        If (connectionId = 170) Then
            Me.imgZoBlokkade = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 171) Then
            Me.stackFilterOpties = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 172) Then
            Me.optAlles = CType(target,System.Windows.Controls.RadioButton)
            ' FilterLijst is the Click handler for all four filter options, IDs 172 to 175. It
            ' must keep the RoutedEventHandler signature of sender and RoutedEventArgs.
            AddHandler Me.optAlles.Click, New System.Windows.RoutedEventHandler(AddressOf Me.FilterLijst)
            Return
        End If
        If (connectionId = 173) Then
            Me.optDirecteUren = CType(target,System.Windows.Controls.RadioButton)
            ' Clicking optDirecteUren while it is already checked still raises Click. FilterLijst
            ' can therefore run twice in a row with the same option checked, and it has to give
            ' the same list both times.
            AddHandler Me.optDirecteUren.Click, New System.Windows.RoutedEventHandler(AddressOf Me.FilterLijst)
            Return
        End If
        If (connectionId = 174) Then
            Me.optIndirecteUren = CType(target,System.Windows.Controls.RadioButton)
            AddHandler Me.optIndirecteUren.Click, New System.Windows.RoutedEventHandler(AddressOf Me.FilterLijst)
            Return
        End If
        If (connectionId = 175) Then
            Me.optStuks = CType(target,System.Windows.Controls.RadioButton)
            AddHandler Me.optStuks.Click, New System.Windows.RoutedEventHandler(AddressOf Me.FilterLijst)
            Return
        End If
        If (connectionId = 176) Then
            Me.lblKlant_Copy = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 177) Then
            Me.btnVorige = CType(target,System.Windows.Controls.Button)
            AddHandler Me.btnVorige.Click, New System.Windows.RoutedEventHandler(AddressOf Me.btnVorige_Click)
            Return
        End If
        If (connectionId = 178) Then
            Me.btnVolgende = CType(target,System.Windows.Controls.Button)
            ' Each press and release on btnVolgende raises its own Click, and the handlers run one
            ' after another on the UI thread. Three quick clicks therefore run btnVolgende_Click
            ' three times, unless the button is disabled in between. btnVorige behaves the same
            ' way.
            AddHandler Me.btnVolgende.Click, New System.Windows.RoutedEventHandler(AddressOf Me.btnVolgende_Click)
            Return
        End If
        If (connectionId = 179) Then
            ' txtAfspraakID is a TextBox with no handlers, so typing in it runs nothing from this
            ' wiring. Its Text reaches other code only through the field or a binding.
            Me.txtAfspraakID = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 180) Then
            ' Expanded and Collapsed are bubbling routed events. An Expander placed inside
            ' expInstellingen would also run expInstellingen_Expanded and
            ' expInstellingen_Collapsed, and e.OriginalSource names the one that changed.
            Me.expInstellingen = CType(target,System.Windows.Controls.Expander)
            AddHandler Me.expInstellingen.Collapsed, New System.Windows.RoutedEventHandler(AddressOf Me.expInstellingen_Collapsed)
            ' Expanded and Collapsed each have their own handler, here and on expAfsprakenVandaag
            ' and expLegenda. Both events are raised when IsExpanded is set from code as well as
            ' by the user.
            AddHandler Me.expInstellingen.Expanded, New System.Windows.RoutedEventHandler(AddressOf Me.expInstellingen_Expanded)
            Return
        End If
        If (connectionId = 181) Then
            ' imgOrganisaties at 181 and imgParticulieren at 198 get fields only, so pressing them
            ' runs nothing from this wiring.
            Me.imgOrganisaties = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 182) Then
            Me.stackKlantenKeuze = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 183) Then
            Me._searchCodeRadio = CType(target,System.Windows.Controls.RadioButton)
            ' chkZoekcode_Click is shared by the three customer lookup options, IDs 183 to 185,
            ' whichever field name each one carries.
            AddHandler Me._searchCodeRadio.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkZoekcode_Click)
            Return
        End If
        If (connectionId = 184) Then
            Me.chkKlantNr = CType(target,System.Windows.Controls.RadioButton)
            AddHandler Me.chkKlantNr.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkZoekcode_Click)
            Return
        End If
        If (connectionId = 185) Then
            Me._companyNameRadio = CType(target,System.Windows.Controls.RadioButton)
            AddHandler Me._companyNameRadio.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkZoekcode_Click)
            Return
        End If
        If (connectionId = 186) Then
            Me.stackDeafultMin = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 187) Then
            Me.chk15Min = CType(target,System.Windows.Controls.RadioButton)
            ' chk15Min_Click handles all three minute step options, IDs 187 to 189, so the step in
            ' use follows from which one is checked.
            AddHandler Me.chk15Min.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chk15Min_Click)
            Return
        End If
        If (connectionId = 188) Then
            Me.chk6Min = CType(target,System.Windows.Controls.RadioButton)
            AddHandler Me.chk6Min.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chk15Min_Click)
            Return
        End If
        If (connectionId = 189) Then
            Me.chk1Min = CType(target,System.Windows.Controls.RadioButton)
            AddHandler Me.chk1Min.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chk15Min_Click)
            Return
        End If
        If (connectionId = 190) Then
            Me.stackDeafultStuks = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 191) Then
            Me.chk05stuks = CType(target,System.Windows.Controls.RadioButton)
            ' chk05stuks_Click handles both piece step options, IDs 191 and 192.
            AddHandler Me.chk05stuks.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chk05stuks_Click)
            Return
        End If
        If (connectionId = 192) Then
            Me.chk01stuks = CType(target,System.Windows.Controls.RadioButton)
            AddHandler Me.chk01stuks.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chk05stuks_Click)
            Return
        End If
        If (connectionId = 193) Then
            ' A CheckBox toggles IsChecked before it raises Click.
            ' chkUrenOpnemenInTabVolgordeJN_Click and the other settings handlers therefore read
            ' the new state, not the one before the click. Pressing Space while the box has focus
            ' also toggles it and raises Click.
            Me.chkUrenOpnemenInTabVolgordeJN = CType(target,System.Windows.Controls.CheckBox)
            AddHandler Me.chkUrenOpnemenInTabVolgordeJN.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkUrenOpnemenInTabVolgordeJN_Click)
            Return
        End If
        If (connectionId = 194) Then
            Me.chkBeginEindtijdJN = CType(target,System.Windows.Controls.CheckBox)
            AddHandler Me.chkBeginEindtijdJN.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkBeginEindtijdJN_Click)
            Return
        End If
        If (connectionId = 195) Then
            Me.chkNaOpslaanNweRegel = CType(target,System.Windows.Controls.CheckBox)
            AddHandler Me.chkNaOpslaanNweRegel.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkNaOpslaanNweRegel_Click)
            Return
        End If
        If (connectionId = 196) Then
            Me.chkKlantenOrganisaties = CType(target,System.Windows.Controls.CheckBox)
            ' chkKlantenOrganisaties_Click handles both customer kind check boxes. Unlike the
            ' radio groups, these can both be checked or both be unchecked, so the handler can
            ' meet all four combinations.
            AddHandler Me.chkKlantenOrganisaties.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkKlantenOrganisaties_Click)
            Return
        End If
        If (connectionId = 197) Then
            Me.chkKLantenParticulieren = CType(target,System.Windows.Controls.CheckBox)
            ' When chkKLantenParticulieren is clicked, chkKlantenOrganisaties_Click sees the new
            ' state of the clicked box and the unchanged state of the other. For example, if both
            ' start checked and this one is clicked, the handler finds only chkKlantenOrganisaties
            ' still checked.
            AddHandler Me.chkKLantenParticulieren.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkKlantenOrganisaties_Click)
            Return
        End If
        If (connectionId = 198) Then
            Me.imgParticulieren = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 199) Then
            Me.chkStandaardBoekjaarJN = CType(target,System.Windows.Controls.CheckBox)
            AddHandler Me.chkStandaardBoekjaarJN.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkStandaardBoekjaarJN_Click)
            Return
        End If
        If (connectionId = 200) Then
            ' The LinkButton is cast to ButtonBase to reach Click. The four column layout links,
            ' IDs 200 to 203, are wired to handlers with mnu names, and here those handlers are
            ' raised by the LinkButtons.
            Me.cmdSaveKolomindeling = CType(target,BRANODEX.Controls.LinkButton)
            ' A Click handler added through ButtonBase receives RoutedEventArgs.
            ' mnuSetCustomIndex_Click and the other three handlers at IDs 201 to 203 must
            ' therefore keep the signature of sender and RoutedEventArgs.
            AddHandler CType(Me.cmdSaveKolomindeling,System.Windows.Controls.Primitives.ButtonBase).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuSetCustomIndex_Click)
            Return
        End If
        If (connectionId = 201) Then
            Me.cmdToonStandaardKolomindeling = CType(target,BRANODEX.Controls.LinkButton)
            AddHandler CType(Me.cmdToonStandaardKolomindeling,System.Windows.Controls.Primitives.ButtonBase).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuShowDefaultIndex_Click)
            Return
        End If
        If (connectionId = 202) Then
            Me.cmdShowOpgeslagenKolomindeling = CType(target,BRANODEX.Controls.LinkButton)
            AddHandler CType(Me.cmdShowOpgeslagenKolomindeling,System.Windows.Controls.Primitives.ButtonBase).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuShowCustomizedIndex_Click)
            Return
        End If
        If (connectionId = 203) Then
            Me.cmdDeleteOpgeslagenKolomindeling = CType(target,BRANODEX.Controls.LinkButton)
            AddHandler CType(Me.cmdDeleteOpgeslagenKolomindeling,System.Windows.Controls.Primitives.ButtonBase).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuCleanCustomizedIndexPersoneel_Click)
            Return
        End If
        If (connectionId = 204) Then
            Me.lblStandaardBegintijd = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 205) Then
            Me.txtStandaardBegintijd = CType(target,System.Windows.Controls.TextBox)
            ' txtStandaardBegintijd shares txtTot_LostFocus with txtTot at ID 61. That handler
            ' runs for both boxes and cannot assume the sender is txtTot. Its LostKeyboardFocus
            ' goes to a separate handler on the next line.
            AddHandler Me.txtStandaardBegintijd.LostFocus, New System.Windows.RoutedEventHandler(AddressOf Me.txtTot_LostFocus)
            ' Leaving txtStandaardBegintijd for another element in this window runs both
            ' txtTot_LostFocus and txtStandaardBegintijd_LostKeyboardFocus. Switching to another
            ' window runs only the second, because logical focus stays on the box.
            AddHandler Me.txtStandaardBegintijd.LostKeyboardFocus, New System.Windows.Input.KeyboardFocusChangedEventHandler(AddressOf Me.txtStandaardBegintijd_LostKeyboardFocus)
            Return
        End If
        If (connectionId = 206) Then
            Me.chkAutomatischAfspraakKoppelenJN = CType(target,System.Windows.Controls.CheckBox)
            AddHandler Me.chkAutomatischAfspraakKoppelenJN.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkAutomatischAfspraakKoppelenJN_Click)
            Return
        End If
        If (connectionId = 207) Then
            Me.imgAfspraakWarning = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 208) Then
            Me._newGrid = CType(target,System.Windows.Controls.Grid)
            ' A Grid has no Click event, so cmdBtnNew_Click is bound to MouseLeftButtonUp and must
            ' take MouseButtonEventArgs despite its name. The Grid only receives the release where
            ' it or its content is hit-testable.
            AddHandler Me._newGrid.MouseLeftButtonUp, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.cmdBtnNew_Click)
            Return
        End If
        If (connectionId = 209) Then
            ' If imgNieuw and txtNieuw sit inside _newGrid, a release over either one bubbles up
            ' and runs cmdBtnNew_Click. The handler gets _newGrid as sender and the image or text
            ' as e.OriginalSource.
            Me.imgNieuw = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 210) Then
            Me.txtNieuw = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 211) Then
            Me.grdVerwijderen = CType(target,System.Windows.Controls.Grid)
            ' Like _newGrid, this Grid acts as a button on release.
            ' grdVerwijderen_MouseLeftButtonUp receives MouseButtonEventArgs, not RoutedEventArgs
            ' from a Click.
            AddHandler Me.grdVerwijderen.MouseLeftButtonUp, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.grdVerwijderen_MouseLeftButtonUp)
            Return
        End If
        If (connectionId = 212) Then
            ' The same holds for imgVerwijder and txtVerwijder under grdVerwijderen. Because the
            ' handler reacts to the release alone, a press that started elsewhere and is released
            ' here also runs grdVerwijderen_MouseLeftButtonUp.
            Me.imgVerwijder = CType(target,System.Windows.Controls.Image)
            Return
        End If
        If (connectionId = 213) Then
            Me.txtVerwijder = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 214) Then
            ' MondayCheck to FridayCheck, IDs 214 to 218, get no handlers. SaturdayCheck and
            ' SundayCheck, at IDs 71 and 72, are wired the same way. Toggling any of them triggers
            ' nothing from this wiring.
            Me.MondayCheck = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 215) Then
            Me.TuesdayCheck = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 216) Then
            Me.WednesdayCheck = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 217) Then
            Me.ThursdayCheck = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 218) Then
            Me.FridayCheck = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 219) Then
            ' expAfsprakenVandaag gets its two handlers, while lvwAfsprakenVandaag at ID 221 gets
            ' none.
            Me.expAfsprakenVandaag = CType(target,System.Windows.Controls.Expander)
            AddHandler Me.expAfsprakenVandaag.Collapsed, New System.Windows.RoutedEventHandler(AddressOf Me.expAfsprakenVandaag_Collapsed)
            AddHandler Me.expAfsprakenVandaag.Expanded, New System.Windows.RoutedEventHandler(AddressOf Me.expAfsprakenVandaag_Expanded)
            Return
        End If
        If (connectionId = 220) Then
            Me.txtWeekInfo_Copy2 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 221) Then
            Me.lvwAfsprakenVandaag = CType(target,SortableWPFGridView.SortableListView)
            Return
        End If
        If (connectionId = 222) Then
            Me.cmdForceerBewerkenGeaccordeerdeRegel = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdForceerBewerkenGeaccordeerdeRegel.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdForceerBewerkenGeaccordeerdeRegel_Click)
            Return
        End If
        If (connectionId = 223) Then
            ' The close and help IconButtons get no field here. They are wired only through Click,
            ' to frmClose and frmHelp.
            AddHandler CType(CType(target,BRANODEX.Controls.IconButton),System.Windows.Controls.Primitives.ButtonBase).Click, New System.Windows.RoutedEventHandler(AddressOf Me.frmClose)
            Return
        End If
        If (connectionId = 224) Then
            ' Neither frmClose nor frmHelp has a field pointing at its IconButton. Inside those
            ' handlers, only the sender argument identifies the button that was clicked.
            AddHandler CType(CType(target,BRANODEX.Controls.IconButton),System.Windows.Controls.Primitives.ButtonBase).Click, New System.Windows.RoutedEventHandler(AddressOf Me.frmHelp)
            Return
        End If
        If (connectionId = 225) Then
            Me.cmdGoToVandaag = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdGoToVandaag.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdGoToVandaag_Click)
            Return
        End If
        If (connectionId = 226) Then
            Me.expLegenda = CType(target,System.Windows.Controls.Expander)
            AddHandler Me.expLegenda.Collapsed, New System.Windows.RoutedEventHandler(AddressOf Me.expLegenda_Collapsed)
            ' Collapsed is added before Expanded, but each event runs only its own handler, so the
            ' order of these two AddHandler calls has no effect.
            AddHandler Me.expLegenda.Expanded, New System.Windows.RoutedEventHandler(AddressOf Me.expLegenda_Expanded)
            Return
        End If
        If (connectionId = 227) Then
            Me.txtWeekInfo_Copy1 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 228) Then
            Me.txtInfoTekst_Copy4 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 229) Then
            Me.txtInfoTekst_Copy5 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 230) Then
            Me.txtInfoTekst_Copy6 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 231) Then
            Me.txtInfoTekst_Copy7 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 232) Then
            Me.txtInfoTekst_Copy1 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 233) Then
            Me.popupToelichting = CType(target,System.Windows.Controls.Primitives.Popup)
            ' As with PopupSubs, this MouseLeave is raised for the popup's own surface.
            AddHandler Me.popupToelichting.MouseLeave, New System.Windows.Input.MouseEventHandler(AddressOf Me.popupToelichting_MouseLeave)
            Return
        End If
        If (connectionId = 234) Then
            ' Unlike txtExtraOmschrijving at ID 19, which has LostFocus and MouseDoubleClick
            ' handlers, txtExtraOmschrijvingInPopUp is a TextBox with none. Typing in it runs
            ' nothing from this wiring.
            Me.txtExtraOmschrijvingInPopUp = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        ' Every branch above ends in Return, so this line is reached only by an ID that no branch
        ' handles. That includes 2 to 9 and any value above 234. Such a call sets _contentLoaded
        ' to True and wires nothing. If a Return is removed from any branch, that element's call
        ' also falls through and sets the flag.
        Me._contentLoaded = True
    End Sub

#End Region

End Class
End Namespace
