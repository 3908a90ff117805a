Partial Public Class LeaveRequestWindow
	Inherits System.Windows.Window

	''' <summary>
	''' Each field name matches an x:Name in ab.xaml, and renaming one side alone breaks the link.
	''' Group5 has no named Grid or WrapPanel, so only its eight boxes and its label are reachable
	''' here.
	''' </summary>
	Friend WithEvents Group5Option1 As System.Windows.Controls.CheckBox
	Friend WithEvents Group5Option2 As System.Windows.Controls.CheckBox
	Friend WithEvents Group5Option3 As System.Windows.Controls.CheckBox
	Friend WithEvents Group5Option4 As System.Windows.Controls.CheckBox
	Friend WithEvents Group5Option5 As System.Windows.Controls.CheckBox
	Friend WithEvents Group5Option6 As System.Windows.Controls.CheckBox
	Friend WithEvents Group5Option7 As System.Windows.Controls.CheckBox
	Friend WithEvents Group5Option8 As System.Windows.Controls.CheckBox
	''' <summary>
	''' In the vertical WrapPanel this label comes after the Group5 boxes and before Group6Grid, so
	''' on screen it sits directly above the Group6 options.
	''' </summary>
	Friend WithEvents Group5Label As System.Windows.Controls.Label
	''' <summary>
	''' Group6Option1 to Group6Option42 have no content in the markup, so they show no caption text.
	''' </summary>
	Friend WithEvents Group6Grid As System.Windows.Controls.Grid
	Friend WithEvents wrap06 As System.Windows.Controls.WrapPanel
	Friend WithEvents Group6Option1 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option2 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option3 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option4 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option5 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option6 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option7 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option8 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option9 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option10 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option11 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option12 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option13 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option14 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option15 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option16 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option17 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option18 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option19 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option20 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option21 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option22 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option23 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option24 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option25 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option26 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option27 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option28 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option29 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option30 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option31 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option32 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option33 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option34 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option35 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option36 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option37 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option38 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option39 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option40 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option41 As System.Windows.Controls.CheckBox
	Friend WithEvents Group6Option42 As System.Windows.Controls.CheckBox
	''' <summary>
	''' Like Group5Label, this label comes after its own group's boxes and sits directly above
	''' Group7Grid on screen.
	''' </summary>
	Friend WithEvents Group6Label As System.Windows.Controls.Label
	Friend WithEvents Group7Grid As System.Windows.Controls.Grid
	Friend WithEvents wrap07 As System.Windows.Controls.WrapPanel
	''' <summary>
	''' The markup binds IsEnabled of Group7Option2 to Group7Option7 to this box's IsChecked.
	''' Unticking it disables them, but WPF leaves their IsChecked unchanged, so a sub-option ticked
	''' earlier still reads True while greyed out.
	''' </summary>
	Friend WithEvents Group7Option1 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option2 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option3 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option4 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option5 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option6 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option7 As System.Windows.Controls.CheckBox
	''' <summary>
	''' Group7Option8 onward have no binding and stay enabled whatever Group7Option1 is.
	''' </summary>
	Friend WithEvents Group7Option8 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option9 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option10 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option11 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option12 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option13 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option14 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option15 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option16 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option17 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option18 As System.Windows.Controls.CheckBox
	Friend WithEvents Group7Option19 As System.Windows.Controls.CheckBox

End Class
