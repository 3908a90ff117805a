Imports System.Windows
Imports System.Windows.Automation
Imports System.Windows.Controls

Partial Public Class ProgressWindow
    Inherits System.Windows.Window
    
    Friend WithEvents wrapJanuari2 As System.Windows.Controls.WrapPanel
    
    Friend WithEvents JanuaryCheckBox1 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox2 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox3 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox4 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox5 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox6 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox7 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox8 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox9 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox10 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox11 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox12 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox13 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox14 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox15 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox16 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox17 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox18 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox19 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox20 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox21 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox22 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox23 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox24 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox25 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox26 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox27 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox28 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox29 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox30 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox31 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox32 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox33 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox34 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox35 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox36 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox37 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox38 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox39 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox40 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox41 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryCheckBox42 As System.Windows.Controls.CheckBox
    
    Friend WithEvents JanuaryLabel As System.Windows.Controls.Label
    
    Friend WithEvents grdFebruari2 As System.Windows.Controls.Grid
    
    Friend WithEvents wrapFebruari2 As System.Windows.Controls.WrapPanel
    
    Friend WithEvents FebruaryCheckBox1 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox2 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox3 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox4 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox5 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox6 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox7 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox8 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox9 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox10 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox11 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox12 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox13 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox14 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox15 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox16 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox17 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox18 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox19 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox20 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox21 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox22 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox23 As System.Windows.Controls.CheckBox
    
    Friend WithEvents FebruaryCheckBox24 As System.Windows.Controls.CheckBox
End Class
