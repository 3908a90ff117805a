' Provides helpers for the module: a tree-view hit test, loading of role labels into App's shared
' properties, and two routines that bind a DataTable and four fixed parameters to an embedded RDLC
' report. The report routines run the query themselves when given SQL, or else use a table the
' caller supplies. One routine opens a new ReportWindow and the other fills a viewer the caller
' owns. Constructing the class builds two DataBase objects from the configured ODBC connection
' string.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports BRANODEX.Configuration
Imports BRANODEX.Services

Public Class clsFuncties

    Private PMdb As BRANODEX.DataBase = Nothing 'Db afhandeling
    Private PMdb2 As BRANODEX.DataBase = Nothing
    Private PMmisc As New BRANODEX.Miscelaneous


    Sub New()
        MyBase.New()

        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
    End Sub

    ''' <summary>
    ''' Hit-tests point, given in source's coordinates, and climbs the visual tree from the element
    ''' hit to the nearest TreeViewItem. For example, a click on the text of an item's header climbs
    ''' from that text element up to the item. Returns Nothing when nothing is hit or when the climb
    ''' reaches source before any item.
    ''' </summary>
    Public Function GetTreeViewItem(ByVal source As TreeView, ByVal point As Point) As TreeViewItem
        Dim element = DirectCast(source.InputHitTest(point), UIElement)

        If element IsNot Nothing Then
            Do While Not (TypeOf element Is TreeViewItem)
                element = DirectCast(VisualTreeHelper.GetParent(element), UIElement)

                ' Stopping at the TreeView itself means a point on empty space inside it yields
                ' Nothing instead of climbing further into the window.
                If element Is source Then
                    Return Nothing
                End If
            Loop
            Return DirectCast(element, TreeViewItem)
        Else
            Return Nothing
        End If
    End Function

    Public Sub GetVerantwoordelijkheden(ByVal PMdbCloneConn As BRANODEX.DataBase)
        ' The defaults are set first so each label has a value even when the table has no row for
        ' its code.
        App.sVerantwoordelijkheidAccountant = "Accountant"
        App.sVerantwoordelijkheidClientBegeleider = "Cliënt begeleider"
        App.sVerantwoordelijkheidDeclarant = "Declarant"
        App.sVerantwoordelijkheidFiscaalAdviseur = "Fiscaal adviseur"
        App.sVerantwoordelijkheidKwaliteitsbeoordelaar = "Interne kwaliteitsbeoordelaar"

        Dim strSQL As String = " SELECT ID, code, omschrijving, Module FROM Verantwoordelijkheden ORDER BY omschrijving"
        Dim dt As New DataTable
        PMdbCloneConn.GetData(strSQL, dt)
        ' Rows arrive sorted by description, so when a code appears twice, the row with the later
        ' description wins. Codes are compared exactly, so "acc" would not match ACC, and codes
        ' not listed are ignored.
        For Each datarow As DataRow In dt.Rows
            If datarow("code").ToString = "ACC" Then
                App.sVerantwoordelijkheidAccountant = datarow("Omschrijving").ToString
            ElseIf datarow("code").ToString = "CB" Then
                App.sVerantwoordelijkheidClientBegeleider = datarow("Omschrijving").ToString
            ElseIf datarow("code").ToString = "DEC" Then
                App.sVerantwoordelijkheidDeclarant = datarow("Omschrijving").ToString
            ElseIf datarow("code").ToString = "FA" Then
                App.sVerantwoordelijkheidFiscaalAdviseur = datarow("Omschrijving").ToString
            ElseIf datarow("code").ToString = "KWB" Then
                App.sVerantwoordelijkheidKwaliteitsbeoordelaar = datarow("Omschrijving").ToString
            End If
        Next

    End Sub

    Friend WithEvents tblRelatiesBindingSource As System.Windows.Forms.BindingSource

    ''' <summary>
    ''' Opens a new ReportWindow showing the embedded report sReportName. A non-empty strSQL fills a
    ''' fresh table named sDataTableName and replaces any dt passed in; otherwise the caller's dt is
    ''' used as it is. Any failure, such as a missing resource or a parameter the RDLC does not
    ''' declare, is caught and shown as a message with the exception text.
    ''' </summary>
    Public Sub GenereerRapportInFrmReport(PMdbCloneConn1 As BRANODEX.DataBase, sDataTableName As String, sReportDataSourceName As String, sReportName As String, sParameterTitel As String, sCriteriaString As String, Optional strSQL As String = "", Optional dt As DataTable = Nothing)
        Try

            ' The creation date reaches the report as text in day-month-year form, not as a
            ' DateTime.
            Dim AanmaakDatum As String = DateTime.Today.ToString("dd-MM-yyyy")

            If strSQL <> "" Then
                dt = New DataTable(sDataTableName & "")
                PMdbCloneConn1.GetData(strSQL, dt)
            End If

            Dim f As New ReportWindow
            ' Reset returns the viewer to its default state, so the report definition set below is
            ' loaded anew.
            f.wfReportViewer.Reset()

            Dim wReportDataSource As New Microsoft.Reporting.WinForms.ReportDataSource()
            wReportDataSource.Name = sReportDataSourceName
            wReportDataSource.Value = tblRelatiesBindingSource

            f.wfReportViewer.LocalReport.DataSources.Add(wReportDataSource)
            f.wfReportViewer.LocalReport.ReportEmbeddedResource = ""
            f.wfReportViewer.LocalReport.DataSources.Clear()

            f.wfReportViewer.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource(sReportDataSourceName, dt))
            ' The report must be an embedded resource under the FenriRaRelaties root; for
            ' example, sReportName "Relaties" becomes "FenriRaRelaties.Relaties.rdlc".
            f.wfReportViewer.LocalReport.ReportEmbeddedResource = "FenriRaRelaties." & sReportName & ".rdlc"

            ''Parameters
            Dim reportParameters As New System.Collections.Generic.List(Of Microsoft.Reporting.WinForms.ReportParameter)()

            reportParameters.Clear()
            ' The report must declare these four parameters under these exact names. The False
            ' argument marks each one as not visible in the viewer's parameter area.
            reportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Titel", sParameterTitel, False))
            reportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Aanmaakdatum", AanmaakDatum, False))
            reportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("UserID", App.PersoneelsID, False))
            reportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("CriteriaString", sCriteriaString, False))
            f.wfReportViewer.LocalReport.SetParameters(reportParameters)


            f.wfReportViewer.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
            f.wfReportViewer.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.Normal)
            f.wfReportViewer.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth
            ' Show is non-modal, so this method returns while the window stays open.
            f.Show()
            f.BringIntoView()

        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Sets up data and parameters like GenereerRapportInFrmReport, but draws into the caller's
    ''' viewer rpt and opens no window; note that dt comes before strSQL here. With bShowDocMap
    ''' False the document map is collapsed, while True leaves the viewer's default after Reset.
    ''' </summary>
    Public Sub GenereerLocaalRapport(PMdbCloneConn1 As BRANODEX.DataBase, sDataTableName As String, sReportDataSourceName As String, sReportName As String, sParameterTitel As String, sCriteriaString As String, rpt As Microsoft.Reporting.WinForms.ReportViewer, Optional dt As DataTable = Nothing, Optional strSQL As String = "", Optional bShowDocMap As Boolean = True)
        Try
            Dim AanmaakDatum As String = DateTime.Today.ToString("dd-MM-yyyy")
            If strSQL <> "" Then
                dt = New DataTable(sDataTableName & "")
                PMdbCloneConn1.GetData(strSQL, dt)
            End If

            rpt.Reset()

            Dim wReportDataSource As New Microsoft.Reporting.WinForms.ReportDataSource()
            wReportDataSource.Name = sReportDataSourceName
            wReportDataSource.Value = tblRelatiesBindingSource

            rpt.LocalReport.DataSources.Add(wReportDataSource)
            rpt.LocalReport.ReportEmbeddedResource = ""
            rpt.LocalReport.DataSources.Clear()

            rpt.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource(sReportDataSourceName, dt))
            rpt.LocalReport.ReportEmbeddedResource = "FenriRaRelaties." & sReportName & ".rdlc"

            ''Parameters
            Dim reportParameters As New System.Collections.Generic.List(Of Microsoft.Reporting.WinForms.ReportParameter)()
            reportParameters.Clear()
            reportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Titel", sParameterTitel, False))
            reportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Aanmaakdatum", AanmaakDatum, False))
            reportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("UserID", App.PersoneelsID, False))
            reportParameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("CriteriaString", sCriteriaString, False))

            rpt.LocalReport.SetParameters(reportParameters)

            rpt.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
            rpt.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.Normal)
            rpt.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth
            If bShowDocMap = False Then
                rpt.DocumentMapCollapsed = True
            End If


        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try

    End Sub


End Class
