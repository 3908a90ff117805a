Namespace PM_CalnoTec
''' <summary>
''' Has no members of its own; layout and named fields come from the XAML.
''' </summary>
Public Class frmMsgBox

End Class
End Namespace
