Imports BRANODEX
Imports Microsoft.Reporting.WinForms
Imports System.IO

Public Class ClsFuncties
    Private PMmisc As New Miscelaneous

    ''' <summary>
    ''' Starts a sibling executable from this assembly's folder. An optional value is passed only
    ''' when it differs from its default, so 0 or "" omits that switch.
    ''' </summary>
    Public Sub OpenExterneFlameModule(ByVal sFileName As String, ByVal sWindowName As String, Optional sStartUpForm As String = "", _
                                      Optional ByVal iFlameRelatieID As Integer = 0, Optional sFlameZoekCode As String = "", Optional sJaar As String = "")
        Dim arguments As String = ""

        Try
            ' Values are appended unquoted. For example, form "FrmA" and relation 12 give " -f
            ' FrmA -r 12", so a value with a space reaches the module as two arguments.
            If sStartUpForm <> "" Then
                arguments = " -f " & sStartUpForm
            End If
            If iFlameRelatieID <> 0 Then
                arguments = arguments & " -r " & iFlameRelatieID.ToString
            End If
            If sFlameZoekCode <> "" Then
                arguments = arguments & " -z " & sFlameZoekCode
            End If
            If sJaar <> "" Then
                arguments = arguments & " -j " & sJaar
            End If

            ' The path comes from the executing assembly's location, not the working directory, so
            ' the module must sit beside this assembly.
            Dim sExePad As String = System.Reflection.Assembly.GetExecutingAssembly.Location
            Dim SubFi As FileInfo = New FileInfo(sExePad)
            sExePad = SubFi.DirectoryName
            System.Diagnostics.Process.Start(sExePad & "\" & sFileName, arguments)

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het openen van de module " & sWindowName & "." & Environment.NewLine & Environment.NewLine & _
                              ".NET foutmelding: " & ex.Message, ex.Message)
        End Try
    End Sub

#Region "ReportRDLC"
    Friend WithEvents tblVoortgangBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Data comes either from strSQL, which fills a new table named sDataTableName, or from the dt
    ''' the caller passes. If strSQL is not empty, any passed dt is replaced.
    ''' </summary>
    Public Sub GenereerRapportInFrmReport(ByVal PMdbCloneConn1 As DataBase, ByVal sDataTableName As String, ByVal sReportDataSourceName As String,
                                          ByVal sReportName As String, ByVal sParameterTitel As String, ByVal sCriteriaString As String,
                                          Optional ByVal strSQL As String = "", Optional ByVal dt As DataTable = Nothing)
        Try
            'Momentopname van de datum opnemen als de aanmaakdatum (sParameterAanmaakDatum)
            Dim sParameterAanmaakdatum As String = Date.Today.ToString("dd-MM-yyyy")
            'Als er een reportTEXTstringVarchar is dan werkt je meestal met een stringSQL!
            'en dan zal je voor deze optie kiezen (Andere mogelijkheid is dataTable vollopen!)
            If strSQL <> "" Then
                dt = New DataTable(sDataTableName & "")
                PMdbCloneConn1.GetData(strSQL, dt)
            End If

            Dim frm As New ReportViewerForm
            frm.wfReportViewer.Reset()
            Dim ReportDataSource As New ReportDataSource
            ReportDataSource.Name = sReportDataSourceName
            ReportDataSource.Value = tblVoortgangBindingSource
            frm.wfReportViewer.LocalReport.DataSources.Add(ReportDataSource)

            frm.wfReportViewer.LocalReport.ReportEmbeddedResource = ""
            ' Clear removes the BindingSource entry added above. Only the DataTable under
            ' sReportDataSourceName reaches the report.
            frm.wfReportViewer.LocalReport.DataSources.Clear()
            frm.wfReportViewer.LocalReport.DataSources.Add(New ReportDataSource(sReportDataSourceName, dt))
            ' The name must match the embedded file. For example, report "Overzicht" resolves to
            ' "FenriRaVoortgang.Overzicht.rdlc".
            frm.wfReportViewer.LocalReport.ReportEmbeddedResource = "FenriRaVoortgang." & sReportName & ".rdlc"

            'RDLC Report parameters definitie lijst 
            Dim reportParameters As New List(Of ReportParameter)
            ' Every name added below must be declared in the rdlc. SetParameters throws on an
            ' unknown name, and the Catch then shows the error.
            reportParameters.Clear()

            'Voor De parameters die je aan de dataRDLC report meegeeft, moet je een lijst maken met alle parameters die je nodig hebt!
            '(Zie deze Flame aanroep als voorbeeld)
            reportParameters.Add(New ReportParameter("Titel", sParameterTitel, False))
            ' The date goes to the report as day-month-year text, not as a date value. False keeps
            ' these parameters out of the viewer's prompt area.
            reportParameters.Add(New ReportParameter("Aanmaakdatum", sParameterAanmaakdatum, False))
            ' Appending "" turns a Nothing ID into an empty string.
            reportParameters.Add(New ReportParameter("UserID", App.PersoneelsID & "", False))
            reportParameters.Add(New ReportParameter("CriteriaString", sCriteriaString, False))
            'de taal parameter is nodig voor meertalige rdlc rapportsjablonen:
            reportParameters.Add(New ReportParameter("ParamLanguage", System.Threading.Thread.CurrentThread.CurrentUICulture.Name))

            'Koppel de RDLC parameters aan het ReportViewer control
            frm.wfReportViewer.LocalReport.SetParameters(reportParameters)

            frm.wfReportViewer.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
            frm.wfReportViewer.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.Normal)
            frm.wfReportViewer.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth

            ' Show is not modal, so this method returns while the report window stays open.
            frm.Show()
            frm.BringIntoView()
        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine & Environment.NewLine & _
                               ".NET foutmelding: " & ex.Message, ex.Message)
        End Try
    End Sub
#End Region


End Class
