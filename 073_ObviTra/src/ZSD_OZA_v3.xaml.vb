Partial Public Class LeaveRequestWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents lets handlers in this class attach through Handles clauses on these names.
    ''' Assigning a new control to a field moves those handlers to it, and assigning Nothing
    ''' detaches them. Renaming a field breaks every Handles clause that uses it.
    ''' </summary>
    Friend WithEvents chkMa095 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa096 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa097 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa098 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa099 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Item numbers follow the section number without padding, so after 095 to 099 comes 0910.
    ''' Sorting these names as text puts 0910 to 0942 ahead of 095, so don't rely on name order
    ''' to get item order.
    ''' </summary>
    Friend WithEvents chkMa0910 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0911 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0912 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0913 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0914 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0915 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0916 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0917 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0918 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0919 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0920 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0921 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0922 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0923 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0924 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0925 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0926 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0927 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0928 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0929 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0930 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0931 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0932 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0933 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0934 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0935 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0936 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0937 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0938 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0939 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0940 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0941 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa0942 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Section ten declares a grid and a wrap panel before its checkboxes. These fields only
    ''' hold references and set no parent-child relation between the controls.
    ''' </summary>
    Friend WithEvents grd10 As System.Windows.Controls.Grid
    Friend WithEvents wrap10 As System.Windows.Controls.WrapPanel
    ''' <summary>
    ''' Section ten uses the same unpadded scheme, so 109 is followed by 1010. A name such as
    ''' chkMa101 is told apart from section nine names only by the digits after "Ma".
    ''' </summary>
    Friend WithEvents chkMa101 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa102 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa103 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa104 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa105 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa106 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa107 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa108 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa109 As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Sorted as text, 1010 to 1033 come before 102.
    ''' </summary>
    Friend WithEvents chkMa1010 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1011 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1012 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1013 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1014 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1015 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1016 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1017 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1018 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1019 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1020 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1021 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1022 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1023 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1024 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1025 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1026 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1027 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1028 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1029 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1030 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1031 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1032 As System.Windows.Controls.CheckBox
    Friend WithEvents chkMa1033 As System.Windows.Controls.CheckBox

End Class
