' Builds a per-year Excel overview showing which work codes are recorded for each checked client
' in the progress grid. JaarOverzichtAlleWerkzaamheden_Excel makes one column per work code and
' one row per checked client. It then marks an X wherever tblProgress holds that work for the
' selected year, and drops the key column. Create__Excel_Stream renders the finished table as an
' HTML grid into a .xls file and opens it with the associated application. WriteToExcelRange is a
' separate helper for writing straight into an Excel interop range.
Imports PM.DataAccessLayer
Imports BRANODEX.Services
Imports BRANODEX.Configuration
Imports BRANODEX.CompositeControls
Imports PM.Classes
Imports System.Windows.Controls
Imports System.Windows.Input
Partial Public Class ProgressReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Writes a typed value so Excel stores a real date rather than text whenever the string parses
    ''' as a date under the current culture. Missing.Value fills the optional data-type argument of
    ''' Range.Value.
    ''' </summary>
    Private Sub WriteToExcelRange(ByVal rng As Microsoft.Office.Interop.Excel.Range, sValue As String)
        Dim dt As DateTime
        If DateTime.TryParse(sValue, dt) Then
            rng.Value(System.Reflection.Missing.Value) = dt
        Else
            rng.Value(System.Reflection.Missing.Value) = sValue
        End If

    End Sub

    Private Sub CmdOverzichtAlleWerkzaamheden_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        JaarOverzichtAlleWerkzaamheden_Excel()
    End Sub

    Private Sub JaarOverzichtAlleWerkzaamheden_Excel()
        'check er is minimaal 1 klant aangevinkt
        If CountSelectedRegels() = 0 Then
            PMmisc.msgBoxError("U hebt geen selectie gemaakt!" & Environment.NewLine & Environment.NewLine & "De procedure is afgebroken.", "", Nothing)
            Exit Sub
        End If
        ' Sets the wait cursor on this window and globally through Mouse.OverrideCursor, and both
        ' are reset at the end.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Dim frmMsgBox As New frmMsgBox
        frmMsgBox.txtMsg.Text = "Bezig met initialisatie van MS Excel sheet..."
        frmMsgBox.txtProcedureInfo.Text = "De applicatie exporteert het gevraagde overzicht naar MS Excel"
        frmMsgBox.Show()
        ' Lets the progress box paint before the database and export work blocks the UI thread.
        PMmisc.DoEvents()

        ' The selected combo item's Content must be a numeric year string, or CInt throws here,
        ' before the Try.
        Dim iSelJaar As Integer = CInt(DirectCast(cmbJaarTab3.SelectedItem, ComboBoxItem).Content.ToString)
        Dim sTitel As String = "Overzicht voortgangswerkzaamheden over " & iSelJaar.ToString

        'opzet van de kolommen
        Dim dt As New DataTable
        Try
            dt.Columns.Add("RelatieID")
            dt.Columns.Add("Zoekcode")
            dt.Columns.Add("Bedrijfsnaam")

            'hier komen alle beschikbare werkzaamheden als colums in
            Dim sSQL As String = " SELECT tblVoortgangsControle.Werkcode, tblWerkcodes.Omschrijving FROM tblVoortgangsControle LEFT JOIN tblWerkcodes ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode ORDER BY tblVoortgangsControle.Werkcode"
            Dim sWerkcodeFromDBA As String = ""
            Dim dtWerkzaamheden As New DataTable
            PMdb.GetData(sSQL, dtWerkzaamheden)
            If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))
            For Each dr As DataRow In dtWerkzaamheden.Rows
                sWerkcodeFromDBA = dr.Item("Werkcode").ToString
                ' A Werkcode repeated in the query result makes Columns.Add throw, which ends the
                ' export at the outer Catch with an error message.
                dt.Columns.Add(sWerkcodeFromDBA, Type.GetType("System.String"))
            Next
            dt.AcceptChanges()

            'ophalen van relaties kan alleen via Aangevinkt=true
            Dim sKlanten As String = " AND tblProgress.RelatieID In ("
            ' Maps each RelatieID, as a string, to its row in dt, so the marking loop can reach a
            ' client's row directly.
            Dim colKlantPositieInDTable As New Hashtable

            For Each dr As DataRow In PMdtVoortgangsKlantenTab3.Select("Aangevinkt=True")
                sKlanten = sKlanten & CInt(dr.Item("RelatieID")) & ","
                Dim dr2 As DataRow = dt.NewRow
                dr2.Item("RelatieID") = CInt(dr.Item("RelatieID"))
                dr2.Item("Zoekcode") = dr.Item("Zoekcode")
                dr2.Item("BedrijfsNaam") = dr.Item("BedrijfsNaam")
                dt.Rows.Add(dr2)
                Dim sKey As String = dr.Item("RelatieID").ToString
                ' If a RelatieID is checked twice, Add throws and the error is swallowed. The
                ' first row stays mapped and receives the marks, while the second row is exported
                ' without any marks.
                Try
                    colKlantPositieInDTable.Add(sKey, dr2)
                Catch ex As Exception
                    Dim sB As String = ex.Message
                End Try

            Next
            ' Drops the trailing comma, so " AND tblProgress.RelatieID In (12,57," becomes " AND
            ' tblProgress.RelatieID In (12,57)".
            sKlanten = sKlanten.Substring(0, sKlanten.Length - 1)
            sKlanten = sKlanten & ")"

            ' The year and the IDs are concatenated straight into the query text. The IDs went
            ' through CInt above, so only integers appear in the list.
            sSQL = " SELECT tblProgress.RelatieID, Werkzaamheid FROM tblProgress WHERE Jaar=" & iSelJaar & sKlanten

            Dim dtWerkzaamhedenPerKlant As New DataTable
            PMdb.GetData(sSQL, dtWerkzaamhedenPerKlant)
            If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))

            ' Each progress row sets "X" in the column whose name equals its Werkzaamheid. Rows
            ' whose work has no matching column, or whose client is not mapped, change nothing.
            For Each dr As DataRow In dtWerkzaamhedenPerKlant.Rows
                Dim sKey As String = dr.Item("RelatieID").ToString
                Dim dRow As DataRow = Nothing
                If colKlantPositieInDTable.ContainsKey(sKey) Then
                    dRow = colKlantPositieInDTable(sKey)
                    For Each dc As DataColumn In dt.Columns
                        If Not (dc.ColumnName.ToString = dr.Item("Werkzaamheid").ToString) Then Continue For
                        dRow.Item(dc.ColumnName.ToString & "") = "X"
                    Next
                End If
            Next
            'schoon
            For i As Integer = dt.Columns.Count - 1 To 0 Step -1
                If Not (dt.Columns(i).ToString.Contains("RelatieID")) Then Continue For
                dt.Columns.RemoveAt(i)
            Next
            dt.AcceptChanges() 'NodigVoorExcel
            frmMsgBox.Close()
            Create__Excel_Stream(dt)
        Catch ex As Exception
            frmMsgBox.Close()
            PMmisc.msgBoxError("Fout bij samenstellen van het overzicht." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
        frmMsgBox.Close()
        ' Reached on success and after a caught error alike, because the Catch does not rethrow,
        ' so the cursor is always restored.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub


    'Gade pas op
    Private Function ExcelColumnIndexToName(ByVal Index As Integer) As String
        Dim Result As String = String.Empty
        ' Index is zero-based: 0 gives "A" and 25 gives "Z". For 26, nthSequence is
        ' floor(log26(26)) = 1 and Index becomes 26 - 26 = 0, which produces two letters, "AA". A
        ' negative Index returns an empty string.
        If 0 > Index Then Return Result
        Dim nthChar As Integer
        Dim nthSequence As Integer
        Dim ABCCount As Integer = 26
        nthSequence = Math.Floor(Math.Log((Index * (ABCCount - 1)) / ABCCount + 1, ABCCount))
        Index = Index - (CInt(Math.Pow(ABCCount, nthSequence) - 1) * ABCCount) / (ABCCount - 1)
        Do While (Index + nthSequence >= 0)
            nthChar = Index Mod ABCCount
            Result = ChrW(65 + nthChar).ToString + Result
            Index = Index \ ABCCount
            nthSequence -= 1
        Loop
        Return Result
    End Function
    Public Sub Create__Excel_Stream(dt As DataTable)

        ' An empty table produces no file and shows no message.
        If dt.Rows.Count = 0 Then
            Exit Sub
        Else

            Try
                ' The DataGrid renders dt as an HTML table, which the .xls extension lets Excel
                ' open as a spreadsheet.
                Dim dg As New System.Web.UI.WebControls.DataGrid
                dg.HeaderStyle.Font.Bold = True
                dg.DataSource = dt
                dg.DataBind()
                ' The name holds only the short date, with "/" and "\" replaced by "-". A second
                ' export on the same day therefore writes over the same file.
                Dim sFileName As String = ConfigService.Current.TempPath & "\" & "Export" & "_" & DateTime.Now.ToShortDateString().Replace("/", "-").Replace("\", "-") & ".xls"
                Using sw As New System.IO.StreamWriter(sFileName)
                    Using hw As New System.Web.UI.HtmlTextWriter(sw)
                        dg.RenderControl(hw)
                    End Using
                End Using
                Dim FI As New IO.FileInfo(sFileName)
                If FI.Exists Then
                    ' Starting a process on the file path opens the file with the application the
                    ' shell associates with .xls.
                    Dim oProcess As New Process()
                    oProcess.StartInfo.FileName = FI.FullName
                    Try
                        oProcess.Start()
                    Catch ex As Exception
                        PMmisc.msgBoxError("Fout bij openen van bestand." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
                    End Try
                End If

            Catch ex As Exception
                PMmisc.msgBoxError("Fout bij genereren van Excelbestand." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens the PDF manual for progress management through PM_ShowHelp.
    ''' </summary>
    Private Sub frmHelp(ByVal sender As Object, ByVal eventArgs As System.Windows.RoutedEventArgs)
        PMmisc.PM_ShowHelp("https://help.vendor.example/handleidingen/voortgang_beheer.pdf")
    End Sub

    Private Sub frmClose(ByVal sender As Object, ByVal eventArgs As System.Windows.RoutedEventArgs)
        Me.Close()
    End Sub
    Private Sub frmOverzichten_Closing(ByVal sender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs)
    End Sub

End Class
