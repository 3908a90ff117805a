''' <summary>
''' Typed DataSet dsTabel1: the yearly table frmTabel.pTabel holds; no caller reads a table of it.
''' </summary>
Partial Public Class dsTabel1
    Inherits DataSet

    Public Sub New()
        DataSetName = "dsTabel1"
    End Sub
End Class
