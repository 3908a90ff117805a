Imports PM.DataBase
Imports system.windows
Imports system.windows.messageboxbutton
Imports System.Data.Sql
Imports System.Data.sqlclient
Imports System.Data
Imports System.Windows.Controls
Imports System.Windows.media
Imports System.IO
Imports Microsoft.Reporting
Imports Microsoft.Reporting.WinForms
Imports System.ComponentModel.DataAnnotations
Imports BRANODEX.Configuration

Public Class clsFuncties

    Dim PMmisc As New BRANODEX.Miscelaneous
    Friend WithEvents tblVerlofBindingSource As System.Windows.Forms.BindingSource

#Region "Lonen"
    Public Sub BerekenLooptijd(dBegindatum As Date, dEinddatum As Date, txtBox As TextBlock)

        'Bij een einddatum op de 30ste of 31ste en een begindatum op de eerste dag: correctie toepassen

        If dEinddatum.Day.ToString = "31" OrElse dEinddatum.Day.ToString = "30" Then
            If dBegindatum.Day.ToString = "1" Then
                dEinddatum = dEinddatum.AddDays(2)
            End If

        End If


        Dim iTotMonths As Integer
        Dim iTotTime As Double


        iTotMonths = ((dEinddatum.Month + dEinddatum.Year * 12) - (dBegindatum.Month + dBegindatum.Year * 12))

        ' This is minus the number of days from the end date to the same day of the next month, so
        ' it is always negative (for example -31).
        Dim iDagenInMaandNegatief As Double = (dEinddatum - dEinddatum.AddMonths(1)).Days
        ' Because the divider is negative, a start day later than the end day removes a fraction
        ' of a month. Example: start on day 15, end on day 14 one month later → 1 + (1 / -30) ≈
        ' 0.97, which shows as 1.0.
        Dim iDivider As Double = ((dBegindatum.Day) - dEinddatum.Day) / iDagenInMaandNegatief

        ' The result is rounded to one decimal, and ToString then uses the current culture's
        ' decimal separator.
        iTotTime = Math.Round(iTotMonths + iDivider, 1)


        txtBox.Text = iTotTime.ToString
    End Sub
#End Region

    Public Function Dossier_ASCIIconversie(sOrigineleWaarde As String) As String
        Dim sNieuweWaarde As String = ""
        Dim sOneBlock As String
        Dim iAllowedASCII As Integer

        ' An empty string returns "", and Nothing throws on Length.
        For i = 0 To sOrigineleWaarde.Length - 1 Step 1
            'For each signal, convert the block into ASCII
            sOneBlock = sOrigineleWaarde.Substring(i, 1)
            'Verboden tekens zullen weggelaten worden

            'Enkele letters met accenten worden wel toegestaan

            'the verboden tekens, ranges of them are defined in the following: 0-31, 33-44, 46, 47, 58-64, 91-94, 96, 123+
            If sOneBlock = "ë" Or sOneBlock = "é" Or sOneBlock = "è" Or sOneBlock = "ü" Or sOneBlock = "ù" Or sOneBlock = "ö" Or sOneBlock = "ï" Or sOneBlock = "ç" Then
                sNieuweWaarde = sNieuweWaarde & sOneBlock
            Else
                iAllowedASCII = AscW(sOneBlock)
                ' And binds tighter than Or, so each pair is a closed range. What remains allowed
                ' is letters, digits, space (32), hyphen (45) and underscore (95), and every code
                ' from 123 up is dropped.
                If iAllowedASCII >= 0 And iAllowedASCII <= 31 Or iAllowedASCII >= 33 And iAllowedASCII <= 44 Or iAllowedASCII >= 46 And iAllowedASCII <= 47 Or iAllowedASCII >= 58 And iAllowedASCII <= 64 Or iAllowedASCII >= 91 And iAllowedASCII <= 94 Or iAllowedASCII = 96 Or iAllowedASCII >= 123 Then
                    sOneBlock = ""
                End If
                sNieuweWaarde = sNieuweWaarde & sOneBlock
            End If
        Next

        Return sNieuweWaarde
    End Function

    ''' <summary>
    ''' Uses the same ranges as Dossier_ASCIIconversie but without the accented exceptions, so "é"
    ''' counts as an error here even though the conversion keeps it.
    ''' </summary>
    Public Function ASCIIfout(sVeldWaarde As String) As Boolean
        Dim iAllowedASCII As Integer

        For i = 0 To sVeldWaarde.Length - 1 Step 1
            iAllowedASCII = AscW(sVeldWaarde.Substring(i, 1))

            If iAllowedASCII >= 0 And iAllowedASCII <= 31 Or iAllowedASCII >= 33 And iAllowedASCII <= 44 Or iAllowedASCII >= 46 And iAllowedASCII <= 47 Or iAllowedASCII >= 58 And iAllowedASCII <= 64 Or iAllowedASCII >= 91 And iAllowedASCII <= 94 Or iAllowedASCII = 96 Or iAllowedASCII >= 123 Then
                ' Stops at the first disallowed character, and an empty string returns False.
                Return True
            End If
        Next
        Return False
    End Function

