Partial Public Class LeaveRequestWindow
	Inherits System.Windows.Window
	Implements System.Windows.Markup.IComponentConnector

	''' <summary>
	''' Connects the named elements and event handlers of this window while the XAML loader
	''' reads the markup. The loader calls this once for each connection id, and ids are
	''' numbered in the order the elements appear in the markup. DebuggerNonUserCode makes the
	''' debugger step over this method by default, and EditorBrowsable Never hides it from
	''' IntelliSense. Each branch casts target to the type the field is declared with. If an
	''' element's type changes in the markup but the field type does not, that CType throws
	''' InvalidCastException while the window is loading.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()>
	<System.CodeDom.Compiler.GeneratedCode("PresentationBuildTasks", "4.0.0.0")>
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
	Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
		' Id 1 is the window itself. Both handlers here fire only after loading has finished,
		' so they can use every field assigned below. ContentRendered is raised after the
		' window's content has been rendered for the first time.
		If (connectionId = 1) Then
			' Connection id 1 carries the root element, which for this window is the instance
			' being loaded, so after this line frmVerlofAanvragen and Me refer to the same object.
			' The cast names the class itself. If the root element were of any other type, this
			' CType would throw InvalidCastException before either window handler is attached.
			Me.frmVerlofAanvragen = CType(target, ObviTra.LeaveRequestWindow)
			' The handler is attached through the field set on the line above, which must
			' therefore succeed first. If target arrived as Nothing, CType would pass Nothing
			' through to the field, and this AddHandler would throw NullReferenceException.
			' Because the field and Me are the same object, subscribing through either name gives
			' the same subscription.
			AddHandler Me.frmVerlofAanvragen.ContentRendered, New System.EventHandler(AddressOf Me.frmVerlofAanvragen_ContentRendered)
			' Closing takes a CancelEventHandler, so frmVerlofAanvragen_Closing can set
			' e.Cancel to keep the window open.
			AddHandler Me.frmVerlofAanvragen.Closing, New System.ComponentModel.CancelEventHandler(AddressOf Me.frmVerlofAanvragen_Closing)
			' AddHandler does not check for an existing subscription. If Connect were called with
			' id 1 a second time, ContentRendered and Closing would each gain a second copy of
			' their handler, and both handlers would then run twice per event.
			Return
		Else If (connectionId = 8) Then
			' LayoutRoot is the first element after the window to receive an id. Storing the Grid
			' here gives no field access to its children, because each named child is still
			' connected on its own under its own id further down.
			Me.LayoutRoot = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 9) Then
			' dHeader is the only field in this method typed as a DialogHeader. No event is wired
			' for it here, so any reaction to the header has to be attached by other code after
			' loading.
			Me.dHeader = CType(target, BRANODEX.CompositeControls.DialogHeader)
			Return
		Else If (connectionId = 10) Then
			' txtNaam is a TextBlock, not a TextBox, despite the txt prefix it shares with the
			' editable txtOmschrijving and the txtMaEven family. Code writes to its Text, and a
			' user cannot type into it.
			Me.txtNaam = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 11) Then
			' The lbl prefix does not mean a Label here. lblVerlofverantwoordelijke is a
			' TextBlock, so code reaches its string through Text, and a Content assignment would
			' not compile against this field's type.
			Me.lblVerlofverantwoordelijke = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 12) Then
			' Ids 10, 11 and 12 are consecutive TextBlocks. Ids follow markup order, so
			' txtVerlofVerantwoordelijke comes directly after lblVerlofverantwoordelijke in the
			' markup.
			Me.txtVerlofVerantwoordelijke = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 13) Then
			' scrollKalender (13) and grdMaanden (14) come directly before the calendar run that
			' starts at 15. Inserting a named element between them and the first month would shift
			' every calendar id by one. Ids are reassigned in document order whenever the markup
			' is compiled, so field names, not ids, are the stable handle.
			Me.scrollKalender = CType(target, System.Windows.Controls.ScrollViewer)
			Return
		Else If (connectionId = 14) Then
			' grdMaanden is a separate Grid from the twelve month grids, which follow at ids 15,
			' 60, 105 and on in steps of 45, up to 510.
			Me.grdMaanden = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 15) Then
			' The calendar takes twelve runs of 45 consecutive ids, one run per month: a Grid,
			' a WrapPanel, 42 day CheckBoxes and a Label. Month m's Grid has id 15 + 45 × (m −
			' 1). For month 7 that is 15 + 270 = 285 (Group7Grid), and month 12 ends at label
			' id 554. The 42 cells are six rows of seven. A 31-day month that starts in the
			' seventh column needs 6 + 31 = 37 cells, so it still fits. Name prefixes differ
			' from month to month, so code that looks up a day by field name needs the name
			' map given at the start of each month below.
			Me.grd01 = CType(target, System.Windows.Controls.Grid)
			' Month 1 takes ids 15 to 59. A day box's id follows from its month m and cell c as 16
			' + 45 × (m − 1) + c. For month 1, cell 1 is 17 and cell 42 is 58, matching chkMa011
			' and chkMa0142 below.
			Return
		Else If (connectionId = 16) Then
			' Month 1: chkMa011 through chkMa0142 are cells 1 to 42, and the number after 01
			' is the cell position.
			Me.wrap01 = CType(target, System.Windows.Controls.WrapPanel)
			' wrap01 takes the id right after grd01, and every month repeats this pairing. The
			' WrapPanel of month m is at 16 + 45 × (m − 1): 16, 61, 106 and on up to 511 for month
			' 12.
			Return
		Else If (connectionId = 17) Then
			' Of the 504 day checkboxes (12 × 42), this is the only one given a handler in
			' this method. Click fires on a user toggle, not when IsChecked is set from code,
			' so filling the calendar in code does not run chkMaJan1_Click.
			Me.chkMa011 = CType(target, System.Windows.Controls.CheckBox)
			' When chkMaJan1_Click runs through this wiring, its sender is always chkMa011. The
			' other 503 day boxes get no Click subscription in this method.
			AddHandler Me.chkMa011.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkMaJan1_Click)
			Return
		Else If (connectionId = 18) Then
			' chkMa012 is month 1, cell 2: 16 + 0 + 2 = 18. From here to id 58 the branches differ
			' only in field name, and the number after chkMa01 always equals the id minus 16.
			Me.chkMa012 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 19) Then
			Me.chkMa013 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 20) Then
			Me.chkMa014 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 21) Then
			' Month 2: chkMa021 to chkMa0220 are cells 1 to 20, and Section02Check21 to
			' Section02Check42 are cells 21 to 42. In both runs the last number is the cell
			' position.
			Me.chkMa015 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 22) Then
			Me.chkMa016 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 23) Then
			Me.chkMa017 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 24) Then
			Me.chkMa018 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 25) Then
			Me.chkMa019 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 26) Then
			' chkMa0110 reads as month 01 and cell 10: the first two digits after chkMa are the
			' month and the rest is the cell, giving id 16 + 10 = 26. Month 10's chkMa101 reads as
			' month 10 and cell 1 under the same rule, so the two forms never collide.
			Me.chkMa0110 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 27) Then
			Me.chkMa0111 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 28) Then
			Me.chkMa0112 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 29) Then
			Me.chkMa0113 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 30) Then
			Me.chkMa0114 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 31) Then
			Me.chkMa0115 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 32) Then
			Me.chkMa0116 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 33) Then
			Me.chkMa0117 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 34) Then
			Me.chkMa0118 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 35) Then
			Me.chkMa0119 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 36) Then
			' Month 3: Section03Check1 to Section03Check42, where the suffix is the cell
			' position.
			Me.chkMa0120 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 37) Then
			Me.chkMa0121 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 38) Then
			Me.chkMa0122 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 39) Then
			Me.chkMa0123 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 40) Then
			Me.chkMa0124 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 41) Then
			Me.chkMa0125 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 42) Then
			Me.chkMa0126 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 43) Then
			Me.chkMa0127 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 44) Then
			Me.chkMa0128 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 45) Then
			Me.chkMa0129 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 46) Then
			Me.chkMa0130 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 47) Then
			Me.chkMa0131 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 48) Then
			Me.chkMa0132 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 49) Then
			Me.chkMa0133 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 50) Then
			Me.chkMa0134 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 51) Then
			' Month 4: Section04Check1 to Section04Check5 are cells 1 to 5, and OptionCheck046
			' to OptionCheck0442 are cells 6 to 42. This month's label is HeaderLabel, which
			' has no number.
			Me.chkMa0135 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 52) Then
			Me.chkMa0136 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 53) Then
			Me.chkMa0137 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 54) Then
			Me.chkMa0138 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 55) Then
			Me.chkMa0139 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 56) Then
			Me.chkMa0140 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 57) Then
			Me.chkMa0141 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 58) Then
			' chkMa0142 at id 58 is the last of month 1's cells, and 58 − 16 = 42 confirms the
			' cell formula at its upper end.
			Me.chkMa0142 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 59) Then
			' lbl01 is month 1's last id, at grid id + 44: 15 + 44 = 59. Every month ends with its
			' Label at 59 + 45 × (m − 1). The label field names change across months (lbl01,
			' Section02Label, Group5Label, LeaveLabel12 and others), so no single name pattern
			' reaches all twelve.
			Me.lbl01 = CType(target, System.Windows.Controls.Label)
			Return
		Else If (connectionId = 60) Then
			' grd02 at id 60 = 15 + 45 opens month 2. Its cells run from id 62 (cell 1) to id 103
			' (cell 42), and its label sits at 104.
			Me.grd02 = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 61) Then
			Me.wrap02 = CType(target, System.Windows.Controls.WrapPanel)
			Return
		Else If (connectionId = 62) Then
			' chkMa021 is month 2, cell 1: 16 + 45 + 1 = 62. Within this month the number after
			' chkMa02 equals id − 61, up to chkMa0220 at id 81.
			Me.chkMa021 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 63) Then
			Me.chkMa022 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 64) Then
			Me.chkMa023 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 65) Then
			Me.chkMa024 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 66) Then
			' Month 5: the grid is ItemGrid, which has no number. OptionCheck051 to
			' OptionCheck0534 are cells 1 to 34. Group5Option1 to Group5Option8 are cells 35
			' to 42, so here the suffix is the cell position minus 34: Group5Option8 is cell
			' 42. This is the only month where a checkbox suffix differs from its cell
			' position.
			Me.chkMa025 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 67) Then
			Me.chkMa026 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 68) Then
			Me.chkMa027 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 69) Then
			Me.chkMa028 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 70) Then
			Me.chkMa029 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 71) Then
			Me.chkMa0210 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 72) Then
			Me.chkMa0211 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 73) Then
			Me.chkMa0212 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 74) Then
			Me.chkMa0213 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 75) Then
			Me.chkMa0214 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 76) Then
			Me.chkMa0215 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 77) Then
			Me.chkMa0216 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 78) Then
			Me.chkMa0217 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 79) Then
			Me.chkMa0218 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 80) Then
			' chkMa0219 at id 80 is cell 19. The chkMa02 form continues for one more cell,
			' chkMa0220 at id 81, before the names change.
			Me.chkMa0219 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 81) Then
			' Month 6: Group6Option1 to Group6Option42, where the suffix is the cell position.
			Me.chkMa0220 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 82) Then
			' Section02Check21 at id 82 is cell 82 − 61 = 21 of month 2, so the naming switch
			' falls between cells 20 and 21 with no gap in ids. Code that builds a field name from
			' a month and a cell has to use the chkMa02 form for cells up to 20 and this form
			' above that.
			Me.Section02Check21 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 83) Then
			Me.Section02Check22 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 84) Then
			Me.Section02Check23 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 85) Then
			Me.Section02Check24 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 86) Then
			Me.Section02Check25 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 87) Then
			Me.Section02Check26 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 88) Then
			Me.Section02Check27 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 89) Then
			Me.Section02Check28 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 90) Then
			Me.Section02Check29 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 91) Then
			Me.Section02Check30 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 92) Then
			Me.Section02Check31 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 93) Then
			Me.Section02Check32 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 94) Then
			Me.Section02Check33 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 95) Then
			Me.Section02Check34 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 96) Then
			' Month 7: Group7Option1 to Group7Option19 are cells 1 to 19, and
			' Group07Item20CheckBox to Group07Item42CheckBox are cells 20 to 42. The grid is
			' spelled Group7Grid and the label Group07Label, so searching for one spelling
			' misses the other.
			Me.Section02Check35 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 97) Then
			Me.Section02Check36 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 98) Then
			Me.Section02Check37 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 99) Then
			Me.Section02Check38 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 100) Then
			Me.Section02Check39 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 101) Then
			Me.Section02Check40 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 102) Then
			Me.Section02Check41 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 103) Then
			' Section02Check42 at id 103 = 61 + 42 is month 2's last day box. The Section02 prefix
			' also carries the label at 104, but not the grid or WrapPanel, which are grd02 and
			' wrap02.
			Me.Section02Check42 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 104) Then
			' Section02Label closes month 2 at 59 + 45 = 104.
			Me.Section02Label = CType(target, System.Windows.Controls.Label)
			Return
		Else If (connectionId = 105) Then
			' Section03Grid at id 105 = 15 + 45 × 2 opens month 3. Here the grid itself takes the
			' Section03 prefix, while its WrapPanel keeps the wrap03 form.
			Me.Section03Grid = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 106) Then
			Me.wrap03 = CType(target, System.Windows.Controls.WrapPanel)
			Return
		Else If (connectionId = 107) Then
			' Section03Check1 is cell 1 of month 3 at 16 + 90 + 1 = 107. The whole month uses one
			' prefix, so each Section03CheckN sits at id 106 + N, up to Section03Check42 at 148.
			Me.Section03Check1 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 108) Then
			Me.Section03Check2 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 109) Then
			Me.Section03Check3 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 110) Then
			Me.Section03Check4 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 111) Then
			' Month 8: Group08Item1CheckBox to Group08Item42CheckBox, where the suffix is the
			' cell position.
			Me.Section03Check5 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 112) Then
			Me.Section03Check6 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 113) Then
			Me.Section03Check7 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 114) Then
			Me.Section03Check8 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 115) Then
			Me.Section03Check9 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 116) Then
			Me.Section03Check10 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 117) Then
			Me.Section03Check11 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 118) Then
			Me.Section03Check12 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 119) Then
			Me.Section03Check13 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 120) Then
			Me.Section03Check14 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 121) Then
			Me.Section03Check15 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 122) Then
			Me.Section03Check16 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 123) Then
			Me.Section03Check17 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 124) Then
			Me.Section03Check18 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 125) Then
			Me.Section03Check19 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 126) Then
			' Month 9: Group09Item1CheckBox to Group09Item4CheckBox are cells 1 to 4, and
			' chkMa095 to chkMa0942 are cells 5 to 42.
			Me.Section03Check20 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 127) Then
			Me.Section03Check21 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 128) Then
			Me.Section03Check22 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 129) Then
			Me.Section03Check23 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 130) Then
			Me.Section03Check24 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 131) Then
			Me.Section03Check25 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 132) Then
			Me.Section03Check26 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 133) Then
			Me.Section03Check27 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 134) Then
			Me.Section03Check28 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 135) Then
			Me.Section03Check29 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 136) Then
			Me.Section03Check30 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 137) Then
			Me.Section03Check31 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 138) Then
			Me.Section03Check32 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 139) Then
			Me.Section03Check33 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 140) Then
			Me.Section03Check34 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 141) Then
			' Month 10: chkMa101 to chkMa1033 are cells 1 to 33, Option1034 to Option1042 are
			' cells 34 to 42, and the label is HeaderLabel10.
			Me.Section03Check35 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 142) Then
			Me.Section03Check36 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 143) Then
			Me.Section03Check37 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 144) Then
			Me.Section03Check38 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 145) Then
			Me.Section03Check39 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 146) Then
			Me.Section03Check40 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 147) Then
			Me.Section03Check41 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 148) Then
			' Section03Check42 at id 148 = 106 + 42 is month 3's last day box, and the label
			' follows at 59 + 90 = 149.
			Me.Section03Check42 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 149) Then
			Me.Section03Label = CType(target, System.Windows.Controls.Label)
			Return
		Else If (connectionId = 150) Then
			' Section04Grid opens month 4 at 15 + 135 = 150, with wrap04 at 151 and the cells from
			' 152.
			Me.Section04Grid = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 151) Then
			Me.wrap04 = CType(target, System.Windows.Controls.WrapPanel)
			Return
		Else If (connectionId = 152) Then
			' Section04Check1 is cell 1 of month 4 at id 152. Section04CheckN sits at id 151 + N
			' only for N from 1 to 5, and the prefix changes at id 157.
			Me.Section04Check1 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 153) Then
			Me.Section04Check2 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 154) Then
			Me.Section04Check3 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 155) Then
			Me.Section04Check4 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 156) Then
			' Month 11: the grid is ItemGrid11, Option111 to Option1142 are cells 1 to 42, and
			' the label is HeaderLabel11.
			Me.Section04Check5 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 157) Then
			' OptionCheck046 reads as month 04 and cell 6, and its id 157 = 151 + 6 confirms that.
			' The digits after OptionCheck are the month padded to two places followed by the
			' cell, so OptionCheck0410 at id 161 is cell 10.
			Me.OptionCheck046 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 158) Then
			Me.OptionCheck047 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 159) Then
			Me.OptionCheck048 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 160) Then
			Me.OptionCheck049 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 161) Then
			Me.OptionCheck0410 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 162) Then
			Me.OptionCheck0411 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 163) Then
			Me.OptionCheck0412 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 164) Then
			Me.OptionCheck0413 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 165) Then
			Me.OptionCheck0414 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 166) Then
			Me.OptionCheck0415 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 167) Then
			Me.OptionCheck0416 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 168) Then
			Me.OptionCheck0417 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 169) Then
			Me.OptionCheck0418 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 170) Then
			Me.OptionCheck0419 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 171) Then
			' Month 12: the grid is ItemGrid12. Option121 to Option1218 are cells 1 to 18, and
			' LeaveDay1219CheckBox to LeaveDay1242CheckBox are cells 19 to 42.
			Me.OptionCheck0420 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 172) Then
			Me.OptionCheck0421 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 173) Then
			Me.OptionCheck0422 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 174) Then
			Me.OptionCheck0423 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 175) Then
			Me.OptionCheck0424 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 176) Then
			Me.OptionCheck0425 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 177) Then
			Me.OptionCheck0426 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 178) Then
			Me.OptionCheck0427 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 179) Then
			Me.OptionCheck0428 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 180) Then
			Me.OptionCheck0429 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 181) Then
			Me.OptionCheck0430 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 182) Then
			Me.OptionCheck0431 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 183) Then
			Me.OptionCheck0432 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 184) Then
			Me.OptionCheck0433 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 185) Then
			Me.OptionCheck0434 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 186) Then
			' From here on the ids cover the controls outside the calendar. Id 555 is 15 + 45
			' × 12, the first id after the twelfth month.
			Me.OptionCheck0435 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 187) Then
			Me.OptionCheck0436 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 188) Then
			Me.OptionCheck0437 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 189) Then
			Me.OptionCheck0438 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 190) Then
			Me.OptionCheck0439 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 191) Then
			Me.OptionCheck0440 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 192) Then
			Me.OptionCheck0441 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 193) Then
			' OptionCheck0442 at id 193 = 151 + 42 ends the day boxes of month 4.
			Me.OptionCheck0442 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 194) Then
			' HeaderLabel takes the month-4 label slot at 59 + 135 = 194. HeaderLabel10 and
			' HeaderLabel11 are the labels of months 10 and 11, so the plain name is not a header
			' shared across months.
			Me.HeaderLabel = CType(target, System.Windows.Controls.Label)
			Return
		Else If (connectionId = 195) Then
			' ItemGrid has id 195 = 15 + 180, which places it as month 5's grid. ItemGrid11 and
			' ItemGrid12 are the grids of months 11 and 12.
			Me.ItemGrid = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 196) Then
			Me.wrap05 = CType(target, System.Windows.Controls.WrapPanel)
			Return
		Else If (connectionId = 197) Then
			' OptionCheck051 is month 5, cell 1, at 16 + 180 + 1 = 197. The OptionCheck prefix is
			' shared by months 4 and 5, and the two digits 04 or 05 right after it are all that
			' separates, for example, OptionCheck0510 from a month-4 box.
			Me.OptionCheck051 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 198) Then
			Me.OptionCheck052 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 199) Then
			Me.OptionCheck053 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 200) Then
			Me.OptionCheck054 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 201) Then
			Me.OptionCheck055 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 202) Then
			Me.OptionCheck056 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 203) Then
			Me.OptionCheck057 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 204) Then
			Me.OptionCheck058 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 205) Then
			Me.OptionCheck059 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 206) Then
			Me.OptionCheck0510 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 207) Then
			Me.OptionCheck0511 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 208) Then
			Me.OptionCheck0512 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 209) Then
			Me.OptionCheck0513 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 210) Then
			Me.OptionCheck0514 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 211) Then
			Me.OptionCheck0515 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 212) Then
			Me.OptionCheck0516 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 213) Then
			Me.OptionCheck0517 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 214) Then
			Me.OptionCheck0518 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 215) Then
			Me.OptionCheck0519 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 216) Then
			Me.OptionCheck0520 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 217) Then
			Me.OptionCheck0521 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 218) Then
			Me.OptionCheck0522 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 219) Then
			Me.OptionCheck0523 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 220) Then
			Me.OptionCheck0524 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 221) Then
			Me.OptionCheck0525 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 222) Then
			Me.OptionCheck0526 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 223) Then
			Me.OptionCheck0527 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 224) Then
			Me.OptionCheck0528 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 225) Then
			Me.OptionCheck0529 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 226) Then
			Me.OptionCheck0530 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 227) Then
			Me.OptionCheck0531 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 228) Then
			Me.OptionCheck0532 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 229) Then
			Me.OptionCheck0533 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 230) Then
			' OptionCheck0534 at id 230 = 196 + 34 is the last box with this prefix in month 5.
			' From cell 35 on, the names switch to Group5Option.
			Me.OptionCheck0534 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 231) Then
			' Group5Option1 sits at id 231 = 196 + 35. For any Group5OptionK box the id is 230 +
			' K.
			Me.Group5Option1 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 232) Then
			Me.Group5Option2 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 233) Then
			Me.Group5Option3 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 234) Then
			Me.Group5Option4 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 235) Then
			Me.Group5Option5 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 236) Then
			Me.Group5Option6 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 237) Then
			Me.Group5Option7 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 238) Then
			' Group5Option8 at id 238 = 230 + 8 closes month 5's cells. No Group5Option9 exists,
			' because 34 + 8 already reaches 42.
			Me.Group5Option8 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 239) Then
			' Group5Label at 59 + 180 = 239 is month 5's label. The Group prefix carries on into
			' month 6 with Group6Grid.
			Me.Group5Label = CType(target, System.Windows.Controls.Label)
			Return
		Else If (connectionId = 240) Then
			' Group6Grid opens month 6 at 15 + 225 = 240. As in month 3, the grid, the boxes and
			' the label share one prefix, while the WrapPanel is still wrap06.
			Me.Group6Grid = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 241) Then
			Me.wrap06 = CType(target, System.Windows.Controls.WrapPanel)
			Return
		Else If (connectionId = 242) Then
			' Group6Option1 is cell 1 at 16 + 225 + 1 = 242, so each Group6OptionN has id 241 + N.
			Me.Group6Option1 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 243) Then
			Me.Group6Option2 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 244) Then
			Me.Group6Option3 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 245) Then
			Me.Group6Option4 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 246) Then
			Me.Group6Option5 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 247) Then
			Me.Group6Option6 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 248) Then
			Me.Group6Option7 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 249) Then
			Me.Group6Option8 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 250) Then
			Me.Group6Option9 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 251) Then
			Me.Group6Option10 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 252) Then
			Me.Group6Option11 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 253) Then
			Me.Group6Option12 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 254) Then
			Me.Group6Option13 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 255) Then
			Me.Group6Option14 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 256) Then
			Me.Group6Option15 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 257) Then
			Me.Group6Option16 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 258) Then
			Me.Group6Option17 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 259) Then
			Me.Group6Option18 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 260) Then
			Me.Group6Option19 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 261) Then
			Me.Group6Option20 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 262) Then
			Me.Group6Option21 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 263) Then
			Me.Group6Option22 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 264) Then
			Me.Group6Option23 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 265) Then
			Me.Group6Option24 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 266) Then
			Me.Group6Option25 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 267) Then
			Me.Group6Option26 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 268) Then
			Me.Group6Option27 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 269) Then
			Me.Group6Option28 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 270) Then
			Me.Group6Option29 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 271) Then
			Me.Group6Option30 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 272) Then
			Me.Group6Option31 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 273) Then
			Me.Group6Option32 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 274) Then
			Me.Group6Option33 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 275) Then
			Me.Group6Option34 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 276) Then
			Me.Group6Option35 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 277) Then
			Me.Group6Option36 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 278) Then
			Me.Group6Option37 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 279) Then
			Me.Group6Option38 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 280) Then
			Me.Group6Option39 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 281) Then
			Me.Group6Option40 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 282) Then
			Me.Group6Option41 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 283) Then
			' Group6Option42 at id 241 + 42 = 283 is month 6's last day box. Group5Option1 and
			' Group6Option1 look alike but are different cells: cell 35 of month 5 and cell 1 of
			' month 6.
			Me.Group6Option42 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 284) Then
			' Group6Label takes month 6's label slot at 59 + 225 = 284.
			Me.Group6Label = CType(target, System.Windows.Controls.Label)
			Return
		Else If (connectionId = 285) Then
			Me.Group7Grid = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 286) Then
			' wrap07, month 7's WrapPanel, is at 286. Its boxes begin at 287 with Group7Option1,
			' so Group7OptionN is at 286 + N for N up to 19.
			Me.wrap07 = CType(target, System.Windows.Controls.WrapPanel)
			Return
		Else If (connectionId = 287) Then
			Me.Group7Option1 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 288) Then
			Me.Group7Option2 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 289) Then
			Me.Group7Option3 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 290) Then
			Me.Group7Option4 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 291) Then
			Me.Group7Option5 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 292) Then
			Me.Group7Option6 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 293) Then
			Me.Group7Option7 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 294) Then
			Me.Group7Option8 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 295) Then
			Me.Group7Option9 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 296) Then
			Me.Group7Option10 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 297) Then
			Me.Group7Option11 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 298) Then
			Me.Group7Option12 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 299) Then
			Me.Group7Option13 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 300) Then
			Me.Group7Option14 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 301) Then
			Me.Group7Option15 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 302) Then
			Me.Group7Option16 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 303) Then
			Me.Group7Option17 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 304) Then
			Me.Group7Option18 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 305) Then
			Me.Group7Option19 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 306) Then
			' Group07Item20CheckBox is cell 20 of month 7 at 286 + 20 = 306. The month number
			' gains a leading zero in this run (07), while Group7Option and Group7Grid have none,
			' so names built from the month number need both forms within one month.
			Me.Group07Item20CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 307) Then
			Me.Group07Item21CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 308) Then
			Me.Group07Item22CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 309) Then
			Me.Group07Item23CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 310) Then
			Me.Group07Item24CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 311) Then
			Me.Group07Item25CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 312) Then
			Me.Group07Item26CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 313) Then
			Me.Group07Item27CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 314) Then
			Me.Group07Item28CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 315) Then
			Me.Group07Item29CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 316) Then
			Me.Group07Item30CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 317) Then
			Me.Group07Item31CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 318) Then
			Me.Group07Item32CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 319) Then
			Me.Group07Item33CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 320) Then
			Me.Group07Item34CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 321) Then
			Me.Group07Item35CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 322) Then
			Me.Group07Item36CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 323) Then
			Me.Group07Item37CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 324) Then
			Me.Group07Item38CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 325) Then
			Me.Group07Item39CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 326) Then
			Me.Group07Item40CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 327) Then
			Me.Group07Item41CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 328) Then
			' Group07Item42CheckBox at id 328 closes month 7. This run holds 23 boxes (cells 20 to
			' 42, ids 306 to 328), and the Group7Option run before it holds 19.
			Me.Group07Item42CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 329) Then
			' Group07Label takes month 7's label slot at 59 + 270 = 329.
			Me.Group07Label = CType(target, System.Windows.Controls.Label)
			Return
		Else If (connectionId = 330) Then
			' Group08Grid opens month 8 at 15 + 315 = 330. From here the zero-padded Group08 form
			' is used for the grid, the boxes and the label alike.
			Me.Group08Grid = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 331) Then
			Me.wrap08 = CType(target, System.Windows.Controls.WrapPanel)
			Return
		Else If (connectionId = 332) Then
			' Group08Item1CheckBox is cell 1 at 16 + 315 + 1 = 332, so Group08ItemNCheckBox sits
			' at 331 + N. The cell number lies between Item and CheckBox, not at the end of the
			' name.
			Me.Group08Item1CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 333) Then
			Me.Group08Item2CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 334) Then
			Me.Group08Item3CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 335) Then
			Me.Group08Item4CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 336) Then
			Me.Group08Item5CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 337) Then
			Me.Group08Item6CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 338) Then
			Me.Group08Item7CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 339) Then
			Me.Group08Item8CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 340) Then
			Me.Group08Item9CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 341) Then
			Me.Group08Item10CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 342) Then
			Me.Group08Item11CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 343) Then
			Me.Group08Item12CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 344) Then
			Me.Group08Item13CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 345) Then
			Me.Group08Item14CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 346) Then
			Me.Group08Item15CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 347) Then
			Me.Group08Item16CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 348) Then
			Me.Group08Item17CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 349) Then
			Me.Group08Item18CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 350) Then
			Me.Group08Item19CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 351) Then
			Me.Group08Item20CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 352) Then
			Me.Group08Item21CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 353) Then
			Me.Group08Item22CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 354) Then
			Me.Group08Item23CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 355) Then
			Me.Group08Item24CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 356) Then
			Me.Group08Item25CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 357) Then
			Me.Group08Item26CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 358) Then
			Me.Group08Item27CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 359) Then
			Me.Group08Item28CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 360) Then
			Me.Group08Item29CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 361) Then
			Me.Group08Item30CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 362) Then
			Me.Group08Item31CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 363) Then
			Me.Group08Item32CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 364) Then
			Me.Group08Item33CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 365) Then
			Me.Group08Item34CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 366) Then
			Me.Group08Item35CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 367) Then
			Me.Group08Item36CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 368) Then
			Me.Group08Item37CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 369) Then
			Me.Group08Item38CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 370) Then
			Me.Group08Item39CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 371) Then
			Me.Group08Item40CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 372) Then
			Me.Group08Item41CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 373) Then
			Me.Group08Item42CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 374) Then
			' Group08Label takes month 8's label slot at 59 + 315 = 374.
			Me.Group08Label = CType(target, System.Windows.Controls.Label)
			Return
		Else If (connectionId = 375) Then
			' Group09Grid opens month 9 at 15 + 360 = 375, with wrap09 at 376.
			Me.Group09Grid = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 376) Then
			Me.wrap09 = CType(target, System.Windows.Controls.WrapPanel)
			Return
		Else If (connectionId = 377) Then
			' Group09Item1CheckBox is cell 1 at 376 + 1 = 377. This Group09 run stops at cell 4,
			' id 380.
			Me.Group09Item1CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 378) Then
			Me.Group09Item2CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 379) Then
			Me.Group09Item3CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 380) Then
			Me.Group09Item4CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 381) Then
			' chkMa095 brings back the chkMa form of months 1 and 2 from cell 5 of month 9: id 16
			' + 360 + 5 = 381. Read month-then-cell, 09 is the month and 5 is the cell.
			Me.chkMa095 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 382) Then
			Me.chkMa096 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 383) Then
			Me.chkMa097 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 384) Then
			Me.chkMa098 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 385) Then
			Me.chkMa099 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 386) Then
			Me.chkMa0910 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 387) Then
			Me.chkMa0911 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 388) Then
			Me.chkMa0912 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 389) Then
			Me.chkMa0913 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 390) Then
			Me.chkMa0914 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 391) Then
			Me.chkMa0915 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 392) Then
			Me.chkMa0916 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 393) Then
			Me.chkMa0917 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 394) Then
			Me.chkMa0918 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 395) Then
			Me.chkMa0919 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 396) Then
			Me.chkMa0920 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 397) Then
			Me.chkMa0921 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 398) Then
			Me.chkMa0922 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 399) Then
			Me.chkMa0923 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 400) Then
			Me.chkMa0924 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 401) Then
			Me.chkMa0925 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 402) Then
			Me.chkMa0926 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 403) Then
			Me.chkMa0927 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 404) Then
			Me.chkMa0928 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 405) Then
			Me.chkMa0929 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 406) Then
			Me.chkMa0930 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 407) Then
			Me.chkMa0931 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 408) Then
			Me.chkMa0932 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 409) Then
			Me.chkMa0933 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 410) Then
			Me.chkMa0934 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 411) Then
			Me.chkMa0935 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 412) Then
			Me.chkMa0936 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 413) Then
			Me.chkMa0937 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 414) Then
			Me.chkMa0938 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 415) Then
			Me.chkMa0939 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 416) Then
			Me.chkMa0940 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 417) Then
			Me.chkMa0941 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 418) Then
			' chkMa0942 at id 418 = 376 + 42 is month 9's last day box.
			Me.chkMa0942 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 419) Then
			' lbl09 follows the naming of lbl01, though months 2 to 8 use other label names. Its
			' id is 59 + 360 = 419.
			Me.lbl09 = CType(target, System.Windows.Controls.Label)
			Return
		Else If (connectionId = 420) Then
			' grd10 opens month 10 at 15 + 405 = 420. Among the month grids, only grd01, grd02 and
			' grd10 use the grd prefix.
			Me.grd10 = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 421) Then
			Me.wrap10 = CType(target, System.Windows.Controls.WrapPanel)
			Return
		Else If (connectionId = 422) Then
			' chkMa101 is month 10, cell 1, at 16 + 405 + 1 = 422. The chkMa form holds up to
			' chkMa1033 at 454.
			Me.chkMa101 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 423) Then
			Me.chkMa102 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 424) Then
			Me.chkMa103 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 425) Then
			Me.chkMa104 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 426) Then
			Me.chkMa105 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 427) Then
			Me.chkMa106 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 428) Then
			Me.chkMa107 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 429) Then
			Me.chkMa108 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 430) Then
			Me.chkMa109 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 431) Then
			Me.chkMa1010 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 432) Then
			Me.chkMa1011 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 433) Then
			Me.chkMa1012 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 434) Then
			Me.chkMa1013 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 435) Then
			Me.chkMa1014 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 436) Then
			Me.chkMa1015 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 437) Then
			Me.chkMa1016 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 438) Then
			Me.chkMa1017 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 439) Then
			Me.chkMa1018 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 440) Then
			Me.chkMa1019 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 441) Then
			Me.chkMa1020 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 442) Then
			Me.chkMa1021 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 443) Then
			Me.chkMa1022 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 444) Then
			Me.chkMa1023 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 445) Then
			Me.chkMa1024 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 446) Then
			Me.chkMa1025 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 447) Then
			Me.chkMa1026 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 448) Then
			Me.chkMa1027 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 449) Then
			Me.chkMa1028 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 450) Then
			Me.chkMa1029 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 451) Then
			Me.chkMa1030 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 452) Then
			Me.chkMa1031 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 453) Then
			Me.chkMa1032 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 454) Then
			' chkMa1033 at id 454 = 421 + 33 is the last chkMa box of month 10.
			Me.chkMa1033 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 455) Then
			' Option1034 is cell 34 of month 10 at 421 + 34 = 455. The two digits after Option are
			' the month and the rest is the cell, the same reading used for Option111 and
			' Option121 in months 11 and 12.
			Me.Option1034 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 456) Then
			Me.Option1035 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 457) Then
			Me.Option1036 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 458) Then
			Me.Option1037 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 459) Then
			Me.Option1038 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 460) Then
			Me.Option1039 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 461) Then
			Me.Option1040 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 462) Then
			Me.Option1041 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 463) Then
			Me.Option1042 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 464) Then
			' HeaderLabel10 takes month 10's label slot at 59 + 405 = 464.
			Me.HeaderLabel10 = CType(target, System.Windows.Controls.Label)
			Return
		Else If (connectionId = 465) Then
			' ItemGrid11 opens month 11 at 15 + 450 = 465.
			Me.ItemGrid11 = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 466) Then
			Me.wrap11 = CType(target, System.Windows.Controls.WrapPanel)
			Return
		Else If (connectionId = 467) Then
			' The month is always two digits, so Option111 is month 11, cell 1, at 16 + 450 + 1 =
			' 467. Option1110 at 476 is cell 10.
			Me.Option111 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 468) Then
			Me.Option112 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 469) Then
			Me.Option113 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 470) Then
			Me.Option114 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 471) Then
			Me.Option115 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 472) Then
			Me.Option116 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 473) Then
			Me.Option117 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 474) Then
			Me.Option118 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 475) Then
			Me.Option119 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 476) Then
			Me.Option1110 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 477) Then
			Me.Option1111 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 478) Then
			Me.Option1112 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 479) Then
			Me.Option1113 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 480) Then
			Me.Option1114 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 481) Then
			Me.Option1115 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 482) Then
			Me.Option1116 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 483) Then
			Me.Option1117 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 484) Then
			Me.Option1118 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 485) Then
			Me.Option1119 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 486) Then
			Me.Option1120 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 487) Then
			Me.Option1121 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 488) Then
			Me.Option1122 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 489) Then
			Me.Option1123 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 490) Then
			Me.Option1124 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 491) Then
			Me.Option1125 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 492) Then
			Me.Option1126 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 493) Then
			Me.Option1127 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 494) Then
			Me.Option1128 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 495) Then
			Me.Option1129 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 496) Then
			Me.Option1130 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 497) Then
			Me.Option1131 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 498) Then
			Me.Option1132 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 499) Then
			Me.Option1133 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 500) Then
			Me.Option1134 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 501) Then
			Me.Option1135 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 502) Then
			Me.Option1136 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 503) Then
			Me.Option1137 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 504) Then
			Me.Option1138 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 505) Then
			Me.Option1139 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 506) Then
			Me.Option1140 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 507) Then
			Me.Option1141 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 508) Then
			' Option1142 at id 508 = 466 + 42 is month 11's last day box.
			Me.Option1142 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 509) Then
			' HeaderLabel11 takes month 11's label slot at 59 + 450 = 509.
			Me.HeaderLabel11 = CType(target, System.Windows.Controls.Label)
			Return
		Else If (connectionId = 510) Then
			' ItemGrid12 opens the last month at 15 + 495 = 510.
			Me.ItemGrid12 = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 511) Then
			Me.wrap12 = CType(target, System.Windows.Controls.WrapPanel)
			Return
		Else If (connectionId = 512) Then
			' Option121 (month 12, cell 1) is at 16 + 495 + 1 = 512. Option1210 to Option1218
			' follow at 521 to 529, and then the names switch.
			Me.Option121 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 513) Then
			Me.Option122 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 514) Then
			Me.Option123 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 515) Then
			Me.Option124 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 516) Then
			Me.Option125 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 517) Then
			Me.Option126 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 518) Then
			Me.Option127 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 519) Then
			Me.Option128 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 520) Then
			Me.Option129 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 521) Then
			Me.Option1210 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 522) Then
			Me.Option1211 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 523) Then
			Me.Option1212 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 524) Then
			Me.Option1213 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 525) Then
			Me.Option1214 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 526) Then
			Me.Option1215 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 527) Then
			Me.Option1216 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 528) Then
			Me.Option1217 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 529) Then
			Me.Option1218 = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 530) Then
			' LeaveDay1219CheckBox is cell 19 of month 12 at 511 + 19 = 530. As in
			' Group08ItemNCheckBox, the number sits before the CheckBox suffix, here as month 12
			' followed by cell 19.
			Me.LeaveDay1219CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 531) Then
			Me.LeaveDay1220CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 532) Then
			Me.LeaveDay1221CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 533) Then
			Me.LeaveDay1222CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 534) Then
			Me.LeaveDay1223CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 535) Then
			Me.LeaveDay1224CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 536) Then
			Me.LeaveDay1225CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 537) Then
			Me.LeaveDay1226CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 538) Then
			Me.LeaveDay1227CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 539) Then
			Me.LeaveDay1228CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 540) Then
			Me.LeaveDay1229CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 541) Then
			Me.LeaveDay1230CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 542) Then
			Me.LeaveDay1231CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 543) Then
			Me.LeaveDay1232CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 544) Then
			Me.LeaveDay1233CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 545) Then
			Me.LeaveDay1234CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 546) Then
			Me.LeaveDay1235CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 547) Then
			Me.LeaveDay1236CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 548) Then
			Me.LeaveDay1237CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 549) Then
			Me.LeaveDay1238CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 550) Then
			Me.LeaveDay1239CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 551) Then
			Me.LeaveDay1240CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 552) Then
			Me.LeaveDay1241CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 553) Then
			' LeaveDay1242CheckBox at 553 is the last of the 504 day boxes. The 537 ids from 17 to
			' 553 hold those 504 boxes plus 33 others: 11 labels, 11 grids and 11 WrapPanels
			' between months.
			Me.LeaveDay1242CheckBox = CType(target, System.Windows.Controls.CheckBox)
			Return
		Else If (connectionId = 554) Then
			' LeaveLabel12 at 59 + 495 = 554 is the final calendar id.
			Me.LeaveLabel12 = CType(target, System.Windows.Controls.Label)
			Return
		Else If (connectionId = 555) Then
			' txtWeekInfo_Copy2 is a TextBlock. It and txtWeekInfo_Copy at id 593 are the only
			' fields of that name family connected in this method.
			Me.txtWeekInfo_Copy2 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 556) Then
			' txtVerlofInfo is a TextBlock at 556, so like txtNaam it cannot be edited by the
			' user.
			Me.txtVerlofInfo = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 557) Then
			' optVV, optBV, optATV and optSV all raise optVV_Click. The handler runs for
			' whichever of the four is clicked and has to tell them apart by sender or by
			' which one is checked. A leave-type button added to the markup gets a handler
			' only if its Click names one.
			Me.optVV = CType(target, System.Windows.Controls.RadioButton)
			' Each of the four buttons gets its own delegate instance pointing at the same method.
			' A RemoveHandler on one button therefore leaves the other three subscribed.
			AddHandler Me.optVV.Click, New System.Windows.RoutedEventHandler(AddressOf Me.optVV_Click)
			Return
		Else If (connectionId = 558) Then
			Me.optBV = CType(target, System.Windows.Controls.RadioButton)
			' optBV's Click goes to optVV_Click, so behaviour for optBV is changed in that method.
			AddHandler Me.optBV.Click, New System.Windows.RoutedEventHandler(AddressOf Me.optVV_Click)
			Return
		Else If (connectionId = 559) Then
			Me.optATV = CType(target, System.Windows.Controls.RadioButton)
			AddHandler Me.optATV.Click, New System.Windows.RoutedEventHandler(AddressOf Me.optVV_Click)
			Return
		Else If (connectionId = 560) Then
			Me.optSV = CType(target, System.Windows.Controls.RadioButton)
			' A RadioButton raises Click even when it is already checked, so optVV_Click can run
			' without any change in which leave-type button is selected.
			AddHandler Me.optSV.Click, New System.Windows.RoutedEventHandler(AddressOf Me.optVV_Click)
			Return
		Else If (connectionId = 561) Then
			' cmdAanvragen is the only button in this method with its own handler.
			Me.cmdAanvragen = CType(target, System.Windows.Controls.Button)
			' A Button raises Click both on mouse release over it and on keyboard activation, so
			' cmdAanvragen_Click runs for either. While the button is disabled, Click is not
			' raised.
			AddHandler Me.cmdAanvragen.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdAanvragen_Click)
			Return
		Else If (connectionId = 562) Then
			' The lbl prefix mixes two types: lbl01 and lbl09 are Labels with Content, while
			' lblVerlofVan and the lbl fields of the tabs below are TextBlocks with Text.
			Me.lblVerlofVan = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 563) Then
			' As with every Click wiring here, setting chkPostPeriodeJN.IsChecked from code
			' does not run chkPostPeriodeJN_Click.
			Me.chkPostPeriodeJN = CType(target, System.Windows.Controls.CheckBox)
			' The CheckBox toggles IsChecked before it raises Click, so chkPostPeriodeJN_Click
			' reads the state after the user's change.
			AddHandler Me.chkPostPeriodeJN.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkPostPeriodeJN_Click)
			Return
		Else If (connectionId = 564) Then
			' The two year tabs are built alike: a TabItem, a ListView, a request column, and
			' the same eight TextBlocks ending in Jaar1 or Jaar2. Only year 1 has colSaldo and
			' lblVerlofType, so code that uses those has no year-2 counterpart to update.
			Me.tabCtrl = CType(target, System.Windows.Controls.TabControl)
			Return
		Else If (connectionId = 565) Then
			' tabCtrl at 564 is followed by tabJaar1 at 565, and the fields under it run to 577.
			' tabJaar2 at 578 begins the second block.
			Me.tabJaar1 = CType(target, System.Windows.Controls.TabItem)
			Return
		Else If (connectionId = 566) Then
			' Two of this ListView's GridViewColumns, colSaldo and celAanvragenJaar1, are
			' connected here as fields.
			Me.lvwVerlofAanvraagJaar1 = CType(target, System.Windows.Controls.ListView)
			Return
		Else If (connectionId = 567) Then
			' GridViewColumn is not a UIElement, so colSaldo has no Visibility. Code that hides
			' the column has to set its Width to 0 or remove it from the GridView's Columns.
			Me.colSaldo = CType(target, System.Windows.Controls.GridViewColumn)
			Return
		Else If (connectionId = 568) Then
			' celAanvragenJaar1 at 568 is the column counterpart of celAanvragenJaar2 at 580.
			Me.celAanvragenJaar1 = CType(target, System.Windows.Controls.GridViewColumn)
			Return
		Else If (connectionId = 569) Then
			' lblVerlofType at 569 is the last extra in tab 1, so the eight shared TextBlocks
			' start at 570.
			Me.lblVerlofType = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 570) Then
			' Each TextBlock from 570 to 577 has a Jaar2 twin exactly 11 ids later, in the same
			' order. lblRechtHuidigJaar1 at 570 pairs with lblRechtHuidigJaar2 at 581, and
			' lblVirtueelSaldoHuidigJaar1 at 577 with its twin at 588.
			Me.lblRechtHuidigJaar1 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 571) Then
			Me.lblSaldoHuidigJaar1 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 572) Then
			Me.lblUrenInAanvraagJaar1 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 573) Then
			' lblSaldoVirtueelJaar1 (573) and lblVirtueelSaldoHuidigJaar1 (577) hold the same two
			' words in opposite order but are separate TextBlocks, so writing to one leaves the
			' other unchanged.
			Me.lblSaldoVirtueelJaar1 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 574) Then
			' lblJaar1 at 574 sits in the middle of the eight, and its twin lblJaar2 is at 585.
			Me.lblJaar1 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 575) Then
			Me.lblOpgenomenHuidigJaar1 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 576) Then
			' This field starts with lb, not lbl, in both years (lbGeplandHuidigJaar1 and
			' lbGeplandHuidigJaar2), so a search for lblGepland finds neither.
			Me.lbGeplandHuidigJaar1 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 577) Then
			Me.lblVirtueelSaldoHuidigJaar1 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 578) Then
			' tabJaar2 at 578 comes 13 ids after tabJaar1. Tab 1's block spans 13 ids (565 to 577)
			' because it holds colSaldo and lblVerlofType, and tab 2's spans 11 (578 to 588).
			Me.tabJaar2 = CType(target, System.Windows.Controls.TabItem)
			Return
		Else If (connectionId = 579) Then
			' lvwVerlofAanvraagJaar2 at 579 pairs with lvwVerlofAanvraagJaar1 at 566. Its only
			' connected column is celAanvragenJaar2.
			Me.lvwVerlofAanvraagJaar2 = CType(target, System.Windows.Controls.ListView)
			Return
		Else If (connectionId = 580) Then
			Me.celAanvragenJaar2 = CType(target, System.Windows.Controls.GridViewColumn)
			Return
		Else If (connectionId = 581) Then
			Me.lblRechtHuidigJaar2 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 582) Then
			Me.lblSaldoHuidigJaar2 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 583) Then
			Me.lblUrenInAanvraagJaar2 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 584) Then
			Me.lblSaldoVirtueelJaar2 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 585) Then
			Me.lblJaar2 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 586) Then
			Me.lblOpgenomenHuidigJaar2 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 587) Then
			Me.lbGeplandHuidigJaar2 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 588) Then
			' lblVirtueelSaldoHuidigJaar2 closes tab 2's block at 588 = 577 + 11.
			Me.lblVirtueelSaldoHuidigJaar2 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 589) Then
			' txtOmschrijving is a TextBox, so the user can change its Text. No TextChanged or
			' other handler is wired for it here.
			Me.txtOmschrijving = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 590) Then
			' txtInfoTekst_Copy40 is a TextBlock. It and txtInfoTekst_Copy26 at 603 are the two
			' fields of that name family connected here.
			Me.txtInfoTekst_Copy40 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 591) Then
			' optAlleUren and optVerlofUren both raise optAlleUren_Click. The handler runs for
			' either button and must read sender or IsChecked to know which view was chosen.
			Me.optAlleUren = CType(target, System.Windows.Controls.RadioButton)
			' optAlleUren and optVerlofUren share one method through separate delegate instances.
			' A click on the already selected button still raises Click, so optAlleUren_Click can
			' run when the choice has not changed.
			AddHandler Me.optAlleUren.Click, New System.Windows.RoutedEventHandler(AddressOf Me.optAlleUren_Click)
			Return
		Else If (connectionId = 592) Then
			Me.optVerlofUren = CType(target, System.Windows.Controls.RadioButton)
			AddHandler Me.optVerlofUren.Click, New System.Windows.RoutedEventHandler(AddressOf Me.optAlleUren_Click)
			Return
		Else If (connectionId = 593) Then
			' txtWeekInfo_Copy at 593 is a TextBlock, connected just before grdContractUren.
			Me.txtWeekInfo_Copy = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 594) Then
			' grdContractUren at 594 precedes txtFunctie and the contract-hour fields at 596 to
			' 612.
			Me.grdContractUren = CType(target, System.Windows.Controls.Grid)
			Return
		Else If (connectionId = 595) Then
			' txtFunctie is a TextBlock at 595. txtFunctie_Copy and txtFunctie_Copy1 follow the
			' hour rows at 613 and 614.
			Me.txtFunctie = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 596) Then
			' The seven contract-hour boxes of each week row are connected in the order Ma,
			' Zo, Za, Vr, Do, Wo, Di, and the row's total TextBlock follows. Connection order
			' is therefore not day order, and the boxes have to be addressed by name, not by
			' position.
			Me.txtMaEven = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 597) Then
			' These are TextBoxes, so the user can type any characters into them. Nothing in this
			' method restricts input or wires TextChanged, so a sum written to
			' txtTotaalWerkweekEven depends on parsing done by the code that computes it.
			Me.txtZoEven = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 598) Then
			Me.txtZaEven = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 599) Then
			Me.txtVrEven = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 600) Then
			Me.txtDoEven = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 601) Then
			Me.txtWoEven = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 602) Then
			' txtDiEven at 602 is the seventh and last Even box, six ids after txtMaEven.
			Me.txtDiEven = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 603) Then
			' txtInfoTekst_Copy26, a TextBlock at 603, sits between the last Even box (602) and
			' txtTotaalWerkweekEven (604). The Even row's total is therefore two ids after its
			' seventh box, while the Oneven total comes right after txtDiOneven.
			Me.txtInfoTekst_Copy26 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 604) Then
			' txtTotaalWerkweekEven is a TextBlock, so the user cannot edit the shown total.
			Me.txtTotaalWerkweekEven = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 605) Then
			' The Oneven row repeats the Even row's order: Ma, Zo, Za, Vr, Do, Wo, Di, then
			' txtTotaalWerkweekOneven.
			Me.txtMaOneven = CType(target, System.Windows.Controls.TextBox)
			' Each Oneven box has an id 9 higher than its Even twin: txtMaEven 596 goes with
			' txtMaOneven 605, and txtDiEven 602 with txtDiOneven 611.
			Return
		Else If (connectionId = 606) Then
			Me.txtZoOneven = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 607) Then
			Me.txtZaOneven = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 608) Then
			Me.txtVrOneven = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 609) Then
			Me.txtDoOneven = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 610) Then
			Me.txtWoOneven = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 611) Then
			Me.txtDiOneven = CType(target, System.Windows.Controls.TextBox)
			Return
		Else If (connectionId = 612) Then
			' txtTotaalWerkweekOneven at 612 is 8 ids after txtTotaalWerkweekEven at 604, one
			' fewer than the box offset because the Oneven row has no TextBlock between its boxes
			' and its total.
			Me.txtTotaalWerkweekOneven = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 613) Then
			' txtFunctie_Copy (613) and txtFunctie_Copy1 (614) are the last stored fields. The two
			' ids after them attach handlers only.
			Me.txtFunctie_Copy = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 614) Then
			Me.txtFunctie_Copy1 = CType(target, System.Windows.Controls.TextBlock)
			Return
		Else If (connectionId = 615) Then
			' Ids 615 and 616 are IconButtons that are not stored in any field. The cast only
			' serves to attach Click, so no code can reach these two buttons by name. frmClose
			' and frmHelp are their only hooks.
			AddHandler CType(target, BRANODEX.Controls.IconButton).Click, New System.Windows.RoutedEventHandler(AddressOf Me.frmClose)
			' frmClose is used as a RoutedEventHandler, so it must take a sender and
			' RoutedEventArgs. It runs only when this button is clicked, not on any window event.
			Return
		Else If (connectionId = 616) Then
			' frmHelp likewise runs only from the IconButton with id 616. If that element's type
			' changed in the markup, this cast would throw during loading and the help handler
			' would never be attached.
			AddHandler CType(target, BRANODEX.Controls.IconButton).Click, New System.Windows.RoutedEventHandler(AddressOf Me.frmHelp)
			Return
		End If
		' Every id matched above returns before this line. Only an id with no branch here,
		' such as 2 to 7 or anything above 616, reaches it and sets _contentLoaded.
		Me._contentLoaded = True
	End Sub

End Class
