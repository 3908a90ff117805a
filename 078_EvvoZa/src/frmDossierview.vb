Imports System.Data.Odbc
Imports System.IO
Imports BRANODEX.Configuration

''' <summary>
''' 042's dossier view used as a picker: the file last selected in the tree is handed back on closing in
''' pub_sDoorgegevenBestandspad, and its registration (tblDocs) in pub_iDocID when it has one.
''' </summary>
Public Class frmDossierview
    Inherits BRANODEX.File.DocMaker.frmDossierview

    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private sGekozenBestand As String = ""
    Public pub_iDocID As Integer = 0

    Public Sub New()
        Me.AddHandler(TreeViewItem.SelectedEvent, New RoutedEventHandler(AddressOf Item_Selected))
    End Sub

    Private Sub Item_Selected(sender As Object, e As RoutedEventArgs)
        Dim tvi As TreeViewItem = TryCast(e.OriginalSource, TreeViewItem)
        If tvi IsNot Nothing AndAlso tvi.Tag IsNot Nothing AndAlso System.IO.File.Exists(tvi.Tag.ToString) Then sGekozenBestand = tvi.Tag.ToString
    End Sub

    Protected Overrides Sub OnClosed(e As EventArgs)
        MyBase.OnClosed(e)
        If sGekozenBestand = "" Then Exit Sub
        pub_sDoorgegevenBestandspad = sGekozenBestand
        pub_iDocID = GeregistreerdDocID(sGekozenBestand)
    End Sub

    ''' <summary>The Doc_id of the registration of a file (tblDocs holds the shortened folder and the name), 0 if none.</summary>
    Friend Function GeregistreerdDocID(sBestand As String) As Integer
        Using oConn As New OdbcConnection(ConfigService.Current.OdbcConnectionString)
            oConn.Open()
            Using oCmd As New OdbcCommand("SELECT Doc_id FROM tblDocs WHERE Pad = ? AND Naam = ?", oConn)
                oCmd.Parameters.AddWithValue("Pad", PMmisc.SStripFilePath(Path.GetDirectoryName(sBestand)))
                oCmd.Parameters.AddWithValue("Naam", Path.GetFileName(sBestand))
                Dim oDocID As Object = oCmd.ExecuteScalar()
                Return If(oDocID Is Nothing OrElse IsDBNull(oDocID), 0, CInt(oDocID))
            End Using
        End Using
    End Function

End Class
