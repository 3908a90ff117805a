' Builds the data tables and side effects behind hour overviews and exports.
' dtLINQGetWeekoverzichtUren_WPU5_WPU6 groups indirect hours per week and employee and passes its
' query to LINQToDataTable, which turns any sequence of objects into a DataTable by reflection.
' Create__Excel_Stream renders a table as an HTML grid, saves it under a temp path and opens it.
' The remaining methods each run SQL on the BRANODEX.DataBase they are given: filling missing
' entity IDs, summing contract hours over a date range from even/odd week columns, and choosing
' billing defaults.
Imports FenriRaUren.Service_Classes
Imports System.Data.SqlClient
Imports System.IO
Imports FlameUrenBusinessLogic.Entity
Imports System.Data.OleDb
Imports BRANODEX
Imports PM.Globals
Imports FenriRaUren.WerkUrenDataSetTableAdapters
Imports FenriRaUren.DataControl.ClsGlobalFunctions
Imports System.DirectoryServices.AccountManagement
Imports System.Windows.Documents.Serialization
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Windows.Input.StylusPointDescription
Imports System.Web
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports BRANODEX.Configuration

Namespace FenriRaUren
Partial Public Class ClsDatatables

    Public Function dtLINQGetWeekoverzichtUren_WPU5_WPU6(dt As DataTable) As DataTable
        ' Alleen indirecte uren uit wPU 5 en 6 ophalen
        dt.DefaultView.RowFilter = "Type='IndirecteUren'"
        ' Field(Of Integer) and Field(Of Decimal) throw on DBNull, so every filtered row needs
        ' Jaar, Week and UrenIndirectAantal. PersoneelsID sorts as a string, so "10" comes before
        ' "9" within a week.
        Dim SourceQuery = From data In dt.DefaultView.ToTable
                          Group By Jaar = data.Field(Of Integer)("Jaar"), Week = data.Field(Of Integer)("Week"),
                              Werkcode = data.Field(Of String)("WerkcodeID"), Omschrijving = data.Field(Of String)("Omschrijving"),
                              NaamPersoneel = data.Field(Of String)("MedewerkerNaam"), PersoneelsID = data.Field(Of String)("PersoneelsID")
                          Into UrenIndirect = Sum(data.Field(Of Decimal)("UrenIndirectAantal"))
                          Order By Jaar Descending, Week Descending, PersoneelsID
                          Select Jaar, Week, Werkcode, Omschrijving, NaamPersoneel, PersoneelsID, UrenIndirect

        Return LINQToDataTable(SourceQuery)
    End Function

    ''' <summary>
    ''' Columns come from the public properties of the first item's runtime type. Nullable(Of X) is
    ''' unwrapped to X because DataColumn does not accept Nullable types. A Nothing or empty
    ''' sequence gives a table with no columns and no rows.
    ''' </summary>
    Public Shared Function LINQToDataTable(Of T)(ByVal linqList As IEnumerable(Of T)) As DataTable
        Dim dt As New DataTable
        Dim dcArray() As DataColumn = Nothing
        Dim pArray() As PropertyInfo = Nothing
        If linqList Is Nothing Then Return dt

        For Each item As T In linqList
            Dim dr As DataRow
            ' The property list is read only once, so every later item is read with the first
            ' item's PropertyInfo objects and must have the same type.
            If pArray Is Nothing Then
                pArray = item.GetType.GetProperties()
                For Each info As PropertyInfo In pArray
                    Dim tp As Type = info.PropertyType
                    If tp.IsGenericType AndAlso tp.GetGenericTypeDefinition Is GetType(Nullable(Of )) Then
                        tp = tp.GetGenericArguments()(0)
                    End If
                    dt.Columns.Add(New DataColumn(info.Name, tp))
                Next
            End If

            dr = dt.NewRow()
            For Each info As PropertyInfo In pArray
                ' Nothing is stored as DBNull.Value because a DataRow cannot hold Nothing.
                dr(info.Name) = If(info.GetValue(item, Nothing) Is Nothing, DBNull.Value, info.GetValue(item, Nothing))
            Next

            dt.Rows.Add(dr)
        Next
        Return dt

    End Function

    Public Sub Create__Excel_Stream(dt As DataTable, sSelectieInfo As String)
        ' An empty table writes no file and opens nothing.
        If dt.Rows.Count = 0 Then Exit Sub

        Dim dg As System.Web.UI.WebControls.DataGrid
        ' The Selectie column is added to the caller's table at position 0 and stays there. Only
        ' the first row gets the selection text; the other rows leave it empty.
        dt.Columns.Add("Selectie").SetOrdinal(0)
        dt.Rows(0).Item(0) = sSelectieInfo
        Try
            dg = New System.Web.UI.WebControls.DataGrid()
            dg.HeaderStyle.Font.Bold = True
            dg.DataSource = dt
            dg.DataBind()
            ' Slashes and backslashes from the short date are replaced so the date is valid in a
            ' file name, e.g. "24/08/2014" becomes Export_24-08-2014.xls. A second export on the
            ' same day writes to the same file.
            Dim datum = DateTime.Now.ToShortDateString.Replace("/", "-").Replace("\", "-")
            ' Bestand tijdelijk op disk zetten
            Dim sTempFile As String = ConfigService.Current.TempPath & "\Export_" & datum & ".xls"


            ' The file holds HTML table markup, not a binary workbook; the .xls extension makes
            ' the associated spreadsheet program open it. The Using blocks close the file before
            ' it is opened below.
            Using Writer As StreamWriter = New StreamWriter(sTempFile)
                Using _htmlWriter As HtmlTextWriter = New HtmlTextWriter(Writer)
                    dg.RenderControl(_htmlWriter)
                End Using
            End Using

            Dim fi As New System.IO.FileInfo(sTempFile)
            If fi.Exists Then
                ' Starting a process with only a document path opens the file in the program
                ' associated with its extension.
                Dim S As New System.Diagnostics.Process
                S.StartInfo.FileName = fi.FullName
                Try
                    S.Start()
                Catch ex As Exception
                    PMmisc.msgBoxError("Fout bij openen van bestand." & System.Environment.NewLine & System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
                End Try
            End If
        Catch ex As Exception
            ' Failures are shown to the user in a message box and are not passed to the caller.
            PMmisc.msgBoxError("Fout bij genereren van Excelbestand." & System.Environment.NewLine & System.Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Only day registrations with a RelatieID and no EntiteitID are updated. Each one takes the
    ''' entity of its tblNAW relation, or the lowest tblEntiteiten ID when that entity is 0 or null.
    ''' The inner join skips registrations whose RelatieID has no tblNAW row. Rows that are filled
    ''' drop out of the WHERE, so running this again changes only new rows.
    ''' </summary>
    Public Sub VulAlleEntiteitsVeldenInDagregistraties(ByVal PMdbCloneConn As BRANODEX.DataBase)
        Dim sSqlUpdateEntiteiten As String
        sSqlUpdateEntiteiten = "UPDATE tblDagregistraties " &
                               "SET EntiteitID = CASE " &
                                                 "WHEN tblNAW.Entiteit=0 OR tblNAW.Entiteit Is Null THEN (SELECT MIN(ID) FROM tblEntiteiten) " &
                                                 "ELSE tblNAW.Entiteit END " &
                               "FROM tblDagregistraties INNER JOIN tblNAW ON tblNAW.RelatieID = tblDagregistraties.RelatieID " &
                               "WHERE (tblDagregistraties.RelatieID Is Not Null) AND (tblDagregistraties.EntiteitID Is Null)"

        PMdbCloneConn.ExecSQL(sSqlUpdateEntiteiten)
    End Sub

    ' bepaal: Werktijd_Contract voor periode [19-08-2014 t/m 24-08-2014 (vrijdag t/m donderdag)]
    ' in % kans dat tblPersoneelEigenFuncties.Einddatum = 19-08-2014 vroeger in de week dan donderdag.
    Public Function GetSUMContractUrenPersoneelOverPeriode(ByVal PMdbCloneConn As BRANODEX.DataBase, ByVal dBeginDatum As Date,
                                                           ByVal iAantalDagen As Integer, ByVal sSQLafdeling As String,
                                                           ByVal iPersoonID As Integer) As Decimal

        ' The end date is inclusive: a begin date of 18-08-2014 with 7 days gives 24-08-2014.
        Dim dEindDatum As Date = dBeginDatum.AddDays(iAantalDagen - 1)
        Dim sSQLdag As String = ""
        Dim sSQLSuffix As String = ""
        Dim sSQL As String = ""
        Dim dDatum As Date
        Dim dTotaalUren As Decimal = 0
        Dim iPos As Integer
        Dim sQueryDatum As String

        ' Walks the range one day at a time. Each day is mapped to its two-letter column prefix
        ' (Ma … Zo) so that the column names do not depend on the database locale.
        For iPos = 0 To iAantalDagen - 1
            dDatum = dBeginDatum.AddDays(iPos)
            sQueryDatum = PMFuncties.sGetQueryDatumString(dDatum)

            ' Bepaal huidige dagStr, tblDagregistraties.MaOneven => DateName("weekday") is LOCALE afhankelijk(!) en is in NL anders dan in US.
            sSQLdag = dDatum.DayOfWeek.ToString
            ' 17 dec 2011: LINQ gebruikt een expression, filterstring mag geen locale afhankelijkheid hebben.
            If sSQLdag.ToLower = "monday" OrElse sSQLdag.ToLower = "maandag" Then sSQLdag = "Ma"
            If sSQLdag.ToLower = "tuesday" OrElse sSQLdag.ToLower = "dinsdag" Then sSQLdag = "Di"
            If sSQLdag.ToLower = "wednesday" OrElse sSQLdag.ToLower = "woensdag" Then sSQLdag = "Wo"
            If sSQLdag.ToLower = "thursday" OrElse sSQLdag.ToLower = "donderdag" Then sSQLdag = "Do"
            If sSQLdag.ToLower = "friday" OrElse sSQLdag.ToLower = "vrijdag" Then sSQLdag = "Vr"
            If sSQLdag.ToLower = "saturday" OrElse sSQLdag.ToLower = "zaterdag" Then sSQLdag = "Za"
            If sSQLdag.ToLower = "sunday" OrElse sSQLdag.ToLower = "zondag" Then sSQLdag = "Zo"

            ' tblCalendar gebruiken ipv formule
            If CInt(PMdbCloneConn.GetValue("Week", "DatumTabel13", "Van<='" & sQueryDatum & "' AND TM>='" & sQueryDatum & "'")) Mod 2 <> 0 Then
                ' The week number comes from the DatumTabel13 row whose Van–TM range holds the
                ' date. An odd week reads columns such as MaOneven; an even week reads MaEven.
                sSQLSuffix = "Oneven"
            Else
                sSQLSuffix = "Even"
            End If

            ' The department filter is appended directly after a WHERE condition, so it must be
            ' empty or begin with AND. Its table name is rewritten to point at the functions
            ' table.
            sSQLafdeling = sSQLafdeling.Replace("tblDagregistraties", "tblPersoneelEigenFuncties")

            ' Als de hele week binnen de geselecteerde periode valt, selecteer een hele week (alle dagen)
            ' maar houd wel rekening met de persoon zijn eigen begin- en einddatum per dag.
            Dim dtSumContractUren As New DataTable
            ' A whole week is read in one query only when the date is a Monday and its Sunday is
            ' still in range. For example, a start on Tuesday 19-08-2014 with 7 days takes the
            ' per-day branch for every day, because Monday 25-08 plus 6 days passes the end date.
            If sSQLdag = "Ma" AndAlso dDatum.AddDays(6) <= dEindDatum Then
                sSQL = " SELECT Ma" & sSQLSuffix & " AS Ma, Di" & sSQLSuffix & " AS Di, " &
                       " Wo" & sSQLSuffix & " AS Wo, Do" & sSQLSuffix & " AS Do," &
                       " Vr" & sSQLSuffix & " AS Vr, Za" & sSQLSuffix & " As Za, Zo" & sSQLSuffix & " AS Zo, EindDatum, BeginDatum" &
                       " FROM tblPersoneelEigenFuncties" &
                       " WHERE BeginDatum<='" & PMFuncties.sGetQueryDatumString(dDatum.AddDays(6)) & "' AND (EindDatum>='" & sQueryDatum & "' OR EindDatum Is Null)" &
                       sSQLafdeling &
                       " AND tblPersoneelEigenFuncties.PersoonID=" & iPersoonID & ""

                ' Selects every function of the person that overlaps Monday to Sunday: it begins
                ' on or before Sunday and ends on or after Monday, or has no end.
                PMdbCloneConn.GetData(sSQL, dtSumContractUren)

                ' The end date sets how many days count. An empty end date, or one on Sunday or
                ' later, adds all seven days; an end on Wednesday (Monday + 2) adds Ma, Di and Wo.
                For Each row As DataRow In dtSumContractUren.Rows
                    ' ZONDER einddatum of einddatum laat in de week: add alle uren
                    If row("EindDatum") Is DBNull.Value OrElse CDate(row("EindDatum")) >= dDatum.AddDays(6) Then
                        dTotaalUren += CDec(row("Ma")) + CDec(row("Di")) + CDec(row("Wo")) + CDec(row("Do")) + CDec(row("Vr")) +
                                       CDec(row("Za")) + CDec(row("Zo"))
                    ElseIf CDate(row("EindDatum")) = dDatum.AddDays(5) Then
                        dTotaalUren += CDec(row("Ma")) + CDec(row("Di")) + CDec(row("Wo")) + CDec(row("Do")) + CDec(row("Vr")) +
                                       CDec(row("Za"))
                    ElseIf CDate(row("EindDatum")) = dDatum.AddDays(4) Then
                        dTotaalUren += CDec(row("Ma")) + CDec(row("Di")) + CDec(row("Wo")) + CDec(row("Do")) + CDec(row("Vr"))
                    ElseIf CDate(row("EindDatum")) = dDatum.AddDays(3) Then
                        dTotaalUren += CDec(row("Ma")) + CDec(row("Di")) + CDec(row("Wo")) + CDec(row("Do"))
                    ElseIf CDate(row("EindDatum")) = dDatum.AddDays(2) Then
                        dTotaalUren += CDec(row("Ma")) + CDec(row("Di")) + CDec(row("Wo"))
                    ElseIf CDate(row("EindDatum")) = dDatum.AddDays(1) Then
                        dTotaalUren += CDec(row("Ma")) + CDec(row("Di"))
                    ElseIf CDate(row("EindDatum")) = dDatum Then
                        dTotaalUren += CDec(row("Ma"))
                    End If
                    ' A function that begins later in the week does not count the days before its begin date.
                    For iDag As Integer = 0 To (CDate(row("BeginDatum")) - dDatum).Days - 1
                        ' Subtracts columns by position: 0 to 6 are Ma to Zo in the SELECT order.
                        ' A begin date on Wednesday gives 2 days, so Ma and Di are taken off. A
                        ' begin date on or before Monday gives 0 or fewer days, so nothing is
                        ' subtracted.
                        dTotaalUren -= CDec(row(iDag))
                    Next

                Next
                ' Together with the loop's own step this jumps to the next Monday, so the days of
                ' the week just counted are not counted again.
                iPos += 6
            Else
                ' Voor een deel week
                ' Let op: Geen rekening houden met einddatum (bij alle werkdagen gelijk). -> Prestatieverbetering van 10-16 secs naar 5-8 secs.
                sSQL = " SELECT SUM(" & sSQLdag & sSQLSuffix & ") AS ContractUren" &
                       " FROM tblPersoneelEigenFuncties" &
                       " WHERE (('" & sQueryDatum & "' BETWEEN BeginDatum AND EindDatum)" &
                       " OR (BeginDatum<='" & sQueryDatum & "' AND EindDatum Is Null))" &
                       sSQLafdeling &
                       " GROUP BY tblPersoneelEigenFuncties.PersoonID" &
                       " HAVING tblPersoneelEigenFuncties.PersoonID=" & iPersoonID & ""

                PMdbCloneConn.GetData(sSQL, dtSumContractUren)

                For Each row As DataRow In dtSumContractUren.Rows
                    ' SUM over only NULL values returns DBNull, which is skipped.
                    If row("ContractUren") IsNot DBNull.Value Then dTotaalUren += CDec(row("ContractUren"))
                Next
            End If

        Next

        Return dTotaalUren

    End Function

    ''' <summary>
    ''' Returns False when tblInstellingen has FacturatieIsObvMedewerker set to 'True', and True
    ''' otherwise, including when no such setting exists.
    ''' </summary>
    Public Function bGetDefaultEntiteit_is_KlantJN(ByVal PMdbCloneConn As BRANODEX.DataBase, ByVal iPersoonID As Long) As Boolean
        Dim sSQL As String
        sSQL = "SELECT * FROM tblInstellingen WHERE Naam='FacturatieIsObvMedewerker' AND Waarde='True'"
        Dim dt As New DataTable
        PMdbCloneConn.GetData(sSQL, dt)
        If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
            bGetDefaultEntiteit_is_KlantJN = False
        Else
            bGetDefaultEntiteit_is_KlantJN = True
        End If
    End Function

    ' Bepaal TariefWerkcode of TariefPersoneel on basis of: tblPersoneelEigen.Kantoorlocatie -> tblEntiteiten.IsWerkcodeTariefDefault

    Public Function GetStandaardTariefKeuze(database As BRANODEX.DataBase, iPersoonID As Long) As String

        ' The LEFT JOIN still returns a row when the person's Kantoorlocatie matches no entity;
        ' its flag is then null, which gives "Werkcode". Only the first row decides the result.
        Dim dt = New DataTable
        database.GetData($"SELECT tblEntiteiten.ID, tblEntiteiten.IsWerkcodeTariefDefault" &
                         " FROM tblPersoneelEigen LEFT JOIN tblEntiteiten ON tblPersoneelEigen.Kantoorlocatie = tblEntiteiten.ID" &
                         $" WHERE PersoonId = {iPersoonID}", dt)
        For Each dr As DataRow In dt.Rows
            If dr("IsWerkcodeTariefDefault") IsNot DBNull.Value Then
                If CBool(dr("IsWerkcodeTariefDefault")) Then
                    Return "Werkcode"
                Else
                    Return "Persoon"
                End If
            Else
                Return "Werkcode"
            End If
        Next

        ' Entiteit niet ingevuld
        Return "Werkcode"
    End Function

End Class
End Namespace
