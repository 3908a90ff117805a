' Turns one day's time registrations into a timeline report. MaakDagRapport copies each row whose
' WerkcodeID is not '-' into a new table. For each row it marks the ten-minute slots it covers
' between 07:00 and 20:00 as "True" in per-slot columns, then sorts the table by start time.
' GenereerDagRapportInFrmReport then loads an embedded RDLC report into a new ReportViewerForm,
' binds the table under the given data source name, sets four report parameters and shows the
' form. A row that fails to convert is silently dropped, while report failures surface as an error
' box through PMmisc.
Imports Microsoft.Reporting.WinForms

Namespace PM_LorraLin
''' <summary>
''' Holds no state between calls apart from the helper instance and the binding source field, so one
''' instance can build several reports in turn.
''' </summary>
Public Class clsMaakDagRapportTijdlijnen

#Region "GLOBALE VARIABELEN"

    ''' <summary>
    ''' Used in this class only to show the error box when report generation fails.
    ''' </summary>
    Dim PMmisc As New BRANODEX.Miscelaneous

#End Region

    ''' <summary>
    ''' dt must have the columns WerkcodeID, Starttijd, Eindtijd, Zoekcode, KlantNr, BedrijfsNaam,
    ''' Toelichting, Omschrijving and UrenAantal. dDatum and sMedewerker only feed the caption text,
    ''' and sExtraTxt is appended to that caption unchanged.
    ''' </summary>
    Public Sub MaakDagRapport(ByVal dt As DataTable, ByVal dDatum As Date, ByVal sMedewerker As String, ByVal sExtraTxt As String)

        ' Column names here must match the fields the RDLC report expects, since the table is
        ' passed to it as-is.
        Dim dtUren As New DataTable
        dtUren.Columns.Add("Zoekcode")
        dtUren.Columns.Add("KlantNr")
        dtUren.Columns.Add("BedrijfsNaam")
        dtUren.Columns.Add("Werkcode")
        dtUren.Columns.Add("Omschrijving")
        dtUren.Columns.Add("Toelichting")
        ' Uren is the only typed numeric column, so UrenAantal must be convertible to Decimal or
        ' the row is dropped by the Catch below.
        dtUren.Columns.Add("Uren", Type.GetType("System.Decimal"))
        Dim dtcStartTijd As New DataColumn("Starttijd")
        dtcStartTijd.DataType = Type.GetType("System.DateTime")
        dtUren.Columns.Add(dtcStartTijd)
        Dim dtcEindTijd As New DataColumn("Eindtijd")
        dtcEindTijd.DataType = Type.GetType("System.DateTime")
        dtUren.Columns.Add(dtcEindTijd)
        ' The slot grid covers hours 7 to 19 with six ten-minute slots each, 78 columns in total,
        ' named u<hour>_<slot>. A slot holds "True" when covered and stays DBNull otherwise.
        dtUren.Columns.Add("u7_1", Type.GetType("System.String"))
        dtUren.Columns.Add("u7_2", Type.GetType("System.String"))
        dtUren.Columns.Add("u7_3", Type.GetType("System.String"))
        dtUren.Columns.Add("u7_4", Type.GetType("System.String"))
        dtUren.Columns.Add("u7_5", Type.GetType("System.String"))
        dtUren.Columns.Add("u7_6", Type.GetType("System.String"))
        dtUren.Columns.Add("u8_1", Type.GetType("System.String"))
        dtUren.Columns.Add("u8_2", Type.GetType("System.String"))
        dtUren.Columns.Add("u8_3", Type.GetType("System.String"))
        dtUren.Columns.Add("u8_4", Type.GetType("System.String"))
        dtUren.Columns.Add("u8_5", Type.GetType("System.String"))
        dtUren.Columns.Add("u8_6", Type.GetType("System.String"))
        dtUren.Columns.Add("u9_1", Type.GetType("System.String"))
        dtUren.Columns.Add("u9_2", Type.GetType("System.String"))
        dtUren.Columns.Add("u9_3", Type.GetType("System.String"))
        dtUren.Columns.Add("u9_4", Type.GetType("System.String"))
        dtUren.Columns.Add("u9_5", Type.GetType("System.String"))
        dtUren.Columns.Add("u9_6", Type.GetType("System.String"))
        dtUren.Columns.Add("u10_1", Type.GetType("System.String"))
        dtUren.Columns.Add("u10_2", Type.GetType("System.String"))
        dtUren.Columns.Add("u10_3", Type.GetType("System.String"))
        dtUren.Columns.Add("u10_4", Type.GetType("System.String"))
        dtUren.Columns.Add("u10_5", Type.GetType("System.String"))
        dtUren.Columns.Add("u10_6", Type.GetType("System.String"))
        dtUren.Columns.Add("u11_1", Type.GetType("System.String"))
        dtUren.Columns.Add("u11_2", Type.GetType("System.String"))
        dtUren.Columns.Add("u11_3", Type.GetType("System.String"))
        dtUren.Columns.Add("u11_4", Type.GetType("System.String"))
        dtUren.Columns.Add("u11_5", Type.GetType("System.String"))
        dtUren.Columns.Add("u11_6", Type.GetType("System.String"))
        dtUren.Columns.Add("u12_1", Type.GetType("System.String"))
        dtUren.Columns.Add("u12_2", Type.GetType("System.String"))
        dtUren.Columns.Add("u12_3", Type.GetType("System.String"))
        dtUren.Columns.Add("u12_4", Type.GetType("System.String"))
        dtUren.Columns.Add("u12_5", Type.GetType("System.String"))
        dtUren.Columns.Add("u12_6", Type.GetType("System.String"))
        dtUren.Columns.Add("u13_1", Type.GetType("System.String"))
        dtUren.Columns.Add("u13_2", Type.GetType("System.String"))
        dtUren.Columns.Add("u13_3", Type.GetType("System.String"))
        dtUren.Columns.Add("u13_4", Type.GetType("System.String"))
        dtUren.Columns.Add("u13_5", Type.GetType("System.String"))
        dtUren.Columns.Add("u13_6", Type.GetType("System.String"))
        dtUren.Columns.Add("u14_1", Type.GetType("System.String"))
        dtUren.Columns.Add("u14_2", Type.GetType("System.String"))
        dtUren.Columns.Add("u14_3", Type.GetType("System.String"))
        dtUren.Columns.Add("u14_4", Type.GetType("System.String"))
        dtUren.Columns.Add("u14_5", Type.GetType("System.String"))
        dtUren.Columns.Add("u14_6", Type.GetType("System.String"))
        dtUren.Columns.Add("u15_1", Type.GetType("System.String"))
        dtUren.Columns.Add("u15_2", Type.GetType("System.String"))
        dtUren.Columns.Add("u15_3", Type.GetType("System.String"))
        dtUren.Columns.Add("u15_4", Type.GetType("System.String"))
        dtUren.Columns.Add("u15_5", Type.GetType("System.String"))
        dtUren.Columns.Add("u15_6", Type.GetType("System.String"))
        dtUren.Columns.Add("u16_1", Type.GetType("System.String"))
        dtUren.Columns.Add("u16_2", Type.GetType("System.String"))
        dtUren.Columns.Add("u16_3", Type.GetType("System.String"))
        dtUren.Columns.Add("u16_4", Type.GetType("System.String"))
        dtUren.Columns.Add("u16_5", Type.GetType("System.String"))
        dtUren.Columns.Add("u16_6", Type.GetType("System.String"))
        dtUren.Columns.Add("u17_1", Type.GetType("System.String"))
        dtUren.Columns.Add("u17_2", Type.GetType("System.String"))
        dtUren.Columns.Add("u17_3", Type.GetType("System.String"))
        dtUren.Columns.Add("u17_4", Type.GetType("System.String"))
        dtUren.Columns.Add("u17_5", Type.GetType("System.String"))
        dtUren.Columns.Add("u17_6", Type.GetType("System.String"))
        dtUren.Columns.Add("u18_1", Type.GetType("System.String"))
        dtUren.Columns.Add("u18_2", Type.GetType("System.String"))
        dtUren.Columns.Add("u18_3", Type.GetType("System.String"))
        dtUren.Columns.Add("u18_4", Type.GetType("System.String"))
        dtUren.Columns.Add("u18_5", Type.GetType("System.String"))
        dtUren.Columns.Add("u18_6", Type.GetType("System.String"))
        dtUren.Columns.Add("u19_1", Type.GetType("System.String"))
        dtUren.Columns.Add("u19_2", Type.GetType("System.String"))
        dtUren.Columns.Add("u19_3", Type.GetType("System.String"))
        dtUren.Columns.Add("u19_4", Type.GetType("System.String"))
        dtUren.Columns.Add("u19_5", Type.GetType("System.String"))
        dtUren.Columns.Add("u19_6", Type.GetType("System.String"))

        ' Rows with WerkcodeID '-' are excluded before any time handling.
        Dim rows As DataRow() = dt.Select("WerkcodeID<>'-'")
        ' These working variables are shared across loop iterations, but each one is reassigned
        ' for every row before it is read.
        Dim iStartUur As Integer = 0
        Dim iStartMinuut As Integer = 0
        Dim iEindUur As Integer = 0
        Dim iEindMinuut As Integer = 0
        Dim iStartUurFraktie As Integer = 0
        Dim iEindUurFraktie As Integer = 0
        Dim sUur As String = ""
        ' When no row passes the filter, nothing is built and no report is shown. If rows pass but
        ' all fail conversion, an empty report is still shown.
        If rows.Length <> 0 Then
            For Each dtr As DataRow In rows
                Try
                    ' The hour and minute are read via invariant "HH"/"mm" strings, so the 24-hour
                    ' value does not depend on the user's culture.
                    iStartUur = CInt(Convert.ToDateTime(dtr("Starttijd")).ToString("HH", System.Globalization.CultureInfo.InvariantCulture))
                    iEindUur = CInt(Convert.ToDateTime(dtr("Eindtijd")).ToString("HH", System.Globalization.CultureInfo.InvariantCulture))
                    iStartMinuut = CInt(Convert.ToDateTime(dtr("Starttijd")).ToString("mm", System.Globalization.CultureInfo.InvariantCulture))
                    iEindMinuut = CInt(Convert.ToDateTime(dtr("Eindtijd")).ToString("mm", System.Globalization.CultureInfo.InvariantCulture))
                    ' An end on a whole hour is treated as ending at minute 59 of the previous
                    ' hour, so 10:00 marks nothing in hour 10. The hour test must run before the
                    ' minute is changed to 59, or the second check would never see 0. An end of
                    ' exactly 00:00 becomes hour -1, so that row gets no slots.
                    If iEindMinuut = 0 Then
                        iEindUur -= 1
                    End If
                    If iEindMinuut = 0 Then
                        iEindMinuut = 59
                    End If

                    ' A start before 07:00 is moved to 07:01 so it lands on the first grid slot.
                    ' The minute is set before the hour because the hour test would fail once the
                    ' hour becomes 7.
                    If iStartUur < 7 Then
                        iStartMinuut = 1
                    End If
                    If iStartUur < 7 Then
                        iStartUur = 7
                    End If

                    ' An end at 20:00 or later is pulled back to 19:59, the last grid slot. A
                    ' start at 20:00 or later is not clamped, so the hour loop below runs zero
                    ' times and the row is added without slots.
                    If iEindUur >= 20 Then
                        iEindMinuut = 59
                    End If
                    If iEindUur >= 20 Then
                        iEindUur = 19
                    End If

                    ' Start slot uses half-open bands: minutes 0-9 give slot 1, 10-19 slot 2, up
                    ' to 50-59 slot 6. So 08:15 starts in slot 2.
                    If iStartMinuut < 10 Then
                        iStartUurFraktie = 1
                    ElseIf iStartMinuut >= 10 AndAlso iStartMinuut < 20 Then
                        iStartUurFraktie = 2
                    ElseIf iStartMinuut >= 20 AndAlso iStartMinuut < 30 Then
                        iStartUurFraktie = 3
                    ElseIf iStartMinuut >= 30 AndAlso iStartMinuut < 40 Then
                        iStartUurFraktie = 4
                    ElseIf iStartMinuut >= 40 AndAlso iStartMinuut < 50 Then
                        iStartUurFraktie = 5
                    Else
                        iStartUurFraktie = 6
                    End If
                    ' End slot uses bands closed at the top: minutes up to 10 give slot 1, 11-20
                    ' slot 2, and so on. Because of this asymmetry, 09:10-09:20 marks only u9_2,
                    ' and 09:05-09:35 marks u9_1 to u9_4.
                    If iEindMinuut <= 10 Then
                        iEindUurFraktie = 1
                    ElseIf iEindMinuut > 10 AndAlso iEindMinuut <= 20 Then
                        iEindUurFraktie = 2
                    ElseIf iEindMinuut > 20 AndAlso iEindMinuut <= 30 Then
                        iEindUurFraktie = 3
                    ElseIf iEindMinuut > 30 AndAlso iEindMinuut <= 40 Then
                        iEindUurFraktie = 4
                    ElseIf iEindMinuut > 40 AndAlso iEindMinuut <= 50 Then
                        iEindUurFraktie = 5
                    Else
                        iEindUurFraktie = 6
                    End If

                    ' The original, unclamped start and end times are copied, so the report text
                    ' shows real times even when the slots were clamped.
                    Dim dtrUren As DataRow = dtUren.NewRow()
                    dtrUren("Zoekcode") = dtr("Zoekcode")
                    dtrUren("KlantNr") = dtr("KlantNr")
                    dtrUren("BedrijfsNaam") = dtr("BedrijfsNaam")
                    dtrUren("Werkcode") = dtr("WerkcodeID")
                    dtrUren("Toelichting") = dtr("Toelichting")
                    dtrUren("Omschrijving") = dtr("Omschrijving")
                    dtrUren("Starttijd") = dtr("Starttijd")
                    dtrUren("Eindtijd") = dtr("Eindtijd")
                    dtrUren("Uren") = dtr("UrenAantal")

                    ' Example: 08:15-10:00 becomes hour 8 slot 2 to hour 9 slot 6. This marks
                    ' u8_2..u8_6 in the start-hour branch and u9_1..u9_6 in the end-hour branch.
                    ' When the end hour is below the start hour, no slots are marked.
                    For iUren As Integer = iStartUur To iEindUur
                        ' A range inside a single hour marks only the slots from the start band to
                        ' the end band.
                        If iUren = iStartUur And iStartUur = iEindUur Then
                            For iMin As Integer = iStartUurFraktie To iEindUurFraktie
                                sUur = "u" & iUren.ToString & "_" & iMin.ToString
                                dtrUren(sUur & "") = "True"
                            Next
                        ElseIf iUren = iStartUur And iStartUur <> iEindUur Then
                            ' The first hour of a multi-hour range is marked from its start slot
                            ' to the end of the hour.
                            For iMin As Integer = iStartUurFraktie To 6
                                sUur = "u" & iUren.ToString & "_" & iMin.ToString
                                dtrUren(sUur & "") = "True"
                            Next
                        ElseIf iUren = iEindUur Then
                            ' The last hour is marked from its first slot up to the end slot.
                            For iMin As Integer = 1 To iEindUurFraktie
                                sUur = "u" & iUren.ToString & "_" & iMin.ToString
                                dtrUren(sUur & "") = "True"
                            Next
                        Else
                            ' Hours strictly between start and end are filled completely.
                            For iMin As Integer = 1 To 6
                                sUur = "u" & iUren.ToString & "_" & iMin.ToString
                                dtrUren(sUur & "") = "True"
                            Next
                        End If
                    Next
                    ' The row is only added if every step above succeeded. Any exception, such as
                    ' a DBNull time or a missing column, skips the whole row.
                    dtUren.Rows.Add(dtrUren)
                Catch ex As Exception
                End Try
            Next
            dtUren.AcceptChanges()
            ' DefaultView.ToTable below produces a copy in this sort order, so the report receives
            ' rows ordered by start time.
            dtUren.DefaultView.Sort = "Starttijd"
            Try
                ' The caption date is formatted with the current culture, for example "dddd d MMMM
                ' yyyy" gives the weekday and month names in the user's language.
                GenereerDagRapportInFrmReport(
                    "tblDagRegistratiesTijdlijnen",
                    "dsUren_tblDagRegistratiesTijdlijnen",
                    "rptDagstaatTijdlijnen",
                    "Urenstaat medewerker",
                        "Dagwerkzaamheden van " & sMedewerker & " op " & dDatum.ToString("dddd d MMMM yyyy") & sExtraTxt,
                        dtUren.DefaultView.ToTable
                        )
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Set as the first data source value below, but that source is cleared again before the report
    ''' runs.
    ''' </summary>
    Friend WithEvents tblUrenBindingSource As System.Windows.Forms.BindingSource

    ''' <summary>
    ''' sReportDataSourceName must equal the dataset name inside the RDLC, and sReportName must be
    ''' the embedded resource's base name.
    ''' </summary>
    Private Sub GenereerDagRapportInFrmReport(ByVal sDataTableName As String, ByVal sReportDataSourceName As String, ByVal sReportName As String, ByVal sParameterTitel As String, ByVal sCriteriaString As String, Optional ByVal dt As DataTable = Nothing)
        Try

            ' The creation date is passed to the report as a dd-MM-yyyy string, not as a date.
            Dim sAanmaak As String = DateTime.Today.ToString("dd-MM-yyyy")
            ' A new form is created on every call, so each report opens in its own window.
            Dim frmRapport As New ReportViewerForm
            frmRapport.wfReportViewer.Reset()
            Dim rdsReport As New Microsoft.Reporting.WinForms.ReportDataSource
            rdsReport.Name = sReportDataSourceName
            rdsReport.Value = tblUrenBindingSource
            frmRapport.wfReportViewer.LocalReport.DataSources.Add(rdsReport)

            frmRapport.wfReportViewer.LocalReport.ReportEmbeddedResource = ""
            ' Clearing here removes the source added above, so dt is the only data the report
            ' reads.
            frmRapport.wfReportViewer.LocalReport.DataSources.Clear()
            frmRapport.wfReportViewer.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource(sReportDataSourceName, dt))
            ' The resource name is the namespace plus the report name plus ".rdlc", e.g.
            ' "PM_LorraLin.rptDagstaatTijdlijnen.rdlc".
            frmRapport.wfReportViewer.LocalReport.ReportEmbeddedResource = "PM_LorraLin." & sReportName & ".rdlc"


            Dim parameter1 As Microsoft.Reporting.WinForms.ReportParameter
            Dim parameterList As New List(Of Microsoft.Reporting.WinForms.ReportParameter)
            parameterList.Clear()
            ' The third argument False makes each parameter hidden from the viewer's parameter
            ' prompt. The RDLC must define all four names, or SetParameters throws and the Catch
            ' below shows the error.
            parameter1 = New Microsoft.Reporting.WinForms.ReportParameter("Titel", sParameterTitel, False)
            parameterList.Add(parameter1)
            parameter1 = New Microsoft.Reporting.WinForms.ReportParameter("Aanmaakdatum", sAanmaak, False)
            parameterList.Add(parameter1)

            ' The user ID is taken from App.PersoneelsID at the moment the report is generated.
            parameter1 = New Microsoft.Reporting.WinForms.ReportParameter("UserID", App.PersoneelsID, False)
            parameterList.Add(parameter1)

            parameter1 = New Microsoft.Reporting.WinForms.ReportParameter("CriteriaString", sCriteriaString, False)
            parameterList.Add(parameter1)

            ' Parameters are set after the report resource is assigned, because they are validated
            ' against that report's definition.
            frmRapport.wfReportViewer.LocalReport.SetParameters(parameterList)
            frmRapport.wfReportViewer.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local

            frmRapport.wfReportViewer.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.Normal)
            frmRapport.wfReportViewer.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth

            ' The form is shown modelessly, so MaakDagRapport returns while the report window
            ' stays open.
            frmRapport.Show()
            frmRapport.BringIntoView()
        Catch ex As Exception
            ' The ex.Message text appears both in the composed message and as the second argument.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try

    End Sub

End Class
End Namespace
