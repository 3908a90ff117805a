''' <summary>
''' Lists the documents linked to one record and opens a chosen one with the program registered for
''' its file type. On load it builds two folder paths from the shared subdirectory and pRelId, fills
''' dsDocs with the joined ActDoc and Document rows for pActID sorted by Soort, and shows one line
''' per row. A double-click maps the selected list index back to the same row, so the list and
''' dsDocs must stay in step. Both pRelId and pActID must be set before the form loads.
''' </summary>
Public Class frmDocs

  Public pRelId As String
#Region " Variables "
  Private mActID As String
  Private dsDocs As DataSet
  Private facturenDir As String
  Private polissenDir As String
#End Region
  Private Sub frmDocs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' For example, pSubDir "C:\Data" and pRelId "42" give "C:\Data\Facturen\42".
    facturenDir = TallanoMain.pSubDir & "\Facturen\" & pRelId
    polissenDir = TallanoMain.pSubDir & "\Polissen\" & pRelId
    GetDocs()
    ' GetDocs leaves a "Document" table in place even when the fill throws, so this lookup finds a
    ' table whose count is zero after a failure.
    Dim RowCount As Integer = dsDocs.Tables("Document").Rows.Count
    lstDocs.Items.Clear()

    Dim dr As DataRow

    If RowCount > 0 Then
      For Each dr In dsDocs.Tables("Document").Rows
        lstDocs.Items.Add(dr("Soort") & " - " & dr("Docnaam") & " - " & dr("Omschrijving"))
      Next
      lblAantal.Text = CStr(RowCount) + " document(en) gevonden"
    Else
      lblAantal.Text = "Geen documenten gevonden"
    End If

  End Sub
  Private Function GetDocs() As DataSet
    Dim strSql As String
    strSql = "SELECT ActDoc.DocID,ActDoc.Soort,Document.DocNaam,Document.Omschrijving FROM ActDoc " & _
        "INNER JOIN Document ON ActDoc.DocID = Document.DocID WHERE ActDoc.TallanoID = ?" & _
        " ORDER BY ActDoc.Soort"

    Dim da As New System.Data.OleDb.OleDbDataAdapter(strSql, TallanoMain.Conn1)
    ' OleDb parameters bind by position, so this single value fills the single "?" placeholder
    ' whatever name it is given.
    da.SelectCommand.Parameters.AddWithValue("?", pActID)
    dsDocs = New DataSet
    Try
      da.Fill(dsDocs, "Document")
    Catch ex As Exception
      TallanoMain.Boodschap.Show(ex.ToString)
    End Try
    If dsDocs.Tables("Document") Is Nothing Then dsDocs.Tables.Add("Document")
    Return dsDocs
  End Function
  Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Close()
  End Sub
#Region " Public variables "
  Public Property pActID() As String
    Get
      Return mActID
    End Get
    Set(ByVal Value As String)
      mActID = Value
    End Set
  End Property
#End Region


  Private Sub lstDocs_Doubleclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDocs.DoubleClick
    If lstDocs.SelectedItem Is Nothing Then Exit Sub
    ' The list holds one line per row of Document, in the same order, so the doctype and the file
    ' name come from that row and a hyphen in the description or the name doesn't matter.
    Dim drDoc As DataRow = dsDocs.Tables("Document").Rows(lstDocs.SelectedIndex)
    Dim doctype As String = drDoc("Soort").ToString
    Dim leftStr As String = drDoc("Docnaam").ToString

    Dim sLocation As String
    ' Any Soort other than exactly "Factuur" is looked up in the policy folder.
    If doctype = "Factuur" Then
      sLocation = facturenDir
    Else
      sLocation = polissenDir
    End If
    sLocation = sLocation & "\" & leftStr
    Try
      ' Starting a file path opens it with its associated application; a missing file or one with
      ' no association raises an exception that is shown to the user.
      System.Diagnostics.Process.Start(sLocation)
    Catch ex As Exception
      TallanoMain.Boodschap.Show(ex.ToString)
    End Try
  End Sub

  Private Sub btnBeheer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeheer.Click

    ' Uses the relation held in TallanoMain rather than pRelId, and does nothing when it is empty.
    Dim Relid As String = TallanoMain.pRelatie
    If Relid <> "" Then
      Dim frmBeheerDocs As New frmDocMut
      frmBeheerDocs.pRelId = Relid
      frmBeheerDocs.txtBedrijf.Text = lblBedrijf.Text
      frmBeheerDocs.ShowDialog()
      frmBeheerDocs = Nothing
    End If
  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

End Class
