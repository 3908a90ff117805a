' Helpers for the hour-registration screens. Two of them render local RDLC reports, either in a
' new ReportViewerForm or in a viewer the caller passes in. Others colour a TextBlock by the sign
' of a value, find TreeView items by hit test or by matching Tag or Header text, and turn a date
' plus an "H:MM" or "HH:MM" string into a DateTime. The last loads responsibility labels into
' fields on App. Both report methods follow one order: optionally fill the DataTable, reset the
' viewer, bind the table, assign the embedded report, then set the parameters.
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Namespace FenriRaUren
Public Class clsFuncties

    ''' <summary>
    ''' Used only to show the error message in the catch blocks of the report methods.
    ''' </summary>
    Dim PMmisc As New BRANODEX.Miscelaneous

    ''' <summary>
    ''' Excel pattern with digit grouping and exactly two decimals, so 1234.5 displays as 1,234.50
    ''' under a comma-grouping, point-decimal locale.
    ''' </summary>
    Public Function ExcelNumberFormat() As String
        Return "#,##0.00"
    End Function

    Friend WithEvents tblUrenBindingSource As System.Windows.Forms.BindingSource

    ''' <summary>
    ''' When strSQL is non-empty, any dt passed in is replaced by a new table filled through
    ''' GetData; otherwise the caller's dt is bound as is. Any exception is shown in a message box
    ''' and swallowed, so the caller gets no failure signal.
    ''' </summary>
    Public Sub GenereerUrenRapportInFrmReport(PMdbCloneConn1 As BRANODEX.DataBase, sDataTableName As String, sReportDataSourceName As String, sReportName As String, sParameterTitel As String, sCriteriaString As String, Optional strSQL As String = "", Optional dt As DataTable = Nothing)
        Try
            ' Passed as the Aanmaakdatum parameter in day-month-year order with two-digit day and
            ' month, e.g. "05-03-" followed by the four-digit year for 5 March.
            Dim sDagtekening As String = Date.Today.ToString("dd-MM-yyyy")
            If strSQL <> "" Then
                dt = New DataTable(If(sDataTableName, ""))
                PMdbCloneConn1.GetData(strSQL, dt)
            End If

            Dim frmReport = New ReportViewerForm
            frmReport.wfReportViewer.Reset()
            Dim rdsData As ReportDataSource = New ReportDataSource
            rdsData.Name = sReportDataSourceName
            rdsData.Value = tblUrenBindingSource
            frmReport.wfReportViewer.LocalReport.DataSources.Add(rdsData)
            frmReport.wfReportViewer.LocalReport.ReportEmbeddedResource = ""
            ' Clearing here leaves the DataTable source added next as the only one bound under
            ' sReportDataSourceName, which must match the dataset name inside the RDLC.
            frmReport.wfReportViewer.LocalReport.DataSources.Clear()
            frmReport.wfReportViewer.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource(sReportDataSourceName, dt))
            ' The report must be an embedded resource under the FenriRaUren namespace, for
            ' example sReportName "Uren" resolves to "FenriRaUren.Uren.rdlc".
            frmReport.wfReportViewer.LocalReport.ReportEmbeddedResource = "FenriRaUren." & sReportName & ".rdlc"

            ' Every name added here must be declared as a parameter in the RDLC, or SetParameters
            ' throws and the catch block reports it. The third argument False marks the parameter
            ' as not visible in the viewer.
            Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)()
            reportparams.Clear()
            reportparams.Add(New ReportParameter("Titel", sParameterTitel, False))
            reportparams.Add(New ReportParameter("Aanmaakdatum", sDagtekening, False))
            reportparams.Add(New ReportParameter("UserID", App.PersoneelsID, False))
            reportparams.Add(New ReportParameter("CriteriaString", sCriteriaString, False))
            ' Culture name of the UI thread, such as "nl-NL", so the report can pick its own
            ' language.
            reportparams.Add(New ReportParameter("ParamLanguage", System.Threading.Thread.CurrentThread.CurrentUICulture.Name))
            frmReport.wfReportViewer.LocalReport.SetParameters(reportparams)
            frmReport.wfReportViewer.ProcessingMode = ProcessingMode.Local
            frmReport.wfReportViewer.SetDisplayMode(DisplayMode.Normal)
            frmReport.wfReportViewer.ZoomMode = ZoomMode.PageWidth
            frmReport.Show()
            frmReport.BringIntoView()
        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
    End Sub

    Friend WithEvents tblPlanningBindingSource As System.Windows.Forms.BindingSource

    ''' <summary>
    ''' Same steps as GenereerUrenRapportInFrmReport, but renders into the caller's viewer and shows
    ''' no window. The optional parameters come in a different order here, with dt before strSQL.
    ''' </summary>
    Public Sub GenereerLocaalRapport(PMdbCloneConn1 As BRANODEX.DataBase, sDataTableName As String, sReportDataSourceName As String, sReportName As String, sParameterTitel As String, sCriteriaString As String, rpt As Microsoft.Reporting.WinForms.ReportViewer, Optional dt As DataTable = Nothing, Optional strSQL As String = "", Optional bShowDocMap As Boolean = True)
        Try
            Dim sDagtekening As String = Date.Today.ToString("dd-MM-yyyy")
            If strSQL <> "" Then
                dt = New DataTable(If(sDataTableName, ""))
                PMdbCloneConn1.GetData(strSQL, dt)
            End If

            rpt.Reset()
            Dim rdsData As ReportDataSource = New ReportDataSource
            rdsData.Name = sReportDataSourceName
            rdsData.Value = tblPlanningBindingSource
            rpt.LocalReport.DataSources.Add(rdsData)
            rpt.LocalReport.ReportEmbeddedResource = ""
            rpt.LocalReport.DataSources.Clear()
            rpt.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource(sReportDataSourceName, dt))
            rpt.LocalReport.ReportEmbeddedResource = "FenriRaUren." & sReportName & ".rdlc"

            Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)()
            reportparams.Clear()
            reportparams.Add(New ReportParameter("Titel", sParameterTitel, False))
            reportparams.Add(New ReportParameter("Aanmaakdatum", sDagtekening, False))
            reportparams.Add(New ReportParameter("UserID", App.PersoneelsID, False))
            reportparams.Add(New ReportParameter("CriteriaString", sCriteriaString, False))
            reportparams.Add(New ReportParameter("ParamLanguage", System.Threading.Thread.CurrentThread.CurrentUICulture.Name))
            rpt.LocalReport.SetParameters(reportparams)
            rpt.ProcessingMode = ProcessingMode.Local
            rpt.SetDisplayMode(DisplayMode.Normal)
            rpt.ZoomMode = ZoomMode.PageWidth
            ' Only a False value changes anything; True leaves the document map as Reset left it.
            If bShowDocMap = False Then
                rpt.DocumentMapCollapsed = True
            End If
        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Negative values get the first colour; zero and positive values get the second, so -0.5 gives
    ''' #FF97315A and 0 gives #FF1F4467.
    ''' </summary>
    Public Sub SetColorOfText(UrenAnaloogBox As TextBlock, iValue As Double)
        Dim myBrushConverter As BrushConverter = New BrushConverter()
        If iValue < 0.0 Then
            UrenAnaloogBox.Foreground = TryCast(myBrushConverter.ConvertFrom("#FF97315A"), Brush)
        Else
            UrenAnaloogBox.Foreground = TryCast(myBrushConverter.ConvertFrom("#FF1F4467"), Brush)
        End If
    End Sub

    ''' <summary>
    ''' Hit-tests the point in source coordinates, then climbs the visual tree until it reaches a
    ''' TreeViewItem. It returns Nothing if nothing was hit or the climb reaches the TreeView
    ''' itself.
    ''' </summary>
    Public Function GetTreeViewItem(source As TreeView, point As Point) As TreeViewItem
        Dim element As UIElement = DirectCast(source.InputHitTest(point), UIElement)
        If element IsNot Nothing Then
            While Not TypeOf element Is TreeViewItem
                element = DirectCast(VisualTreeHelper.GetParent(element), UIElement)
                If element Is source Then
                    Return Nothing
                End If
            End While

            Return DirectCast(element, TreeViewItem)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The key of each item is its Tag when the Tag is a String, otherwise its Header text,
    ''' lower-cased. itemToFind is not lower-cased, so it must already be lower case: Tag "Uren"
    ''' matches "uren" but not "Uren". The IndexOf check followed by equality amounts to an exact
    ''' match. Every entry in Items must be a TreeViewItem for the For Each cast to succeed.
    ''' </summary>
    Public Function FindTreeViewItem(searchNode As TreeView, ByVal itemToFind As String) As TreeViewItem

        For Each node As TreeViewItem In searchNode.Items
            Dim currstring As String = ""
            If TypeOf (node.Tag) Is String Then
                currstring = node.Tag.ToString.ToLower
            Else
                currstring = node.Header.ToString.ToLower
            End If
            If itemToFind.IndexOf(currstring) = 0 Then
                If itemToFind = currstring Then
                    Return node
                End If
            End If
        Next
        ' The search descends only after all top-level items have been compared, so a top-level
        ' match wins over a deeper one.
        For Each node As TreeViewItem In searchNode.Items
            Dim found As TreeViewItem = FindNode(node, itemToFind)
            If found IsNot Nothing Then
                Return found
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Applies the same matching to the children of searchNode. It checks all direct children
    ''' first, then recurses into each child in order.
    ''' </summary>
    Private Function FindNode(searchNode As TreeViewItem, ByVal itemToFind As String) As TreeViewItem

        For Each node As TreeViewItem In searchNode.Items
            Dim currstring As String = ""
            If TypeOf (node.Tag) Is String Then
                currstring = node.Tag.ToString.ToLower
            Else
                currstring = node.Header.ToString.ToLower
            End If
            If itemToFind.IndexOf(currstring) = 0 Then
                If itemToFind = currstring Then
                    Return node
                End If
            End If
        Next
        For Each node As TreeViewItem In searchNode.Items
            Dim found As TreeViewItem = FindNode(node, itemToFind)
            If found IsNot Nothing Then
                Return found
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' A colon in the first two characters means a one-digit hour: "8:30" gives hour 8 and minute
    ''' 30, while "14:05" gives hour 14 and minute 5. Hours are not capped, so "25:00" lands at
    ''' 01:00 the next day.
    ''' </summary>
    Function BerekenDatumTijdNotatie(dDayDate As DateTime, sTijd As String) As DateTime
        Dim sUur As String = ""
        Dim sMin As String = ""
        Dim dDatumTijd As DateTime
        Try
            If sTijd.Substring(0, 2).Contains(":") Then
                sMin = sTijd.Substring(2, 2)
                sUur = sTijd.Substring(0, 1)
            Else
                sMin = sTijd.Substring(3, 2)
                sUur = sTijd.Substring(0, 2)
            End If
        Catch ex As Exception
            sMin = "59"
        End Try
        Try
            dDatumTijd = dDayDate.AddHours(CType(sUur, Integer))
            dDatumTijd = dDatumTijd.AddMinutes(CType(sMin, Integer))

        Catch ex As Exception
            dDatumTijd = dDayDate
        End Try

        Return dDatumTijd
    End Function

    ''' <summary>
    ''' The defaults are set first so each label keeps a usable value when the table has no row for
    ''' its code.
    ''' </summary>
    Public Sub GetVerantwoordelijkheden(PMdbCloneConn As BRANODEX.DataBase)
        App.sVerantwoordelijkheidAccountant = "Accountant"
        App.sVerantwoordelijkheidClientBegeleider = "Cliënt begeleider"
        App.sVerantwoordelijkheidDeclarant = "Declarant"
        App.sVerantwoordelijkheidFiscaalAdviseur = "Fiscaal adviseur"
        App.sVerantwoordelijkheidKwaliteitsbeoordelaar = "Interne kwaliteitsbeoordelaar"
        Dim strSQL As String = " SELECT ID, code, omschrijving, Module FROM Verantwoordelijkheden ORDER BY omschrijving"
        Dim dt As New DataTable
        PMdbCloneConn.GetData(strSQL, dt)
        ' Codes are compared case-sensitively. If a code appears twice, the later row in
        ' omschrijving order overwrites the earlier one.
        For Each dRow As DataRow In dt.Rows
            If dRow("code").ToString = "ACC" Then
                App.sVerantwoordelijkheidAccountant = dRow("Omschrijving").ToString
            ElseIf dRow("code").ToString = "CB" Then
                App.sVerantwoordelijkheidClientBegeleider = dRow("Omschrijving").ToString
            ElseIf dRow("code").ToString = "DEC" Then
                App.sVerantwoordelijkheidDeclarant = dRow("Omschrijving").ToString
            ElseIf dRow("code").ToString = "FA" Then
                App.sVerantwoordelijkheidFiscaalAdviseur = dRow("Omschrijving").ToString
            ElseIf dRow("code").ToString = "KWB" Then
                App.sVerantwoordelijkheidKwaliteitsbeoordelaar = dRow("Omschrijving").ToString
            End If
        Next

    End Sub

End Class
End Namespace
