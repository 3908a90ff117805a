Partial Public Class SickLeavePlanningWindow
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)>  _
    Public Sub Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
        If (connectionId = 1) Then
            Me.frmZiekteverlofPlannen = CType(target,SickLeavePlanningWindow)
            AddHandler Me.frmZiekteverlofPlannen.ContentRendered, New System.EventHandler(AddressOf Me.frmVerlofAanvragen_ContentRendered)
            AddHandler Me.frmZiekteverlofPlannen.Closing, New System.ComponentModel.CancelEventHandler(AddressOf Me.frmVerlofAanvragen_Closing)
            Return
        End If
        If (connectionId = 8) Then
            Me.LayoutRoot = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 9) Then
            Me.dHeader = CType(target,BRANODEX.CompositeControls.DialogHeader)
            Return
        End If
        If (connectionId = 10) Then
            Me.txtNaam = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 11) Then
            Me.scrollKalender = CType(target,System.Windows.Controls.ScrollViewer)
            Return
        End If
        If (connectionId = 12) Then
            Me.grdMaanden = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 13) Then
            Me.grd01 = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 14) Then
            Me.wrap01 = CType(target,System.Windows.Controls.WrapPanel)
            Return
        End If
        If (connectionId = 15) Then
            Me.chkMa011 = CType(target,System.Windows.Controls.CheckBox)
            AddHandler Me.chkMa011.Click, New System.Windows.RoutedEventHandler(AddressOf Me.chkMaJan1_Click)
            Return
        End If
        If (connectionId = 16) Then
            Me.chkMa012 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 17) Then
            Me.chkMa013 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 18) Then
            Me.chkMa014 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 19) Then
            Me.chkMa015 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 20) Then
            Me.chkMa016 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 21) Then
            Me.chkMa017 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 22) Then
            Me.chkMa018 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 23) Then
            Me.chkMa019 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 24) Then
            Me.chkMa0110 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 25) Then
            Me.chkMa0111 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 26) Then
            Me.chkMa0112 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 27) Then
            Me.chkMa0113 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 28) Then
            Me.chkMa0114 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 29) Then
            Me.chkMa0115 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 30) Then
            Me.chkMa0116 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 31) Then
            Me.chkMa0117 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 32) Then
            Me.chkMa0118 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 33) Then
            Me.chkMa0119 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 34) Then
            Me.chkMa0120 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 35) Then
            Me.chkMa0121 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 36) Then
            Me.chkMa0122 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 37) Then
            Me.chkMa0123 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 38) Then
            Me.chkMa0124 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 39) Then
            Me.chkMa0125 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 40) Then
            Me.chkMa0126 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 41) Then
            Me.chkMa0127 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 42) Then
            Me.chkMa0128 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 43) Then
            Me.chkMa0129 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 44) Then
            Me.chkMa0130 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 45) Then
            Me.chkMa0131 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 46) Then
            Me.chkMa0132 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 47) Then
            Me.chkMa0133 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 48) Then
            Me.chkMa0134 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 49) Then
            Me.chkMa0135 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 50) Then
            Me.chkMa0136 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 51) Then
            Me.chkMa0137 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 52) Then
            Me.chkMa0138 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 53) Then
            Me.chkMa0139 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 54) Then
            Me.chkMa0140 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 55) Then
            Me.chkMa0141 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 56) Then
            Me.chkMa0142 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 57) Then
            Me.lbl01 = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 58) Then
            Me.Section2Grid = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 59) Then
            Me.wrap02 = CType(target,System.Windows.Controls.WrapPanel)
            Return
        End If
        If (connectionId = 60) Then
            Me.Section2Check1 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 61) Then
            Me.Section2Check2 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 62) Then
            Me.Section2Check3 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 63) Then
            Me.Section2Check4 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 64) Then
            Me.Section2Check5 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 65) Then
            Me.Section2Check6 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 66) Then
            Me.Section2Check7 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 67) Then
            Me.Section2Check8 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 68) Then
            Me.Section2Check9 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 69) Then
            Me.Section2Check10 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 70) Then
            Me.Section2Check11 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 71) Then
            Me.Section2Check12 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 72) Then
            Me.Section2Check13 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 73) Then
            Me.Section2Check14 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 74) Then
            Me.Section2Check15 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 75) Then
            Me.Section2Check16 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 76) Then
            Me.Section2Check17 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 77) Then
            Me.Section2Check18 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 78) Then
            Me.Section2Check19 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 79) Then
            Me.Section2Check20 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 80) Then
            Me.Section2Check21 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 81) Then
            Me.Section2Check22 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 82) Then
            Me.Section2Check23 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 83) Then
            Me.Section2Check24 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 84) Then
            Me.Section2Check25 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 85) Then
            Me.Section2Check26 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 86) Then
            Me.Section2Check27 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 87) Then
            Me.Section2Check28 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 88) Then
            Me.Section2Check29 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 89) Then
            Me.Section2Check30 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 90) Then
            Me.Section2Check31 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 91) Then
            Me.Section2Check32 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 92) Then
            Me.Section2Check33 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 93) Then
            Me.Section2Check34 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 94) Then
            Me.Section2Check35 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 95) Then
            Me.Section2Check36 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 96) Then
            Me.Section2Check37 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 97) Then
            Me.Section2Check38 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 98) Then
            Me.Section2Check39 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 99) Then
            Me.Section2Check40 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 100) Then
            Me.Section2Check41 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 101) Then
            Me.Section2Check42 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 102) Then
            Me.Section2Label = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 103) Then
            Me.Section3Grid = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 104) Then
            Me.wrap03 = CType(target,System.Windows.Controls.WrapPanel)
            Return
        End If
        If (connectionId = 105) Then
            Me.Section3Check1 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 106) Then
            Me.Section3Check2 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 107) Then
            Me.Section3Check3 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 108) Then
            Me.Section3Check4 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 109) Then
            Me.Section3Check5 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 110) Then
            Me.Section3Check6 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 111) Then
            Me.Section3Check7 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 112) Then
            Me.Section3Check8 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 113) Then
            Me.Section3Check9 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 114) Then
            Me.Section3Check10 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 115) Then
            Me.Section3Check11 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 116) Then
            Me.Section3Check12 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 117) Then
            Me.Section3Check13 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 118) Then
            Me.Section3Check14 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 119) Then
            Me.Section3Check15 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 120) Then
            Me.Section3Check16 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 121) Then
            Me.Section3Check17 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 122) Then
            Me.Section3Check18 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 123) Then
            Me.Section3Check19 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 124) Then
            Me.Section3Check20 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 125) Then
            Me.Section3Check21 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 126) Then
            Me.Section3Check22 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 127) Then
            Me.Section3Check23 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 128) Then
            Me.Section3Check24 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 129) Then
            Me.Section3Check25 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 130) Then
            Me.Section3Check26 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 131) Then
            Me.Section3Check27 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 132) Then
            Me.Section3Check28 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 133) Then
            Me.Group03Option29 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 134) Then
            Me.Group03Option30 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 135) Then
            Me.Group03Option31 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 136) Then
            Me.Group03Option32 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 137) Then
            Me.Group03Option33 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 138) Then
            Me.Group03Option34 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 139) Then
            Me.Group03Option35 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 140) Then
            Me.Group03Option36 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 141) Then
            Me.Group03Option37 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 142) Then
            Me.Group03Option38 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 143) Then
            Me.Group03Option39 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 144) Then
            Me.Group03Option40 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 145) Then
            Me.Group03Option41 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 146) Then
            Me.Group03Option42 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 147) Then
            Me.Group03Label = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 148) Then
            Me.Group04Grid = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 149) Then
            Me.wrap04 = CType(target,System.Windows.Controls.WrapPanel)
            Return
        End If
        If (connectionId = 150) Then
            Me.Group04Option1 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 151) Then
            Me.Group04Option2 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 152) Then
            Me.Group04Option3 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 153) Then
            Me.Group04Option4 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 154) Then
            Me.Group04Option5 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 155) Then
            Me.Group04Option6 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 156) Then
            Me.Group04Option7 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 157) Then
            Me.Group04Option8 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 158) Then
            Me.Group04Option9 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 159) Then
            Me.Group04Option10 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 160) Then
            Me.Group04Option11 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 161) Then
            Me.Group04Option12 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 162) Then
            Me.Group04Option13 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 163) Then
            Me.Group04Option14 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 164) Then
            Me.Group04Option15 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 165) Then
            Me.Group04Option16 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 166) Then
            Me.Group04Option17 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 167) Then
            Me.Group04Option18 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 168) Then
            Me.Group04Option19 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 169) Then
            Me.Group04Option20 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 170) Then
            Me.Group04Option21 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 171) Then
            Me.Group04Option22 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 172) Then
            Me.Group04Option23 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 173) Then
            Me.Group04Option24 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 174) Then
            Me.Group04Option25 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 175) Then
            Me.Group04Option26 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 176) Then
            Me.Group04Option27 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 177) Then
            Me.Group04Option28 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 178) Then
            Me.Group04Option29 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 179) Then
            Me.Group04Option30 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 180) Then
            Me.Group04Option31 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 181) Then
            Me.Group04Option32 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 182) Then
            Me.Group04Option33 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 183) Then
            Me.Group04Option34 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 184) Then
            Me.Group04Option35 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 185) Then
            Me.Group04Option36 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 186) Then
            Me.Group04Option37 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 187) Then
            Me.Group04Option38 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 188) Then
            Me.Group04Option39 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 189) Then
            Me.Group04Option40 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 190) Then
            Me.Group04Option41 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 191) Then
            Me.Group04Option42 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 192) Then
            Me.Group04Label = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 193) Then
            Me.Group05Grid = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 194) Then
            Me.wrap05 = CType(target,System.Windows.Controls.WrapPanel)
            Return
        End If
        If (connectionId = 195) Then
            Me.Group05Option1 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 196) Then
            Me.Group05Option2 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 197) Then
            Me.Group05Option3 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 198) Then
            Me.Group05Option4 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 199) Then
            Me.Group05Option5 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 200) Then
            Me.Group05Option6 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 201) Then
            Me.Group05Option7 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 202) Then
            Me.Group05Option8 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 203) Then
            Me.Group05Option9 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 204) Then
            Me.Group05Option10 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 205) Then
            Me.Group05Option11 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 206) Then
            Me.Group05Option12 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 207) Then
            Me.Group05Option13 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 208) Then
            Me.Group05Item14Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 209) Then
            Me.Group05Item15Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 210) Then
            Me.Group05Item16Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 211) Then
            Me.Group05Item17Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 212) Then
            Me.Group05Item18Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 213) Then
            Me.Group05Item19Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 214) Then
            Me.Group05Item20Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 215) Then
            Me.Group05Item21Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 216) Then
            Me.Group05Item22Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 217) Then
            Me.Group05Item23Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 218) Then
            Me.Group05Item24Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 219) Then
            Me.Group05Item25Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 220) Then
            Me.Group05Item26Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 221) Then
            Me.Group05Item27Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 222) Then
            Me.Group05Item28Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 223) Then
            Me.Group05Item29Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 224) Then
            Me.Group05Item30Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 225) Then
            Me.Group05Item31Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 226) Then
            Me.Group05Item32Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 227) Then
            Me.Group05Item33Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 228) Then
            Me.Group05Item34Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 229) Then
            Me.Group05Item35Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 230) Then
            Me.Group05Item36Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 231) Then
            Me.Group05Item37Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 232) Then
            Me.Group05Item38Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 233) Then
            Me.Group05Item39Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 234) Then
            Me.Group05Item40Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 235) Then
            Me.Group05Item41Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 236) Then
            Me.Group05Item42Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 237) Then
            Me.Group05Label = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 238) Then
            Me.Group06Grid = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 239) Then
            Me.wrap06 = CType(target,System.Windows.Controls.WrapPanel)
            Return
        End If
        If (connectionId = 240) Then
            Me.Group06Item1Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 241) Then
            Me.Group06Item2Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 242) Then
            Me.Group06Item3Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 243) Then
            Me.Group06Item4Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 244) Then
            Me.Group06Item5Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 245) Then
            Me.Group06Item6Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 246) Then
            Me.Group06Item7Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 247) Then
            Me.Group06Item8Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 248) Then
            Me.Group06Item9Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 249) Then
            Me.Group06Item10Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 250) Then
            Me.Group06Item11Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 251) Then
            Me.Group06Item12Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 252) Then
            Me.Group06Item13Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 253) Then
            Me.Group06Item14Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 254) Then
            Me.Group06Item15Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 255) Then
            Me.Group06Item16Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 256) Then
            Me.Group06Item17Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 257) Then
            Me.Group06Item18Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 258) Then
            Me.Group06Item19Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 259) Then
            Me.Group06Item20Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 260) Then
            Me.Group06Item21Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 261) Then
            Me.Group06Item22Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 262) Then
            Me.Group06Item23Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 263) Then
            Me.Group06Item24Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 264) Then
            Me.Group06Item25Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 265) Then
            Me.Group06Item26Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 266) Then
            Me.Group06Item27Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 267) Then
            Me.Group06Item28Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 268) Then
            Me.Group06Item29Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 269) Then
            Me.Group06Item30Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 270) Then
            Me.Group06Item31Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 271) Then
            Me.Group06Item32Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 272) Then
            Me.Group06Item33Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 273) Then
            Me.Group06Item34Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 274) Then
            Me.Group06Item35Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 275) Then
            Me.Group06Item36Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 276) Then
            Me.Group06Item37Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 277) Then
            Me.Group06Item38Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 278) Then
            Me.Group06Item39Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 279) Then
            Me.Group06Item40Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 280) Then
            Me.Group06Item41Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 281) Then
            Me.Group06Item42Check = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 282) Then
            Me.Section06Label = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 283) Then
            Me.Section07Grid = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 284) Then
            Me.wrap07 = CType(target,System.Windows.Controls.WrapPanel)
            Return
        End If
        If (connectionId = 285) Then
            Me.Section07Check01 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 286) Then
            Me.Section07Check02 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 287) Then
            Me.Section07Check03 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 288) Then
            Me.Section07Check04 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 289) Then
            Me.Section07Check05 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 290) Then
            Me.Section07Check06 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 291) Then
            Me.Section07Check07 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 292) Then
            Me.Section07Check08 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 293) Then
            Me.Section07Check09 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 294) Then
            Me.Section07Check10 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 295) Then
            Me.Section07Check11 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 296) Then
            Me.Section07Check12 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 297) Then
            Me.Section07Check13 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 298) Then
            Me.Section07Check14 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 299) Then
            Me.Section07Check15 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 300) Then
            Me.Section07Check16 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 301) Then
            Me.Section07Check17 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 302) Then
            Me.Section07Check18 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 303) Then
            Me.Section07Check19 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 304) Then
            Me.Section07Check20 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 305) Then
            Me.Section07Check21 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 306) Then
            Me.Section07Check22 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 307) Then
            Me.Section07Check23 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 308) Then
            Me.Section07Check24 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 309) Then
            Me.Section07Check25 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 310) Then
            Me.Section07Check26 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 311) Then
            Me.Section07Check27 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 312) Then
            Me.Section07Check28 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 313) Then
            Me.Section07Check29 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 314) Then
            Me.Section07Check30 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 315) Then
            Me.Section07Check31 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 316) Then
            Me.Section07Check32 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 317) Then
            Me.Section07Check33 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 318) Then
            Me.Section07Check34 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 319) Then
            Me.Section07Check35 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 320) Then
            Me.Section07Check36 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 321) Then
            Me.Section07Check37 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 322) Then
            Me.Section07Check38 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 323) Then
            Me.Section07Check39 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 324) Then
            Me.Section07Check40 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 325) Then
            Me.Section07Check41 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 326) Then
            Me.Section07Check42 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 327) Then
            Me.Section07Label = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 328) Then
            Me.Section08Grid = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 329) Then
            Me.wrap08 = CType(target,System.Windows.Controls.WrapPanel)
            Return
        End If
        If (connectionId = 330) Then
            Me.Section08Check01 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 331) Then
            Me.Section08Check02 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 332) Then
            Me.Section08Check03 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 333) Then
            Me.Section08Check04 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 334) Then
            Me.Section08Check05 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 335) Then
            Me.Section08Check06 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 336) Then
            Me.Section08Check07 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 337) Then
            Me.Section08Check08 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 338) Then
            Me.Section08Check09 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 339) Then
            Me.Section08Check10 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 340) Then
            Me.Section08Check11 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 341) Then
            Me.Section08Check12 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 342) Then
            Me.Section08Check13 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 343) Then
            Me.Section08Check14 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 344) Then
            Me.Section08Check15 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 345) Then
            Me.Section08Check16 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 346) Then
            Me.Section08Check17 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 347) Then
            Me.Section08Check18 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 348) Then
            Me.Section08Check19 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 349) Then
            Me.Section08Check20 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 350) Then
            Me.Section08Check21 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 351) Then
            Me.Section08Check22 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 352) Then
            Me.Section08Check23 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 353) Then
            Me.Section08Check24 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 354) Then
            Me.Section08Check25 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 355) Then
            Me.Section08Check26 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 356) Then
            Me.Section08Check27 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 357) Then
            Me.Group08Check0828 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 358) Then
            Me.Group08Check0829 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 359) Then
            Me.Group08Check0830 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 360) Then
            Me.Group08Check0831 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 361) Then
            Me.Group08Check0832 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 362) Then
            Me.Group08Check0833 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 363) Then
            Me.Group08Check0834 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 364) Then
            Me.Group08Check0835 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 365) Then
            Me.Group08Check0836 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 366) Then
            Me.Group08Check0837 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 367) Then
            Me.Group08Check0838 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 368) Then
            Me.Group08Check0839 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 369) Then
            Me.Group08Check0840 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 370) Then
            Me.Group08Check0841 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 371) Then
            Me.Group08Check0842 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 372) Then
            Me.Group08Label = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 373) Then
            Me.Group09Grid = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 374) Then
            Me.wrap09 = CType(target,System.Windows.Controls.WrapPanel)
            Return
        End If
        If (connectionId = 375) Then
            Me.Group09Check091 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 376) Then
            Me.Group09Check092 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 377) Then
            Me.Group09Check093 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 378) Then
            Me.Group09Check094 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 379) Then
            Me.Group09Check095 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 380) Then
            Me.Group09Check096 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 381) Then
            Me.Group09Check097 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 382) Then
            Me.Group09Check098 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 383) Then
            Me.Group09Check099 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 384) Then
            Me.Group09Check0910 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 385) Then
            Me.Group09Check0911 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 386) Then
            Me.Group09Check0912 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 387) Then
            Me.Group09Check0913 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 388) Then
            Me.Group09Check0914 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 389) Then
            Me.Group09Check0915 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 390) Then
            Me.Group09Check0916 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 391) Then
            Me.Group09Check0917 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 392) Then
            Me.Group09Check0918 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 393) Then
            Me.Group09Check0919 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 394) Then
            Me.Group09Check0920 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 395) Then
            Me.Group09Check0921 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 396) Then
            Me.Group09Check0922 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 397) Then
            Me.Group09Check0923 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 398) Then
            Me.Group09Check0924 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 399) Then
            Me.Group09Check0925 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 400) Then
            Me.Group09Check0926 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 401) Then
            Me.Group09Check0927 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 402) Then
            Me.Group09Check0928 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 403) Then
            Me.Group09Check0929 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 404) Then
            Me.Group09Check0930 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 405) Then
            Me.Group09Check0931 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 406) Then
            Me.Group09Check0932 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 407) Then
            Me.Group09Check0933 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 408) Then
            Me.Group09Check0934 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 409) Then
            Me.Group09Check0935 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 410) Then
            Me.Group09Check0936 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 411) Then
            Me.Group09Check0937 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 412) Then
            Me.Group09Check0938 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 413) Then
            Me.Group09Check0939 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 414) Then
            Me.Group09Check0940 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 415) Then
            Me.Group09Check0941 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 416) Then
            Me.Group09Check0942 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 417) Then
            Me.Group09Label = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 418) Then
            Me.Group10Grid = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 419) Then
            Me.wrap10 = CType(target,System.Windows.Controls.WrapPanel)
            Return
        End If
        If (connectionId = 420) Then
            Me.Group10Check101 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 421) Then
            Me.Group10Check102 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 422) Then
            Me.Group10Check103 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 423) Then
            Me.Group10Check104 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 424) Then
            Me.Group10Check105 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 425) Then
            Me.Group10Check106 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 426) Then
            Me.Group10Check107 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 427) Then
            Me.Group10Check108 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 428) Then
            Me.Group10Check109 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 429) Then
            Me.Group10Check1010 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 430) Then
            Me.Group10Check1011 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 431) Then
            Me.Group10Check1012 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 432) Then
            Me.FirstGroupCheck1013 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 433) Then
            Me.FirstGroupCheck1014 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 434) Then
            Me.FirstGroupCheck1015 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 435) Then
            Me.FirstGroupCheck1016 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 436) Then
            Me.FirstGroupCheck1017 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 437) Then
            Me.FirstGroupCheck1018 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 438) Then
            Me.FirstGroupCheck1019 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 439) Then
            Me.FirstGroupCheck1020 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 440) Then
            Me.FirstGroupCheck1021 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 441) Then
            Me.FirstGroupCheck1022 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 442) Then
            Me.FirstGroupCheck1023 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 443) Then
            Me.FirstGroupCheck1024 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 444) Then
            Me.FirstGroupCheck1025 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 445) Then
            Me.FirstGroupCheck1026 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 446) Then
            Me.FirstGroupCheck1027 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 447) Then
            Me.FirstGroupCheck1028 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 448) Then
            Me.FirstGroupCheck1029 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 449) Then
            Me.FirstGroupCheck1030 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 450) Then
            Me.FirstGroupCheck1031 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 451) Then
            Me.FirstGroupCheck1032 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 452) Then
            Me.FirstGroupCheck1033 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 453) Then
            Me.FirstGroupCheck1034 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 454) Then
            Me.FirstGroupCheck1035 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 455) Then
            Me.FirstGroupCheck1036 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 456) Then
            Me.FirstGroupCheck1037 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 457) Then
            Me.FirstGroupCheck1038 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 458) Then
            Me.FirstGroupCheck1039 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 459) Then
            Me.FirstGroupCheck1040 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 460) Then
            Me.FirstGroupCheck1041 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 461) Then
            Me.FirstGroupCheck1042 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 462) Then
            Me.HeaderLabel = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 463) Then
            Me.ContentGrid = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 464) Then
            Me.wrap11 = CType(target,System.Windows.Controls.WrapPanel)
            Return
        End If
        If (connectionId = 465) Then
            Me.SecondGroupCheck111 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 466) Then
            Me.SecondGroupCheck112 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 467) Then
            Me.SecondGroupCheck113 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 468) Then
            Me.SecondGroupCheck114 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 469) Then
            Me.SecondGroupCheck115 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 470) Then
            Me.SecondGroupCheck116 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 471) Then
            Me.SecondGroupCheck117 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 472) Then
            Me.SecondGroupCheck118 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 473) Then
            Me.SecondGroupCheck119 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 474) Then
            Me.SecondGroupCheck1110 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 475) Then
            Me.SecondGroupCheck1111 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 476) Then
            Me.SecondGroupCheck1112 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 477) Then
            Me.SecondGroupCheck1113 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 478) Then
            Me.SecondGroupCheck1114 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 479) Then
            Me.SecondGroupCheck1115 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 480) Then
            Me.SecondGroupCheck1116 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 481) Then
            Me.SecondGroupCheck1117 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 482) Then
            Me.SecondGroupCheck1118 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 483) Then
            Me.SecondGroupCheck1119 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 484) Then
            Me.SecondGroupCheck1120 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 485) Then
            Me.SecondGroupCheck1121 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 486) Then
            Me.SecondGroupCheck1122 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 487) Then
            Me.SecondGroupCheck1123 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 488) Then
            Me.SecondGroupCheck1124 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 489) Then
            Me.SecondGroupCheck1125 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 490) Then
            Me.SecondGroupCheck1126 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 491) Then
            Me.SecondGroupCheck1127 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 492) Then
            Me.SecondGroupCheck1128 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 493) Then
            Me.SecondGroupCheck1129 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 494) Then
            Me.SecondGroupCheck1130 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 495) Then
            Me.SecondGroupCheck1131 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 496) Then
            Me.SecondGroupCheck1132 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 497) Then
            Me.SecondGroupCheck1133 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 498) Then
            Me.SecondGroupCheck1134 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 499) Then
            Me.SecondGroupCheck1135 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 500) Then
            Me.SecondGroupCheck1136 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 501) Then
            Me.SecondGroupCheck1137 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 502) Then
            Me.SecondGroupCheck1138 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 503) Then
            Me.SecondGroupCheck1139 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 504) Then
            Me.SecondGroupCheck1140 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 505) Then
            Me.SecondGroupCheck1141 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 506) Then
            Me.chkMa1142 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 507) Then
            Me.lbl11 = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 508) Then
            Me.grd12 = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 509) Then
            Me.wrap12 = CType(target,System.Windows.Controls.WrapPanel)
            Return
        End If
        If (connectionId = 510) Then
            Me.chkMa121 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 511) Then
            Me.chkMa122 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 512) Then
            Me.chkMa123 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 513) Then
            Me.chkMa124 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 514) Then
            Me.chkMa125 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 515) Then
            Me.chkMa126 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 516) Then
            Me.chkMa127 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 517) Then
            Me.chkMa128 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 518) Then
            Me.chkMa129 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 519) Then
            Me.chkMa1210 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 520) Then
            Me.chkMa1211 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 521) Then
            Me.chkMa1212 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 522) Then
            Me.chkMa1213 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 523) Then
            Me.chkMa1214 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 524) Then
            Me.chkMa1215 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 525) Then
            Me.chkMa1216 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 526) Then
            Me.chkMa1217 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 527) Then
            Me.chkMa1218 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 528) Then
            Me.chkMa1219 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 529) Then
            Me.chkMa1220 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 530) Then
            Me.chkMa1221 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 531) Then
            Me.chkMa1222 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 532) Then
            Me.chkMa1223 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 533) Then
            Me.chkMa1224 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 534) Then
            Me.chkMa1225 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 535) Then
            Me.chkMa1226 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 536) Then
            Me.chkMa1227 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 537) Then
            Me.chkMa1228 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 538) Then
            Me.chkMa1229 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 539) Then
            Me.chkMa1230 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 540) Then
            Me.chkMa1231 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 541) Then
            Me.chkMa1232 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 542) Then
            Me.chkMa1233 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 543) Then
            Me.chkMa1234 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 544) Then
            Me.chkMa1235 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 545) Then
            Me.chkMa1236 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 546) Then
            Me.chkMa1237 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 547) Then
            Me.chkMa1238 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 548) Then
            Me.chkMa1239 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 549) Then
            Me.chkMa1240 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 550) Then
            Me.chkMa1241 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 551) Then
            Me.chkMa1242 = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 552) Then
            Me.lbl12 = CType(target,System.Windows.Controls.Label)
            Return
        End If
        If (connectionId = 553) Then
            Me.txtWeekInfo_Copy2 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 554) Then
            Me.cmdAanvragen = CType(target,System.Windows.Controls.Button)
            AddHandler Me.cmdAanvragen.Click, New System.Windows.RoutedEventHandler(AddressOf Me.cmdAanvragen_Click)
            Return
        End If
        If (connectionId = 555) Then
            Me.lblVerlofVan = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 556) Then
            Me.tabCtrl = CType(target,System.Windows.Controls.TabControl)
            Return
        End If
        If (connectionId = 557) Then
            Me.tabJaar1 = CType(target,System.Windows.Controls.TabItem)
            Return
        End If
        If (connectionId = 558) Then
            Me.lvwVerlofAanvraagJaar1 = CType(target,System.Windows.Controls.ListView)
            Return
        End If
        If (connectionId = 559) Then
            Me.celAanvragenJaar1 = CType(target,System.Windows.Controls.GridViewColumn)
            Return
        End If
        If (connectionId = 560) Then
            Me.lblUrenInAanvraagJaar1 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 561) Then
            Me.tabJaar2 = CType(target,System.Windows.Controls.TabItem)
            Return
        End If
        If (connectionId = 562) Then
            Me.lvwVerlofAanvraagJaar2 = CType(target,System.Windows.Controls.ListView)
            Return
        End If
        If (connectionId = 563) Then
            Me.celAanvragenJaar2 = CType(target,System.Windows.Controls.GridViewColumn)
            Return
        End If
        If (connectionId = 564) Then
            Me.lblUrenInAanvraagJaar2 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 565) Then
            Me.txtOmschrijving = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 566) Then
            Me.txtInfoTekst_Copy40 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 567) Then
            AddHandler CType(target,BRANODEX.Controls.IconButton).Click, New System.Windows.RoutedEventHandler(AddressOf Me.frmClose)
            Return
        End If
        If (connectionId = 568) Then
            AddHandler CType(target,BRANODEX.Controls.IconButton).Click, New System.Windows.RoutedEventHandler(AddressOf Me.frmHelp)
            Return
        End If
        If (connectionId = 569) Then
            Me.grdContractUren = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 570) Then
            Me.txtFunctie = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 571) Then
            Me.txtMaEven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 572) Then
            Me.txtZoEven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 573) Then
            Me.txtZaEven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 574) Then
            Me.txtVrEven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 575) Then
            Me.txtDoEven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 576) Then
            Me.txtWoEven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 577) Then
            Me.txtDiEven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 578) Then
            Me.txtInfoTekst_Copy26 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 579) Then
            Me.txtTotaalWerkweekEven = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 580) Then
            Me.txtMaOneven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 581) Then
            Me.txtZoOneven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 582) Then
            Me.txtZaOneven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 583) Then
            Me.txtVrOneven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 584) Then
            Me.txtDoOneven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 585) Then
            Me.txtWoOneven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 586) Then
            Me.txtDiOneven = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 587) Then
            Me.txtTotaalWerkweekOneven = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 588) Then
            Me.txtFunctie_Copy = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 589) Then
            Me.txtFunctie_Copy1 = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 590) Then
            Me.lblInfotekst = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        If (connectionId = 591) Then
            Me.lblInfo = CType(target,System.Windows.Controls.TextBlock)
            Return
        End If
        Me._contentLoaded = True
    End Sub
    
End Class
