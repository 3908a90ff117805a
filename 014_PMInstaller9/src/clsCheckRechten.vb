' Tests whether a folder is writable by creating Access.txt with DeleteOnClose, which removes the
' file on dispose. Any failure gives False.
Imports System.IO

Public Class clsCheckRechten

#Region "Rechten"

    Public Function HasAccessToWrite(ByVal sFolderPath As String) As Boolean
        Try
            Using fs As FileStream = File.Create(Path.Combine(sFolderPath, "Access.txt"), 1, FileOptions.DeleteOnClose)
            End Using
            Return True
        Catch
            Return False
        End Try
    End Function

#End Region

End Class
