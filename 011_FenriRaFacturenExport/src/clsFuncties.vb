Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports System.ComponentModel

''' <summary>
''' Helpers that keep the caller's database object and the date syntax that was read once, when the
''' instance was built.
''' </summary>
Public Class clsFuncties


    ' ********************************************************************************************************************************************************************************
    ' ********************************************************************************************************************************************************************************
    ' IN DEZE MODULE STAAN DIVERSE FUNCTIES EN SUBS DIE BRUIKBAAR ZIJN VOOR DEZE MODULE EN KUNNEN WORDEN DOORGEGEVEN AAN
    ' ANDERE MODULES.
    ' 
    ' NB. Deze module wordt gebruikt in meerdere modules!!!
    ' ********************************************************************************************************************************************************************************
    ' ********************************************************************************************************************************************************************************
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMfuncties As New BRANODEX.Functies
    Private PMdb As BRANODEX.DataBase = Nothing
    Public sDatumSyntax As String = ""

    ''' <summary>
    ''' The given database object is kept and used for statements such as MaakTabelLeeg.
    ''' sDatumSyntax is read only here, so a later change to the preference is not seen by this
    ''' instance.
    ''' </summary>
    Public Sub New(ByVal db As BRANODEX.DataBase)

        ' De DB die van de aanroepende module is overgenomen gebruiken!
        PMdb = db

        ' Opduit vastleggen wat het gebruikte datumformaat is!
        sDatumSyntax = PMfuncties.SGetDatumSyntax()
    End Sub

    ''' <summary>
    ''' Expects the month as text without a leading zero. "01", "", "13" and any other unmatched
    ''' value fall through to "31". Example: ("2", True) gives "29" and ("2", False) gives "28".
    ''' </summary>
    Public Function GetLastDayOfMonth(ByVal sMonthNumber As String, ByVal bLeapYear As Boolean) As String
        Dim sLastDayOfMonth As String = ""

        ' Get the  last day of the given month.
        If sMonthNumber = "1" Then
            ' Januari heeft 31 dagen!
            sLastDayOfMonth = "31"
        Else
            If sMonthNumber = "2" Then
                ' Februari heeft 28 dagen en in een schrikkeljaar 29!
                If bLeapYear = True Then
                    sLastDayOfMonth = "29"
                Else
                    sLastDayOfMonth = "28"
                End If
            Else
                If sMonthNumber = "3" Then
                    ' Maart heeft 31 dagen!
                    sLastDayOfMonth = "31"
                Else
                    If sMonthNumber = "4" Then
                        ' April heeft 30 dagen!
                        sLastDayOfMonth = "30"
                    Else
                        If sMonthNumber = "5" Then
                            ' Mei heeft 31 dagen!
                            sLastDayOfMonth = "31"
                        Else
                            If sMonthNumber = "6" Then
                                ' Juni heeft 30 dagen!
                                sLastDayOfMonth = "30"
                            Else
                                If sMonthNumber = "7" Then
                                    ' Juli heeft 31 dagen!
                                    sLastDayOfMonth = "31"
                                Else
                                    If sMonthNumber = "8" Then
                                        ' Augustus heeft 31 dagen!
                                        sLastDayOfMonth = "31"
                                    Else
                                        If sMonthNumber = "9" Then
                                            ' September heeft 30 dagen!
                                            sLastDayOfMonth = "30"
                                        Else
                                            If sMonthNumber = "10" Then
                                                ' October heeft 31 dagen!
                                                sLastDayOfMonth = "31"
                                            Else
                                                If sMonthNumber = "11" Then
                                                    ' November heeft 30 dagen!
                                                    sLastDayOfMonth = "30"
                                                Else
                                                    If sMonthNumber = "12" Then
                                                        ' December heeft 31 dagen!
                                                        sLastDayOfMonth = "31"
                                                    Else
                                                        ' Ergens anders is iets fout gegaan...
                                                        ' Gewoon 31 dagen terug geven!
                                                        sLastDayOfMonth = "31"
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        GetLastDayOfMonth = sLastDayOfMonth
    End Function

    ''' <summary>
    ''' Returns False when sYear cannot be converted to an Integer. Examples: 1900 gives False, 2000
    ''' gives True and 2024 gives True.
    ''' </summary>
    Public Function IsLeapYear(ByVal sYear As String) As Boolean
        Dim iTmpValue As Integer

        On Error GoTo ErrorHandler
        ' A failed conversion jumps to ErrorHandler, so bad input returns False instead of
        ' throwing.
        iTmpValue = CInt(sYear)

        If TypeName(iTmpValue) <> "Integer" Then
            ' Mislukt...
            Exit Function
        Else
            ' Dit is een schrikkeljaar als het deelbaar is door 4 maar niet door 100, tenzij het deelbaar is door 400.
            Return ((iTmpValue Mod 4 = 0) And (iTmpValue Mod 100 <> 0)) Or (iTmpValue Mod 400 = 0)
        End If
ErrorHandler:
        Return False
    End Function

    ''' <summary>
    ''' Parts are not zero-padded. For 5 March 2024 this gives "3-5-2024" under MM-DD-YYYY and
    ''' "5-3-2024" otherwise. Any syntax other than exactly "MM-DD-YYYY" puts the day first.
    ''' </summary>
    Public Function GetSQLDatum(ByVal dDatum As DateTime) As String
        ' Secure the date setting in preferences as USA-culture (MM-DD-YYYY) and change to EU-culture (DD-MM-YYYY)
        If sDatumSyntax = "MM-DD-YYYY" Then
            Return dDatum.Month.ToString & "-" & dDatum.Day.ToString & "-" & dDatum.Year.ToString
        Else
            Return dDatum.Day.ToString & "-" & dDatum.Month.ToString & "-" & dDatum.Year.ToString
        End If
    End Function

    ''' <summary>
    ''' The time is 24-hour and unpadded, so 09:05:07 becomes "9:5:7". The date part follows the
    ''' same order rule as GetSQLDatum.
    ''' </summary>
    Public Function GetSQLDatumTijd(ByVal dDatum As DateTime) As String
        ' Secure the date setting in preferences as USA-culture (MM-DD-YYYY) and change to EU-culture (DD-MM-YYYY)
        If sDatumSyntax = "MM-DD-YYYY" Then
            Return dDatum.Month.ToString & "-" & dDatum.Day.ToString & "-" & dDatum.Year.ToString & " " & dDatum.Hour.ToString & ":" & dDatum.Minute.ToString & ":" & dDatum.Second.ToString
        Else
            Return dDatum.Day.ToString & "-" & dDatum.Month.ToString & "-" & dDatum.Year.ToString & " " & dDatum.Hour.ToString & ":" & dDatum.Minute.ToString & ":" & dDatum.Second.ToString
        End If
    End Function

    ''' <summary>
    ''' There is no WHERE clause, so every row is removed. The table name is inserted exactly as
    ''' given, so it must be a bare table name.
    ''' </summary>
    Private Sub MaakTabelLeeg(ByVal sTabel As String)
        Dim strSQL As String
        strSQL = " DELETE * FROM " & sTabel & ""
        PMdb.ExecSQL(strSQL)
    End Sub

    ''' <summary>
    ''' Inner double quotes become single quotes, so the result holds exactly two double quotes.
    ''' Example: He said "hi" becomes "He said 'hi'".
    ''' </summary>
    Public Function ZetChr34(ByVal sString As String) As String
        Return Chr(34) & Replace(sString, Chr(34), "'") & Chr(34)
    End Function

    Friend WithEvents tblFacturenBindingSource As System.Windows.Forms.BindingSource

    ''' <summary>
    ''' A non-empty strSQL replaces dt with a new table named sDataTableName, filled through
    ''' PMdbCloneConn1. With an empty strSQL the passed dt is bound as it is.
    ''' </summary>
    Public Sub GenereerUrenRapportInFrmReport(PMdbCloneConn1 As BRANODEX.DataBase, ByVal sDataTableName As String, ByVal sReportDataSourceName As String, _
                                                     ByVal sReportName As String, ByVal sParameterTitel As String, ByVal sCriteriaString As String, _
                                                     Optional strSQL As String = "", Optional dt As DataTable = Nothing)

        Try

            ' The creation date always uses dd-MM-yyyy, whatever sDatumSyntax says. For 5 March
            ' 2024 this gives "05-03-2024".
            Dim dtVandaag = DateTime.Today.ToString("dd-MM-yyyy")

            If strSQL <> "" Then
                dt = New DataTable(sDataTableName)
                PMdbCloneConn1.GetData(strSQL, dt)
            End If

            ' -------------------------------------------------------------------------------------------------------------------------------------------------
            ' Pass the retrieved article details to the report.
            ' -------------------------------------------------------------------------------------------------------------------------------------------------

            ' Initialize the report form
            Dim frmMyReport As New ReportWindow
            frmMyReport.wfReportViewer.Reset()

            ' Associate the Table data set with Report...
            Dim wfReportDataSource As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
            wfReportDataSource.Name = sReportDataSourceName
            wfReportDataSource.Value = tblFacturenBindingSource
            frmMyReport.wfReportViewer.LocalReport.DataSources.Add(wfReportDataSource)

            ' Clear previous details from form...
            frmMyReport.wfReportViewer.LocalReport.ReportEmbeddedResource = ""
            frmMyReport.wfReportViewer.LocalReport.DataSources.Clear()

            ' Associate Data source and report definition with ReportViewer control
            ' NOTE: Confirm that the proper Report is set to "Build Action" - Embedded Resource in the properties tab
            frmMyReport.wfReportViewer.LocalReport.DataSources.Add(New Microsoft.Reporting.WinForms.ReportDataSource(sReportDataSourceName, dt))
            ' For example, sReportName "Facturen" becomes "FenriRaFacturenExport.Facturen.rdlc".
            ' The name must match the embedded resource exactly.
            frmMyReport.wfReportViewer.LocalReport.ReportEmbeddedResource = "FenriRaFacturenExport." & sReportName & ".rdlc"
            ' Namespace + Report Name (EmbededResource)...

            ' Set the report parameters
            Dim Parameters As New List(Of Microsoft.Reporting.WinForms.ReportParameter)
            Parameters.Clear()
            ' The report definition must declare Titel, Aanmaakdatum, UserID and CriteriaString.
            ' The False argument hides each one from the viewer's parameter prompt.
            Parameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Titel", sParameterTitel, False))
            Parameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("Aanmaakdatum", dtVandaag, False))
            Parameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("UserID", Application.PersoneelsID, False))
            Parameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("CriteriaString", sCriteriaString, False))

            frmMyReport.wfReportViewer.LocalReport.SetParameters(Parameters)

            ' Set processing mode and display
            frmMyReport.wfReportViewer.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local
            frmMyReport.wfReportViewer.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.Normal)
            frmMyReport.wfReportViewer.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth

            ' Show the report form to the user
            frmMyReport.Show()
            frmMyReport.BringIntoView()

        Catch ex As Exception
            ' Every failure above ends here as a message box and is not rethrown to the caller.
            PMmisc.msgBoxError(
                "Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine &
                Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try

    End Sub

End Class
