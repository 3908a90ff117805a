' Shared helpers for a VAT return program: filing-deadline checks, start and end dates of a return
' period, month lengths, showing text in Notepad, picking a combo box entry, feeding RDLC reports,
' launching an external program and reading a relation's current address. The methods do not
' depend on each other except HaalLaatsteDagVanMaand, which calls IsLeapYear. Each database method
' takes its connection as an argument, so the class keeps no connection state. Its only shared
' state is PMmisc, which every report and launch helper uses to show errors and notices to the
' user.
Imports System.Windows.Forms.Application
Imports System.Windows
Imports System.IO
Imports Microsoft.Reporting.WinForms
Public Class clsFuncties
    Dim PMmisc As New BRANODEX.Miscelaneous
    ''' <summary>
    ''' Returns whether today is still on or before the last send date for the message kind. For
    ''' jaar J that is 31 August of J+1 for Omzetbelasting, 31 December of J+5 for OBSUP and 31
    ''' December of J+7 for ICP. Any other kind leaves the date at Date.MinValue, so the result is
    ''' False.
    ''' </summary>
    Public Function IsUitersteVerzendDatumGeldig(ByVal berichtSoort As String, ByVal jaar As Integer) As Boolean
        Dim uitersteVerzenddatum As New Date

        If berichtSoort = "Omzetbelasting" Then uitersteVerzenddatum = New Date(jaar + 1, 8, 31)
        If berichtSoort = "OBSUP" Then uitersteVerzenddatum = New Date(jaar + 5, 12, 31)
        If berichtSoort = "ICP" Then uitersteVerzenddatum = New Date(jaar + 7, 12, 31)

        If Date.Today <= uitersteVerzenddatum Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Results are written to ByRef Object parameters, so AddMonths and AddDays on them are
    ''' late-bound. If iAangifteperiode matches no case, both parameters keep the values the caller
    ''' passed in.
    ''' </summary>
    Public Sub HaalBeginEnEinddatumTijdvak(ByVal iJaar As Integer, ByVal iAangifteperiode As Integer, ByVal iTijdvak As Integer, ByRef dBegindatum As Object, ByRef dEinddatum As Object)
        Select Case iAangifteperiode
            ' The end date is found by going back from January 1 of the next year. For iTijdvak 3,
            ' AddMonths(-9) gives April 1 and minus one day gives March 31, so month lengths and
            ' leap years come out right.
            Case PMspecials.Aangifteperiode.Maand : dBegindatum = New Date(iJaar, iTijdvak, 1)
                dEinddatum = New Date(iJaar + 1, 1, 1)
                dEinddatum = dEinddatum.AddMonths(iTijdvak - 12)
                dEinddatum = dEinddatum.AddDays(-1)
            ' Tijdvak n starts in month 3n-2. For iTijdvak 2 that is April 1, and the end is July
            ' 1 minus one day, which is June 30.
            Case PMspecials.Aangifteperiode.Kwartaal : dBegindatum = New Date(iJaar, iTijdvak * 3 - 2, 1)
                dEinddatum = dBegindatum 'Berekening op basis van Begindatum
                dEinddatum = dEinddatum.AddMonths(3)
                dEinddatum = dEinddatum.AddDays(-1)
            Case PMspecials.Aangifteperiode.Jaar : dBegindatum = New Date(iJaar, 1, 1)
                dEinddatum = New Date(iJaar, 12, 31)
            ' Each tijdvak shifts January 1 by a fixed month offset and then spans three months.
            ' Tijdvak 1 gives November 1 of the previous year to January 31, 3 gives February 1 to
            ' April 30, and 8 gives September 1 to November 30. Values outside 1 to 8 give January
            ' 1 to March 31.
            Case PMspecials.Aangifteperiode.Boekjaarkwartaal : dBegindatum = New Date(iJaar, 1, 1)
                If iTijdvak = 1 Then dBegindatum = dBegindatum.AddMonths(-2)
                If iTijdvak = 2 Then dBegindatum = dBegindatum.AddMonths(-1)
                If iTijdvak = 3 Then dBegindatum = dBegindatum.AddMonths(1)
                If iTijdvak = 4 Then dBegindatum = dBegindatum.AddMonths(2)
                If iTijdvak = 5 Then dBegindatum = dBegindatum.AddMonths(4)
                If iTijdvak = 6 Then dBegindatum = dBegindatum.AddMonths(5)
                If iTijdvak = 7 Then dBegindatum = dBegindatum.AddMonths(7)
                If iTijdvak = 8 Then dBegindatum = dBegindatum.AddMonths(8)
                dEinddatum = dBegindatum 'Berekening op basis van Begindatum
                dEinddatum = dEinddatum.AddMonths(3)
                dEinddatum = dEinddatum.AddDays(-1)
            ' Each window is two months long, and the windows start three months apart. Tijdvak 1
            ' runs January to February, 2 April to May, 3 July to August and 4 October to
            ' November. Other values fall back to the January window.
            Case PMspecials.Aangifteperiode.TweeMaands : dBegindatum = New Date(iJaar, 1, 1)
                If iTijdvak = 1 Then 'Vrijstelling Kleine Ondernemersregeling
                ElseIf iTijdvak = 2 Then
                    dBegindatum = dBegindatum.AddMonths(3)
                ElseIf iTijdvak = 3 Then
                    dBegindatum = dBegindatum.AddMonths(6)
                ElseIf iTijdvak = 4 Then
                    dBegindatum = dBegindatum.AddMonths(9)
                End If
                dEinddatum = dBegindatum 'Berekening op basis van Begindatum
                dEinddatum = dEinddatum.AddMonths(2)
                dEinddatum = dEinddatum.AddDays(-1)
        End Select
    End Sub
    ''' <summary>
    ''' Month numbers outside 1 to 12 reach Case Else and get 31 rather than an error.
    ''' </summary>
    Public Function HaalLaatsteDagVanMaand(ByVal iMaand As Byte, ByVal iJaar As Integer) As Byte
        Dim iLaatsteDag As Byte
        Select Case iMaand
            Case 2 : If Me.IsLeapYear(iJaar) Then iLaatsteDag = 29 Else iLaatsteDag = 28
            Case 1, 3, 5, 7, 8, 10, 12 : iLaatsteDag = 31
            Case 4, 6, 9, 11 : iLaatsteDag = 30
            Case Else : iLaatsteDag = 31
        End Select
        Return iLaatsteDag
    End Function
    Private Function IsLeapYear(ByVal iYear As Integer) As Boolean
        Try
            ' And binds tighter than Or, so this reads as divisible by 4 and not by 100, or
            ' divisible by 400. So 1900 gives False and 2000 gives True.
            Return (((iYear Mod 4 = 0) And (iYear Mod 100 <> 0) Or (iYear Mod 400 = 0)))
        Catch Excp As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' GetTempFileName creates an empty file and returns its path. The text is written and the
    ''' writer closed before Notepad opens the file. Any exception, including a failure to start
    ''' Notepad, gives False.
    ''' </summary>
    Public Function OpenTempBestandInKladblak(ByVal sTekst As String) As Boolean
        Try
            Dim sBestand As String = Path.GetTempFileName
            Dim fsFile As StreamWriter
            fsFile = New StreamWriter(sBestand)
            fsFile.WriteLine(sTekst)
            fsFile.Close()
            System.Diagnostics.Process.Start("notepad.exe", sBestand)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Selects the first item whose Content text equals sWaarde exactly. With no match the current
    ''' selection is left as it was. Every entry must be a ComboBoxItem for the For Each cast to
    ''' succeed.
    ''' </summary>
    Public Sub ZetComboItem(ByVal cmb As Controls.ComboBox, ByVal sWaarde As String)
        For Each cbi As Controls.ComboBoxItem In cmb.Items
            If cbi.Content.ToString = sWaarde Then
                cmb.SelectedItem = cbi
                Exit Sub
            End If
        Next
    End Sub
    Friend WithEvents tblOmzetbelastingBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Opens a new ReportWindow in the given window state and fills its viewer. With a non-empty
    ''' strSQL, any passed dt is replaced by a new table filled from the query. Otherwise the
    ''' caller's dt is used as is. Errors go to a message box and are not rethrown.
    ''' </summary>
    Public Sub GenereerRapportInFrmReport(ByVal PMdbCloneConn1 As BRANODEX.DataBase,
                                          ByVal sDataTableName As String,
                                          ByVal sReportDataSourceName As String,
                                          ByVal sReportName As String,
                                          ByVal paramList As List(Of ReportParameter),
                                          ByVal wState As WindowState,
                                          Optional ByVal strSQL As String = "",
                                          Optional ByVal dt As DataTable = Nothing)
        Try
            If strSQL <> "" Then 'Als strSQL ingevuld is, het rapport uit een SQL commando halen; is lege string, uit het "langslepen van de velden.
                dt = New DataTable(If(sDataTableName, ""))
                PMdbCloneConn1.GetData(strSQL, dt)
            End If
            Dim frmReport1 = New ReportWindow With {.WindowState = wState}
            frmReport1.wfReportViewer.Reset()
            Dim rds = New ReportDataSource
            rds.Name = sReportDataSourceName
            rds.Value = Me.tblOmzetbelastingBindingSource
            frmReport1.wfReportViewer.LocalReport.DataSources.Add(rds)
            frmReport1.wfReportViewer.LocalReport.ReportEmbeddedResource = ""
            ' After Clear, the only data source left is the one built from dt. Its name must match
            ' the dataset name in the RDLC file.
            frmReport1.wfReportViewer.LocalReport.DataSources.Clear()
            frmReport1.wfReportViewer.LocalReport.DataSources.Add(New ReportDataSource(sReportDataSourceName, dt))
            ' The resource name is the assembly prefix, the report name and .rdlc, so the report
            ' must be embedded under exactly that name. Parameters go to SetParameters after the
            ' report is set, because they must match that report's declared parameters.
            frmReport1.wfReportViewer.LocalReport.ReportEmbeddedResource = "FenriRaOmzetbelasting." & sReportName & ".rdlc"
            frmReport1.wfReportViewer.LocalReport.SetParameters(paramList)
            frmReport1.wfReportViewer.ProcessingMode = ProcessingMode.Local
            frmReport1.wfReportViewer.SetDisplayMode(DisplayMode.Normal)
            frmReport1.wfReportViewer.ZoomMode = ZoomMode.PageWidth
            frmReport1.Show()
            frmReport1.BringIntoView()
        Catch Excp As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & Excp.Message, Excp.Message, Nothing)
        End Try
    End Sub
    Friend WithEvents tblPlanningBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Fills a viewer supplied by the caller instead of opening a window. The data source handling
    ''' matches GenereerRapportInFrmReport.
    ''' </summary>
    Public Sub GenereerLocaalRapport(ByVal PMdbCloneConn1 As BRANODEX.DataBase, ByVal sDataTableName As String, ByVal sReportDataSourceName As String, ByVal sReportName As String, ByVal sParameterTitel As String, ByVal sCriteriaString As String, ByVal rpt As ReportViewer, Optional ByVal dt As DataTable = Nothing, Optional ByVal strSQL As String = "", Optional ByVal bShowDocMap As Boolean = True)
        Try
            Dim d As String = Date.Today.ToString("dd-MM-yyyy")
            If strSQL <> "" Then 'Als strSQL ingevuld is, het rapport uit een SQL commando halen; is lege string, uit het "langslepen van de velden.
                dt = New DataTable(If(sDataTableName, ""))
                PMdbCloneConn1.GetData(strSQL, dt)
            End If
            rpt.Reset()
            Dim rds = New ReportDataSource
            rds.Name = sReportDataSourceName
            rds.Value = Me.tblPlanningBindingSource
            rpt.LocalReport.DataSources.Add(rds)
            rpt.LocalReport.ReportEmbeddedResource = ""
            rpt.LocalReport.DataSources.Clear()
            rpt.LocalReport.DataSources.Add(New ReportDataSource(sReportDataSourceName, dt))
            ' Here the report is looked up under the FenriRaOmzetbelasting prefix.
            rpt.LocalReport.ReportEmbeddedResource = "FenriRaOmzetbelasting." & sReportName & ".rdlc"
            ' The RDLC report must declare all four of these parameters: Titel, Aanmaakdatum
            ' (today as dd-MM-yyyy), UserID and CriteriaString.
            Dim paramList As New List(Of ReportParameter)
            paramList.Clear()
            paramList.Add(New ReportParameter("Titel", sParameterTitel, False))
            paramList.Add(New ReportParameter("Aanmaakdatum", d, False))
            paramList.Add(New ReportParameter("UserID", Application.PersoneelsID, False))
            paramList.Add(New ReportParameter("CriteriaString", sCriteriaString, False))
            rpt.LocalReport.SetParameters(paramList)
            rpt.ProcessingMode = ProcessingMode.Local
            rpt.SetDisplayMode(DisplayMode.Normal)
            rpt.ZoomMode = ZoomMode.PageWidth
            ' Only a False bShowDocMap changes anything. With True, the viewer's document map
            ' state stays as Reset left it.
            If bShowDocMap = False Then rpt.DocumentMapCollapsed = True
        Catch Excp As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & Excp.Message, Excp.Message, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Looks for the program next to the running assembly and shows a notice if it is missing.
    ''' </summary>
    Public Sub OpstartenSBRManager(ByVal kvknummer As String, ByVal berichtsoort As String, ByVal bestandsnaamSBRManager As String)
        Dim pad As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        Dim programma As String = pad & "\" & bestandsnaamSBRManager
        If Not File.Exists(programma) Then
            PMmisc.Information("Het programma " & bestandsnaamSBRManager & " kan niet worden gevonden in de map '" & pad & "'." & Environment.NewLine & Environment.NewLine & "U kunt het programma installeren via BRANODEX-UpdateManager.", Nothing)
            Exit Sub
        End If
        Dim process1 As New Process
        process1.StartInfo.FileName = programma
        Dim args As String = ""
        ' Each non-empty value adds a flag with a leading space. For kvknummer K and berichtsoort
        ' B the arguments are " -k K -b B".
        If kvknummer <> "" Then args = args & " -k " & kvknummer
        If berichtsoort <> "" Then args = args & " -b " & berichtsoort
        If args <> "" Then process1.StartInfo.Arguments = args
        ' The wait cursor covers only the Start call. Start does not wait for the program to exit.
        Windows.Input.Mouse.OverrideCursor = Windows.Input.Cursors.Wait
        process1.Start()
        Windows.Input.Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Clears every ByRef output first, so the caller gets empty strings and False when no address
    ''' is found.
    ''' </summary>
    Public Function HaalAdres(ByVal PMdbCloneConn As BRANODEX.DataBase, ByVal iRelatieID As Integer, ByVal iAdresTypeID As Integer, ByRef sStraat As String, ByRef sHuisnummer As String, ByRef sHuisnummertoevoeging As String, ByRef sPostcode As String, ByRef sPlaats As String, Optional ByRef sLocatieomschrijving As String = "", Optional ByRef sRegionaam As String = "", Optional ByRef sLand As String = "", Optional ByRef bIsBuitenlandsAdres As Boolean = False, Optional ByRef sIsoCode3 As String = "") As Boolean
        sStraat = ""
        sHuisnummer = ""
        sHuisnummertoevoeging = ""
        sPostcode = ""
        sPlaats = ""
        sLocatieomschrijving = ""
        sRegionaam = ""
        sLand = ""
        bIsBuitenlandsAdres = False
        sIsoCode3 = ""
        Dim bGevonden As Boolean = False
        ' Only links without an Einddatum, meaning current addresses, of the given type are read.
        ' The LEFT JOIN keeps addresses that have no country, and those give an empty Land.
        Dim strSQL As String = "SELECT Straat, Huisnummer, Huisnummertoevoeging, Postcode, Plaats, Locatieomschrijving, Regionaam, IsPostbus, Naam As Land, IsoCode2, IsoCode3 FROM tblAdressen INNER JOIN tblRelatieAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID LEFT OUTER JOIN tblIsoLanden ON tblIsoLanden.ID = tblAdressen.LandID WHERE tblRelatieAdressen.RelatieID = " & iRelatieID & " AND tblRelatieAdressen.Einddatum IS NULL AND tblRelatieAdressen.AdresTypeID = " & iAdresTypeID
        Dim reader As Odbc.OdbcDataReader = PMdbCloneConn.GetReader(strSQL)
        Try
            ' If several rows match, each one overwrites the outputs, so the last row read is the
            ' one returned.
            While reader.Read
                bGevonden = True
                sStraat = reader("Straat").ToString.Trim
                sHuisnummer = reader("Huisnummer").ToString.Trim
                sHuisnummertoevoeging = reader("Huisnummertoevoeging").ToString.Trim
                ' Postcode is not trimmed, unlike the other fields.
                sPostcode = reader("Postcode").ToString
                sPlaats = reader("Plaats").ToString.Trim
                sLocatieomschrijving = reader("Locatieomschrijving").ToString.Trim
                sRegionaam = reader("Regionaam").ToString.Trim
                sLand = reader("Land").ToString.Trim
                sIsoCode3 = reader("IsoCode3").ToString.Trim
                ' An address counts as foreign only when Land is filled in and differs from
                ' "Nederland".
                If sLand <> "Nederland" And sLand <> "" Then bIsBuitenlandsAdres = True
            End While
        Catch ex As Exception
            ' A read error gives False, but outputs filled before the error keep those values.
            bGevonden = False
        End Try
        reader.Close()
        Return bGevonden
    End Function
End Class