#Region "Excel"
    ''' <summary>
    ''' Zet de tabel als HTML-tabel in een .xls-bestand in de tijdelijke map en opent dat met Excel.
    ''' Een lege tabel levert niets op.
    ''' </summary>
    Public Sub Create__Excel_Stream(dt As DataTable)
        If dt.Rows.Count = 0 Then Exit Sub
        Try
            Dim dg As New System.Web.UI.WebControls.DataGrid
            dg.HeaderStyle.Font.Bold = True
            dg.DataSource = dt
            dg.DataBind()
            Dim d As String = DateTime.Now.ToShortDateString().Replace("/", "-").Replace("\", "-")
            Dim sFileName As String = Path.Combine(ConfigService.Current.TempPath, "Export" & "_" & d & ".xls")
            Using sw As New StreamWriter(sFileName)
                Using hw As New System.Web.UI.HtmlTextWriter(sw)
                    dg.RenderControl(hw)
                End Using
            End Using
            Dim oProcess As New Process()
            oProcess.StartInfo.FileName = sFileName
            Try
                oProcess.Start()
            Catch ex As Exception
                PMmisc.msgBoxError("Fout bij openen van bestand." & System.Environment.NewLine & System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            End Try
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij genereren van Excelbestand." & System.Environment.NewLine & System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' De kalenders zetten de datum van een dag in zijn Tag als tekst dag-maand-jaar, soms met een spatie ervoor;
    ''' die wordt in die volgorde gelezen, wat de landinstelling ook is.
    ''' </summary>
    Public Shared Function DatumUitDagTag(oTag As Object) As Date
        Return Date.ParseExact(oTag.ToString.Trim, "d-M-yyyy", Globalization.CultureInfo.InvariantCulture)
    End Function

#Region "MailMerge"
    ''' <summary>
    ''' De aangevinkte regels van de personeelslijst, zonder de kolom Aangevinkt.
    ''' </summary>
    Public Shared Function GeselecteerdPersoneel(dtPersoneel As DataTable) As DataTable
        Dim dt As DataTable = dtPersoneel.Clone()
        For Each row As DataRow In dtPersoneel.Select("Aangevinkt=True")
            dt.ImportRow(row)
        Next
        dt.Columns.Remove("Aangevinkt")
        Return dt
    End Function

    ''' <summary>
    ''' Een regel per kind van een aangevinkt personeelslid: de kolommen van het kind, gevolgd door naam, aanhef en
    ''' postadres van de ouder.
    ''' </summary>
    Public Shared Function KinderenVanSelectie(dtKinderen As DataTable, dtPersoneel As DataTable) As DataTable
        Dim sOuder() As String = {"NaamPersoneel", "Aanhef", "PersoneelPostadres", "PersoneelPostadresPostcode", "PersoneelPostadresPlaats"}
        Dim dt As DataTable = dtKinderen.Clone()
        For Each sKolom As String In sOuder
            If Not dt.Columns.Contains(sKolom) Then dt.Columns.Add(sKolom)
        Next
        For Each rowKind As DataRow In dtKinderen.Rows
            For Each rowOuder As DataRow In dtPersoneel.Select("Aangevinkt=True And PersoonID=" & CInt(rowKind("PersoonID")))
                Dim row As DataRow = dt.Rows.Add(rowKind.ItemArray)
                For Each sKolom As String In sOuder
                    row(sKolom) = rowOuder(sKolom)
                Next
            Next
        Next
        Return dt
    End Function

    ''' <summary>
    ''' Schrijft de tabel als csv-bronbestand voor Word MailMerge: een kopregel met de kolomnamen (de samenvoegvelden)
    ''' en een regel per rij; waarden met een komma, aanhalingsteken of regeleinde staan tussen aanhalingstekens.
    ''' </summary>
    Public Shared Sub SchrijfMailMergeBron(dt As DataTable, sBestand As String)
        Dim Veld = Function(sWaarde As String) If(sWaarde.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0, """" & sWaarde.Replace("""", """""") & """", sWaarde)
        Using writer As New StreamWriter(sBestand, False)
            writer.WriteLine(String.Join(",", dt.Columns.Cast(Of DataColumn).Select(Function(c) Veld(c.ColumnName))))
            For Each row As DataRow In dt.Rows
                writer.WriteLine(String.Join(",", row.ItemArray.Select(Function(v) If(TypeOf v Is Date, CDate(v).ToString("d-M-yyyy"), Veld(v.ToString)))))
            Next
        End Using
    End Sub

#End Region

#Region "Personeelsdossier"
    Public Sub OpenPDFinExterneViewer(sPath As String)
        If sPath <> "" Then
            ' Collapses doubled separators, which appear when a root ending in "\" is joined with
            ' a stored path that starts with "\", as SavePDFfile returns. The first character is
            ' kept as is, so a network path keeps its leading "\\".
            sPath = sPath.Substring(0, 1) & sPath.Substring(1).Replace("\\", "\")
            Dim fiPDFDocument = New FileInfo(sPath)
            If fiPDFDocument.Exists Then
                Using prPDFProcess As New Process()
                    ' Starting the file path itself, rather than a viewer program, lets the associated
                    ' application open the PDF.
                    prPDFProcess.StartInfo.FileName = fiPDFDocument.FullName
                    Try
                        prPDFProcess.Start()
                    Catch ex As Exception
                        PMmisc.msgBoxError("Fout bij openen van bestand." & System.Environment.NewLine & System.Environment.NewLine & _
                                           ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
                    End Try
                End Using
            Else
                PMmisc.msgBoxError("Er is weliswaar een bestandspad van het document opgeslagen, maar op deze locatie kan geen bestand worden gevonden. Probeer het bestand opnieuw te localiseren s.v.p.", "", Nothing)
            End If

        Else
            PMmisc.msgBoxInfo("Er is (nog) geen kopie van het document opgeslagen. Doet u dit eerst a.u.b.", MessageBoxButton.OK, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Returns the stored path relative to the dossier root, starting with "\", or "" when the user
    ''' cancels or any step fails.
    ''' </summary>
    Public Function SavePDFfile(database As BRANODEX.DataBase, sWriteField As String, sCriteriumField As String, sTable As String, iCriteriumID As Long, iPersoonID As Long, sPersoneelsID As String) As String

        Dim sDOsPath As String
        Dim sFileName As String
        Dim sSmallFileName As String

        Try
            sDOsPath = ConfigService.Current.PersoneelsDossier
        Catch ex As Exception
            PMmisc.msgBoxError("Er is geen pad opgegeven voor het personeelsdossier!" & System.Environment.NewLine & System.Environment.NewLine & "De procedure is afgebroken." & System.Environment.NewLine & System.Environment.NewLine & _
                               ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            Return ""
        End Try

        If sDOsPath = "" Then
            'No dossier specified
            PMmisc.msgBoxError("Er is geen pad opgegeven voor het personeelsdossier." & System.Environment.NewLine & System.Environment.NewLine & "De procedure is afgebroken." & System.Environment.NewLine & System.Environment.NewLine & "", CType(Nothing, Window))
            Return ""
        Else

            Dim OpenFileDialog1 As Microsoft.Win32.OpenFileDialog = New Microsoft.Win32.OpenFileDialog()
            'OPEN FILE SELECTION DIALOG:

            OpenFileDialog1.Filter = "PDF Files|*.pdf"

            OpenFileDialog1.ShowDialog()
            sFileName = OpenFileDialog1.FileName

            sSmallFileName = ""

            ' A cancelled dialog skips the copy and the database update and returns "".
            If sFileName <> "" Then 'Abort when no file selected
                'Controle op BESTAAN van dossier
                sDOsPath = sDOsPath & "\" & iPersoonID.ToString & " - " & sPersoneelsID & "\" & "ID-Bescheiden in PDF"
                sSmallFileName = "\" & iPersoonID.ToString & " - " & sPersoneelsID & "\" & "ID-Bescheiden in PDF"

                ' If the ID document folder is missing, the whole folder structure for this
                ' employee is created, which includes that folder.
                If Not System.IO.Directory.Exists(sDOsPath) Then
                    'Map algemene structuur op dossier 
                    MaakDossier(ConfigService.Current.PersoneelsDossier & "\" & iPersoonID.ToString & " - " & sPersoneelsID)
                    If Not System.IO.Directory.Exists(sDOsPath) Then Return ""
                End If

                'Versie dossier: Kijken of bestand reeds bestaat -> naam aanpassen
                Dim sPdfFileName As String = Path.GetFileName(sFileName)
                Dim FileExists As Boolean
                FileExists = File.Exists(sDOsPath & "\" & sPdfFileName)
                'IF FILE EXISTS THAN WE NEED TO EDIT THE NAME
                If FileExists = True Then
                    Dim extension As String = Path.GetExtension(sPdfFileName)
                    Dim ExtensionLength As Integer = extension.Length
                    Dim FileNameLength As Integer = sPdfFileName.Length
                    Dim FileNameWithoutExtension As String = sPdfFileName.Substring(0, FileNameLength - ExtensionLength)
                    ' Example: "contract.pdf" becomes "contract_<short date>_<short time>.pdf"
                    ' with ":" removed and "/" and "\" turned into "-". The time only goes to the
                    ' minute, so a second copy with the same name in the same minute still
                    ' collides.
                    Dim DateAndTime As String = System.DateTime.Now.ToShortDateString & "_" & System.DateTime.Now.ToShortTimeString
                    DateAndTime = DateAndTime.Replace(":", "").Replace("/", "-").Replace("\", "-")
                    sPdfFileName = FileNameWithoutExtension & "_" & DateAndTime & extension
                End If


                sDOsPath = sDOsPath & "\" & sPdfFileName
                sSmallFileName = sSmallFileName & "\" & sPdfFileName
                'BESTAND KOPIËREN
                Try
                    ' File.Copy does not overwrite, so such a collision raises an IOException and
                    ' is reported below.
                    File.Copy(sFileName, sDOsPath)
                Catch ex As System.IO.IOException
                    PMmisc.msgBoxError("Het geselecteerde PDF-bestand is reeds op deze locatie aangetroffen!" & System.Environment.NewLine & System.Environment.NewLine & "De procedure is afgebroken.", "", Nothing)
                    Return ""
                Catch ex As Exception
                    PMmisc.msgBoxError("Fout bij het kopiëren van het geselecteerde PDF-bestand." & System.Environment.NewLine & System.Environment.NewLine & "De procedure is afgebroken." & System.Environment.NewLine & System.Environment.NewLine & _
                               ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
                    Return ""
                End Try
                'COPY SUCCES -> write link to database
                Dim strSQL As String
                ' The database is updated only after a successful copy. Quotes in the path are
                ' doubled for the SQL string literal.
                strSQL = " UPDATE " & sTable &
                " SET " & sWriteField & " ='" & sSmallFileName.Replace("'", "''") & "' WHERE " & sCriteriumField & "=" & iCriteriumID
                If strSQL Is Nothing Then strSQL = ""
                database.ExecSQL(strSQL)
            End If


            Return sSmallFileName
        End If
    End Function

    ''' <summary>
    ''' CreateDirectory also creates sRootFolder and any missing parent folders and leaves existing
    ''' ones alone, so calling this again is harmless. Errors are shown to the user but not raised,
    ''' so the caller has to check the folders itself.
    ''' </summary>
    Public Sub MaakDossier(sRootFolder As String)

        'Maak automatisch de dossierstructuur vanaf sRootFolder
        Try
            'Maak automatisch 9 mappen aan: Algemeen, Arbeidsovereenkomsten, Beoordelingen, 
            'Diplomas - Opleidingen, ID-Bescheiden in PDF, Images, Loonbelasting, 
            'Pensioenovereenkomsten, Ziektekosten 

            Directory.CreateDirectory(sRootFolder & "\Algemeen")
            Directory.CreateDirectory(sRootFolder & "\Arbeidsovereenkomsten")
            Directory.CreateDirectory(sRootFolder & "\Beoordelingen")
            Directory.CreateDirectory(sRootFolder & "\Diplomas - Opleidingen")
            Directory.CreateDirectory(sRootFolder & "\ID-Bescheiden in PDF")
            Directory.CreateDirectory(sRootFolder & "\Images")
            Directory.CreateDirectory(sRootFolder & "\Loonbelasting")
            Directory.CreateDirectory(sRootFolder & "\Pensioenovereenkomsten")
            Directory.CreateDirectory(sRootFolder & "\Ziektekosten")
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het aanmaken van de dossierstructuur." & System.Environment.NewLine & System.Environment.NewLine & _
                               ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try



    End Sub
#End Region

    Public Sub SetColorOfText(UrenAnaloogBox As TextBlock, iValue As Double)
        Dim bcConverter = New BrushConverter
        ' Negative values get one colour, while zero and positive values get the other.
        If iValue < 0 Then
            UrenAnaloogBox.Foreground = TryCast(bcConverter.ConvertFrom("#FF97315A"), Media.Brush)
            Exit Sub
        End If

        UrenAnaloogBox.Foreground = TryCast(bcConverter.ConvertFrom("#FF1F4467"), Media.Brush)
    End Sub

    Public Sub GetVerantwoordelijkheden(PMdbCloneConn As BRANODEX.DataBase)
        'Read the descriptions for the verantwoordelijkheden

        'DEFAULT VALUES (if not locally chosen in parameters)
        App.sVerantwoordelijkheidAccountant = "Accountant"
        App.sVerantwoordelijkheidClientBegeleider = "Cliënt begeleider"
        App.sVerantwoordelijkheidDeclarant = "Declarant"
        App.sVerantwoordelijkheidFiscaalAdviseur = "Fiscaal adviseur"
        App.sVerantwoordelijkheidKwaliteitsbeoordelaar = "Interne kwaliteitsbeoordelaar"

        Dim strSQL = " SELECT ID, code, omschrijving, Module FROM Verantwoordelijkheden ORDER BY omschrijving"

        Dim datatbl As DataTable = New DataTable

        PMdbCloneConn.GetData(strSQL, datatbl)
        ' Rows come in description order, so if a code occurs more than once, the last description
        ' wins. Codes not listed below are ignored.
        For Each row As DataRow In datatbl.Rows
            Select Case row.Item("code").ToString
                Case "ACC"
                    ' DataRow lookup by column name ignores case, so "Omschrijving" finds the
                    ' "omschrijving" column.
                    App.sVerantwoordelijkheidAccountant = row.Item("Omschrijving").ToString
                Case "CB"
                    App.sVerantwoordelijkheidClientBegeleider = row.Item("Omschrijving").ToString
                Case "DEC"
                    App.sVerantwoordelijkheidDeclarant = row.Item("Omschrijving").ToString
                Case "FA"
                    App.sVerantwoordelijkheidFiscaalAdviseur = row.Item("Omschrijving").ToString
                Case "KWB"
                    App.sVerantwoordelijkheidKwaliteitsbeoordelaar = row.Item("Omschrijving").ToString
            End Select

        Next



    End Sub

    Public Sub GenereerLocaalRapport(PMdbCloneConn1 As BRANODEX.DataBase, sDataTableName As String, sReportDataSourceName As String, sReportName As String, sParameterTitel As String, sCriteriaString As String, rpt As ReportViewer, Optional dt As DataTable = Nothing, Optional strSQL As String = "", Optional bShowDocMap As Boolean = True)

        'Generate the report 3 values: sdataTableName (first parameter), "Persoonsgegevens, (report name)

        Try
            'Report in datagrid
            Dim DatumNu As String = System.DateTime.Today.ToString("dd-MM-yyyy")

            'Indien het een rapport betreft gestuurd via een SQL command:
            If strSQL <> "" Then
                'Datatable is missing
                Dim strTableName As String = sDataTableName & ""
                dt = New DataTable(strTableName)
                PMdbCloneConn1.GetData(strSQL, dt)
            End If

            rpt.Reset()

            Dim rds As New ReportDataSource()
            'AANDACHT: naam van rapport->naam van datasource is (volgens VS) case sensitive!!!
            rds.Name = sReportDataSourceName
            rds.Value = tblVerlofBindingSource

            rpt.LocalReport.DataSources.Add(rds)

            rpt.LocalReport.ReportEmbeddedResource = "" 'reset ReportEmbeddedResource to prevent errors 
            rpt.LocalReport.DataSources.Clear()

            ' The name must match the dataset name inside the .rdlc file.
            rpt.LocalReport.DataSources.Add(New ReportDataSource(sReportDataSourceName, dt))
            ' The embedded resource name must be "ObviTra.<report name>.rdlc", or the
            ' report cannot be found.
            rpt.LocalReport.ReportEmbeddedResource = ("ObviTra." + (sReportName + ".rdlc"))
            Dim rds1 = New List(Of ReportParameter)
            ' -- CLEAR the parameters
            rds1.Clear()
            ' The report must declare all four parameters (Titel, Aanmaakdatum, UserID,
            ' CriteriaString). Otherwise SetParameters throws and the error message below is
            ' shown.
            rds1.Add(New ReportParameter("Titel", sParameterTitel, False))
            rds1.Add(New ReportParameter("Aanmaakdatum", DatumNu, False))
            rds1.Add(New ReportParameter("UserID", App.PersoneelsID, False))
            rds1.Add(New ReportParameter("CriteriaString", sCriteriaString, False))
            rpt.LocalReport.SetParameters(rds1)

            rpt.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local 'local = stand alone report //other modes: ProcessingMode.Remote
            rpt.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.Normal)
            rpt.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth

            ' Passing True leaves the document map in whatever state the viewer already has.
            If bShowDocMap = False Then rpt.DocumentMapCollapsed = True
        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & System.Environment.NewLine & System.Environment.NewLine & _
                               ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try

    End Sub


    Public Sub GenereerUrenRapportInFrmReport(PMdbCloneConn1 As BRANODEX.DataBase, sDataTableName As String, sReportDataSourceName As String, sReportName As String, sParameterTitel As String, sCriteriaString As String, Optional strSQL As String = "", Optional dt As DataTable = Nothing, Optional bPrintLayout As Boolean = False)

        'Generate the report 3 values: sdataTableName (first parameter), "Persoonsgegevens, (report name)

        Try
            'Report in datagrid

            Dim DatumNu As String = System.DateTime.Today.ToString("dd-MM-yyyy")

            'Indien het een rapport betreft gestuurd via een SQL command:
            If strSQL <> "" Then
                'Datatable is missing
                Dim strTableName As String = sDataTableName & ""
                dt = New DataTable(strTableName)
                PMdbCloneConn1.GetData(strSQL, dt)
            End If

            ' Each call opens a new window with its own report viewer.
            Dim frmReport As PersonnelReportWindow = New PersonnelReportWindow

            frmReport.wfReportViewer.Reset()

            Dim rds As New ReportDataSource()
            rds.Name = sReportDataSourceName
            rds.Value = tblVerlofBindingSource

            frmReport.wfReportViewer.LocalReport.DataSources.Add(rds)

            frmReport.wfReportViewer.LocalReport.ReportEmbeddedResource = "" 'reset ReportEmbeddedResource to prevent errors 
            frmReport.wfReportViewer.LocalReport.DataSources.Clear()

            frmReport.wfReportViewer.LocalReport.DataSources.Add(New ReportDataSource(sReportDataSourceName, dt))
            frmReport.wfReportViewer.LocalReport.ReportEmbeddedResource = ("ObviTra." + (sReportName + ".rdlc"))

            Dim rds1 = New List(Of ReportParameter)
            ' -- CLEAR the parameters
            rds1.Clear()
            rds1.Add(New ReportParameter("Titel", sParameterTitel, False))
            rds1.Add(New ReportParameter("Aanmaakdatum", DatumNu, False))
            rds1.Add(New ReportParameter("UserID", App.PersoneelsID, False))
            rds1.Add(New ReportParameter("CriteriaString", sCriteriaString, False))
            frmReport.wfReportViewer.LocalReport.SetParameters(rds1)

            frmReport.wfReportViewer.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local 'local = stand alone report //other modes: ProcessingMode.Remote
            If bPrintLayout = False Then
                frmReport.wfReportViewer.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.Normal)
            Else
                frmReport.wfReportViewer.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
            End If

            frmReport.wfReportViewer.ZoomMode = Microsoft.Reporting.WinForms.ZoomMode.PageWidth

            ' The open-window counter is raised before Show, so any exception from Show leaves it
            ' raised as well.
            App.app_iNumberOfOpenedWindows = App.app_iNumberOfOpenedWindows + 1
            frmReport.Show()
            frmReport.BringIntoView()
        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van rapportgegevens!" & System.Environment.NewLine & System.Environment.NewLine & _
                               ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try

    End Sub

    Public Function BepaalSleuteltje() As String

        Dim iDay, iMonth, iyear As Integer
        iDay = Date.Now.Day
        iMonth = Date.Now.Month
        iyear = Date.Now.Year

        Dim lSleuteltje As Long
        ' The result depends only on today's day, month and year, so every call on the same day
        ' returns the same string.
        lSleuteltje = iMonth * iyear * iDay + iDay - iyear - iMonth

        Return lSleuteltje.ToString

    End Function

End Class
