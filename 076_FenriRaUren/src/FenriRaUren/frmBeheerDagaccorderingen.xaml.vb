Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX.Services
Imports BRANODEX.Domain
Imports PM.ViewModels
Imports System.ComponentModel
Imports SortableWPFGridView

Namespace FenriRaUren
Partial Public Class DayApprovalWindow
    Inherits Window
    Implements System.Windows.Markup.IComponentConnector

    Friend WithEvents frmBeheerDagaccorderingen As DayApprovalWindow
    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
    Friend WithEvents dHeader As BRANODEX.CompositeControls.DialogHeader
    Friend WithEvents txtAccorderingWeekInfo As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtPeriode As System.Windows.Controls.TextBlock
    Friend WithEvents btnVorige As System.Windows.Controls.Button
    Friend WithEvents btnVolgende As System.Windows.Controls.Button
    Friend WithEvents cmdTerugNaarHuidigeWeek As System.Windows.Controls.Button
    Friend WithEvents expLegenda As System.Windows.Controls.Expander
    Friend WithEvents txtWeekInfo_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy4 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy5 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy6 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy7 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy8 As System.Windows.Controls.TextBlock
    Friend WithEvents txtWeekInfo_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy2 As System.Windows.Controls.TextBlock
    Friend WithEvents txtInfoTekst_Copy3 As System.Windows.Controls.TextBlock
    Friend WithEvents cmdAccordeerPeriode As System.Windows.Controls.Button
    Friend WithEvents cmdSelectAllDezeWeek As System.Windows.Controls.Button
    Friend WithEvents cmdDeSelectAllDezeWeek As System.Windows.Controls.Button
    Friend WithEvents cmbAfdeling As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents lblAfdeling As System.Windows.Controls.TextBlock
    Friend WithEvents txtAutorisatie As System.Windows.Controls.TextBlock

    ''' <summary>
    ''' Set on the first InitializeComponent call so that a repeated call does not load the XAML and
    ''' wire the handlers a second time.
    ''' </summary>
    Private _contentLoaded As Boolean

    ''' <summary>
    ''' Column widths follow the window's width, not the list's width, so they scale with every
    ''' resize. The column indexes are fixed to the XAML column order: adding, removing or
    ''' reordering columns there shifts which column each factor hits. An index past the last column
    ''' throws.
    ''' </summary>
    Private Sub frmBeheerDagaccorderingen_SizeChanged(sender As Object, e As SizeChangedEventArgs)

        Dim colW As Double
        Dim gv As GridView


        gv = TryCast(lvwDagStatussen.View, GridView)

        ' A 1000-pixel-wide window gives columns 1 and 10 a width of 75 and columns 3 to 9 a width
        ' of 96 each. Together that is 822, or 82.2% of the window width. Columns 0 and 2 keep
        ' their XAML width.
        colW = e.NewSize.Width * 0.075
        gv.Columns(1).Width = colW

        colW = e.NewSize.Width * 0.096
        gv.Columns(3).Width = colW

        colW = e.NewSize.Width * 0.096
        gv.Columns(4).Width = colW

        colW = e.NewSize.Width * 0.096
        gv.Columns(5).Width = colW

        colW = e.NewSize.Width * 0.096
        gv.Columns(6).Width = colW

        colW = e.NewSize.Width * 0.096
        gv.Columns(7).Width = colW

        ' IsChecked is a nullable Boolean, so the comparison with True treats an unchecked or
        ' indeterminate box the same way. In the checked case, columns 8 and 9 are given width 0
        ' and take no space.
        If chkTab1ToonWeekendJN.IsChecked = True Then
            gv.Columns(8).Width = 0
            gv.Columns(9).Width = 0
        Else

            colW = e.NewSize.Width * 0.096
            gv.Columns(8).Width = colW
            colW = e.NewSize.Width * 0.096
            gv.Columns(9).Width = colW
        End If

        colW = e.NewSize.Width * 0.075
        gv.Columns(10).Width = colW

        ' This second list is sized from the same window width. At 1000 pixels, column 1 gets 90,
        ' columns 2 to 5 get 60 each and columns 6 to 8 get 120 each, 690 in total. Column 0 keeps
        ' its XAML width.
        gv = TryCast(lvwDagen.View, GridView)

        colW = e.NewSize.Width * 0.09
        gv.Columns(1).Width = colW

        colW = e.NewSize.Width * 0.06
        gv.Columns(2).Width = colW
        colW = e.NewSize.Width * 0.06
        gv.Columns(3).Width = colW
        colW = e.NewSize.Width * 0.06
        gv.Columns(4).Width = colW

        colW = e.NewSize.Width * 0.06
        gv.Columns(5).Width = colW

        colW = e.NewSize.Width * 0.12
        gv.Columns(6).Width = colW

        colW = e.NewSize.Width * 0.12
        gv.Columns(7).Width = colW

        colW = e.NewSize.Width * 0.12
        gv.Columns(8).Width = colW

    End Sub

    Private Sub frmBeheerDagaccorderingen_Closing(sender As Object, e As CancelEventArgs)
        ' Every Closing of this window lowers the shared open-window count by one. A Closing that
        ' another handler later cancels still counts as closed.
        App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows - 1

        If App.app_iNumberOfOpenedWindows = 0 Then
            Dim thisProcess = System.Diagnostics.Process.GetCurrentProcess()
            ' Kill ends the process at once, so no other window gets its Closing event, no
            ' Application.Exit handlers run and unsaved state in other windows is lost. This
            ' branch is reached only when the shared counter drops to exactly zero. Every opened
            ' window must therefore add one to it and subtract one here, or the process stays
            ' alive or ends too early.
            thisProcess.Kill()
        End If
    End Sub

    ''' <summary>
    ''' Opens the fixed manual page for approving hour and item registrations through PMmisc. It
    ''' runs from the help icon button, id 67.
    ''' </summary>
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("https://help.vendor.example/handleiding/uren-en-artikelregistraties-accorderen")
    End Sub
    ''' <summary>
    ''' Close raises Closing, which lowers the open-window count and may end the process if this was
    ''' the last window.
    ''' </summary>
    Private Sub frmClose()
        Me.Close()
    End Sub

	<System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0")>  _
	Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
		If _contentLoaded Then
			Return
		End If
		_contentLoaded = true
		Dim resourceLocater As System.Uri = New System.Uri("/FenriRaUren;component/forms/frmbeheerdagaccorderingen.xaml", System.UriKind.Relative)
		Call System.Windows.Application.LoadComponent(Me, resourceLocater)
	End Sub

	<System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0"),  _
	 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)>  _
	Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
		' Each id matches one named or event-bearing element in the compiled XAML and must stay in
		' step with it. After a match the method returns, so each call wires exactly one element.
		If (connectionId = 1) Then
			' Id 1 is the window itself. Its ContentRendered, SizeChanged and Closing handlers are
			' attached here, so these methods run only after InitializeComponent has connected the
			' XAML.
			Me.frmBeheerDagaccorderingen = CType(target,DayApprovalWindow)
			
			AddHandler Me.frmBeheerDagaccorderingen.ContentRendered, New System.EventHandler(AddressOf Me.frmBeheerDagaccorderingen_ContentRendered)
			
			AddHandler Me.frmBeheerDagaccorderingen.SizeChanged, New System.Windows.SizeChangedEventHandler(AddressOf Me.frmBeheerDagaccorderingen_SizeChanged)
			
			AddHandler Me.frmBeheerDagaccorderingen.Closing, New System.ComponentModel.CancelEventHandler(AddressOf Me.frmBeheerDagaccorderingen_Closing)
			
			Return
		End If
		If (connectionId = 30) Then
			
			' Ids 30 and 31 are menu items with no field. Only their Click handlers are attached,
			' so they can be reached only through those events.
			AddHandler CType(target,System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuDagregistratieMedewerker_Click)
			
			Return
		End If
		If (connectionId = 31) Then
			
			AddHandler CType(target,System.Windows.Controls.MenuItem).Click, New System.Windows.RoutedEventHandler(AddressOf Me.mnuDagregistratieMedewerkerTab2_Click)
			
			Return
		End If
		If (connectionId = 32) Then
			Me.LayoutRoot = CType(target,System.Windows.Controls.Grid)
			Return
		End If
		If (connectionId = 33) Then
			Me.dHeader = CType(target,BRANODEX.CompositeControls.DialogHeader)
			Return
		End If
		If (connectionId = 34) Then
			Me.MainTabs = CType(target,System.Windows.Controls.TabControl)
			Return
		End If
		If (connectionId = 35) Then
			' This list is the one whose columns 1 and 3 to 10 are resized in SizeChanged. Its
			' context menu and double-click are handled here.
			Me.lvwDagStatussen = CType(target,SortableWPFGridView.SortableListView)
			
			AddHandler CType(target,System.Windows.FrameworkElement).ContextMenuOpening, New System.Windows.Controls.ContextMenuEventHandler(AddressOf Me.lvwDagStatussen_ContextMenuOpening)
			
			AddHandler CType(target,System.Windows.Controls.Control).MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.lvwDagStatussen_MouseDoubleClick)
			
			Return
		End If
		If (connectionId = 36) Then
			Me.txtAccorderingWeekInfo = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 37) Then
			Me.txtInfoTekst_Copy = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 38) Then
			Me.txtInfoTekst_Copy1 = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 39) Then
			Me.cmbJaar = CType(target,BRANODEX.Controls.FilteredComboBox)
			
			AddHandler CType(target,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbJaar_SelectionChanged)
			
			Return
		End If
		If (connectionId = 40) Then
			Me.WeekComboBox = CType(target,BRANODEX.Controls.FilteredComboBox)
			
			AddHandler CType(target,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbWeek_SelectionChanged)
			
			Return
		End If
		If (connectionId = 41) Then
			Me.txtPeriode = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 42) Then
			Me.btnVorige = CType(target,System.Windows.Controls.Button)
			
			AddHandler Me.btnVorige.Click, New System.Windows.RoutedEventHandler(AddressOf Me.btnVorige_Click)
			
			Return
		End If
		If (connectionId = 43) Then
			Me.btnVolgende = CType(target,System.Windows.Controls.Button)
			
			AddHandler Me.btnVolgende.Click, New System.Windows.RoutedEventHandler(AddressOf Me.btnVolgende_Click)
			
			Return
		End If
		If (connectionId = 44) Then
			Me.cmdTerugNaarHuidigeWeek = CType(target,System.Windows.Controls.Button)
			
			AddHandler Me.cmdTerugNaarHuidigeWeek.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdTerugNaarHuidigeWeek_Click)
			
			Return
		End If
		If (connectionId = 45) Then
			Me.expLegenda = CType(target,System.Windows.Controls.Expander)
			
			AddHandler Me.expLegenda.Collapsed, New System.Windows.RoutedEventHandler(AddressOf Me.expLegenda_Collapsed)
			
			AddHandler Me.expLegenda.Expanded, New System.Windows.RoutedEventHandler(AddressOf Me.expLegenda_Expanded)
			
			Return
		End If
		If (connectionId = 46) Then
			Me.txtWeekInfo_Copy1 = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 47) Then
			Me.txtInfoTekst_Copy4 = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 48) Then
			Me.txtInfoTekst_Copy5 = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 49) Then
			Me.txtInfoTekst_Copy6 = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 50) Then
			Me.txtInfoTekst_Copy7 = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 51) Then
			Me.txtInfoTekst_Copy8 = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 52) Then
			Me.chkTab1ToonWeekendJN = CType(target,System.Windows.Controls.CheckBox)
			
			AddHandler Me.chkTab1ToonWeekendJN.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkTab1ToonWeekendJN_Click)
			
			Return
		End If
		If (connectionId = 53) Then
			' The second list resized in SizeChanged, columns 1 to 8. It reacts to selection
			' changes rather than double-clicks.
			Me.lvwDagen = CType(target,SortableWPFGridView.SortableListView)
			
			AddHandler CType(target,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.lvwDagen_SelectionChanged)
			
			Return
		End If
		If (connectionId = 54) Then
			Me.FromDatePicker = CType(target,BRANODEX.DatePicker)
			
			' Both date pickers share this one handler, so it cannot tell from the event alone
			' whether the start or the end date changed. It has to read both pickers or use the
			' sender.
			AddHandler CType(target,System.Windows.Controls.DatePicker).SelectedDateChanged, New System.EventHandler(Of System.Windows.Controls.SelectionChangedEventArgs)(AddressOf Me.dpVan_SelectedDateChanged)
			
			Return
		End If
		If (connectionId = 55) Then
			Me.ToDatePicker = CType(target,BRANODEX.DatePicker)
			
			' Same handler as the start-date picker, so any change to either date runs the same
			' logic.
			AddHandler CType(target,System.Windows.Controls.DatePicker).SelectedDateChanged, New System.EventHandler(Of System.Windows.Controls.SelectionChangedEventArgs)(AddressOf Me.dpVan_SelectedDateChanged)
			
			Return
		End If
		If (connectionId = 56) Then
			Me.txtWeekInfo_Copy = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 57) Then
			Me.txtInfoTekst_Copy2 = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 58) Then
			Me.txtInfoTekst_Copy3 = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 59) Then
			Me.lvwDagStatus = CType(target,SortableWPFGridView.SortableListView)
			
			AddHandler CType(target,System.Windows.FrameworkElement).ContextMenuOpening, New System.Windows.Controls.ContextMenuEventHandler(AddressOf Me.lvwDagStatus_ContextMenuOpening)
			
			AddHandler CType(target,System.Windows.Controls.Control).MouseDoubleClick, New System.Windows.Input.MouseButtonEventHandler(AddressOf Me.lvwDagStatus_MouseDoubleClick)
			
			Return
		End If
		If (connectionId = 60) Then
			Me.txtAccorderingDagInfo = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 61) Then
			Me.chkTab2ToonWeekendJN = CType(target,System.Windows.Controls.CheckBox)
			
			AddHandler Me.chkTab2ToonWeekendJN.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkTab2ToonWeekendJN_Click)
			
			Return
		End If
		If (connectionId = 62) Then
			Me.cmdAccordeerPeriode = CType(target,System.Windows.Controls.Button)
			
			AddHandler Me.cmdAccordeerPeriode.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdAccordeerPeriode_Click)
			
			Return
		End If
		If (connectionId = 63) Then
			Me.cmdSelectAllDezeWeek = CType(target,System.Windows.Controls.Button)
			
			AddHandler Me.cmdSelectAllDezeWeek.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdSelectAllDezeWeek_Click)
			
			Return
		End If
		If (connectionId = 64) Then
			Me.cmdDeSelectAllDezeWeek = CType(target,System.Windows.Controls.Button)
			
			AddHandler Me.cmdDeSelectAllDezeWeek.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdDeSelectAllDezeWeek_Click)
			
			Return
		End If
		If (connectionId = 65) Then
			Me.chkToonAlleMedewerkersJN = CType(target,System.Windows.Controls.CheckBox)
			
			AddHandler Me.chkToonAlleMedewerkersJN.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkToonAlleMedewerkersJN_Click)
			
			Return
		End If
		If (connectionId = 66) Then
			
			' frmClose and frmHelp take no parameters. Visual Basic's relaxed delegate conversion
			' lets them be used as RoutedEventHandler, dropping sender and args. The icon buttons
			' for ids 66 and 67 have no field of their own.
			AddHandler CType(target,BRANODEX.Controls.IconButton).Click, New System.Windows.RoutedEventHandler(AddressOf Me.frmClose)
			
			Return
		End If
		If (connectionId = 67) Then
			
			AddHandler CType(target,BRANODEX.Controls.IconButton).Click, New System.Windows.RoutedEventHandler(AddressOf Me.frmHelp)
			
			Return
		End If
		If (connectionId = 68) Then
			Me.cmbAfdeling = CType(target,BRANODEX.Controls.FilteredComboBox)
			
			AddHandler CType(target,System.Windows.Controls.Primitives.Selector).SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.cmbAfdeling_SelectionChanged)
			
			Return
		End If
		If (connectionId = 69) Then
			Me.lblAfdeling = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		If (connectionId = 70) Then
			Me.txtAutorisatie = CType(target,System.Windows.Controls.TextBlock)
			Return
		End If
		Me._contentLoaded = true
	End Sub
End Class
End Namespace
