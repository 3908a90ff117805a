' Lists personnel dates from tblPersoneelEigen, either still to come or already past: birthdays of
' employees, partners and children, wedding anniversaries, last working days, contract end dates
' and passport or ID expiry. An administrator can jump from a row to that employee in the
' personnel card window. The constructor opens the database, makes sure the SQL Server function
' fn_CalculateAge exists, and fills the list once. Each option click refills it through
' VulListView, which builds the queries, picks one by the checked option, sizes the columns, runs
' it and writes a count with an average. A double-click hands the row's PersoneelsID to
' parentFormPersoneelsKaart, and closing lowers a shared open-window counter that can end the
' process.
Option Explicit On

Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Partial Public Class ImportantDatesWindow
    ''' <summary>
    ''' Created once in the constructor from the ODBC connection string and reused by every refill
    ''' of the list and by SGetDatumSyntax.
    ''' </summary>
    Dim PMdb As BRANODEX.DataBase = Nothing
    ' De functies class van PM
    Dim PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Private ReadOnly FunctiesLocal As New clsFuncties
    ''' <summary>
    ''' Holds the table currently shown; VulListView replaces it with a new table on each fill. The
    ''' constructor's lookup query uses its own local table, not this field.
    ''' </summary>
    Dim PMdt As DataTable = Nothing
    ''' <summary>
    ''' Date order reported by SGetDatumSyntax; only the exact value "MM-DD-YYYY" puts the month
    ''' first when today's date is written into the queries, any other value gives day first.
    ''' </summary>
    Dim sDatumSyntax As String = ""
    ''' <summary>
    ''' Set by the window that opens this one; GaNaarPersoneelsKaart and the Closing handler read
    ''' it, and when it is Nothing their exceptions are swallowed or handled in the Catch.
    ''' </summary>
    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing

    ''' <summary>
    ''' Ensures fn_CalculateAge exists before the first fill, because every query in VulListView
    ''' calls it for the Leeftijd column; then fills the list for whichever option is checked at
    ''' that moment.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' SQL syntax berekent leeftijd op grond van geboortedatum / FUNCTION FN_CalculateAge wordt daarom aangemaakt als deze niet bestaat.
        Try
            ' Looks the function up by name in INFORMATION_SCHEMA.ROUTINES; no row means it still
            ' has to be created.
            Dim sSQL As String = " SELECT * FROM INFORMATION_SCHEMA.ROUTINES WHERE ROUTINE_TYPE = 'FUNCTION' AND SPECIFIC_NAME='fn_CalculateAge'"
            Dim PMdt As New DataTable
            PMdb.GetData(sSQL, PMdt)

            ' The create runs only when the lookup itself succeeded and found nothing, so a failed
            ' lookup is not mistaken for a missing function.
            If PMdb.ErrorCount = 0 AndAlso PMdt.Rows.Count = 0 Then
                ' The function counts year boundaries with DATEDIFF and subtracts one when the
                ' birthday, written as month*100+day, still lies ahead in the current year.
                ' Example: born on month 10 day 20 (1020), checked on month 3 day 15 (315): 1020 >
                ' 315, so one is taken off. A birth date after the current date returns 0.
                sSQL = " CREATE FUNCTION dbo.fn_CalculateAge" &
                       " (" &
                       " @BirthDate datetime," &
                       " @CurrentDate datetime" &
                       " )" &
                       " RETURNS int AS" &
                       " BEGIN" &
                       " IF @BirthDate > @CurrentDate Return 0" &
                       " DECLARE @Age int" &
                       " SELECT @Age = DATEDIFF(YY, @BirthDate, @CurrentDate) -" &
                       "  CASE" &
                       " WHEN( (MONTH(@BirthDate)*100 + DAY(@BirthDate)) > (MONTH(@CurrentDate)*100 + DAY(@CurrentDate)) )" &
                       " THEN 1 ELSE 0" &
                       " END" &
                       " RETURN @Age" &
                       " End"
                PMdb.ExecSQL(sSQL)
            End If
            ' GetData and ExecSQL do not throw; a failed check or creation is in ErrorCount.
            If PMdb.ErrorCount > 0 Then
                ' Shows the first error text; a nonzero ErrorCount here can come from the lookup
                ' as well as from the create.
                PMmisc.msgBoxError("Er is een fout opgetreden bij het controleren of aanmaken van functie fn_CalculateAge in de database!" & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & PMdb.GetErrorText(1), "", Me)
            End If
        Catch ex As Exception

        End Try

        VulListView()

        ' The tooltip announcing the double-click jump is set only under IsBeheerder, the same
        ' condition the double-click handler checks before doing anything.
        If App.IsBeheerder Then
            lvwExpiratieDatums.ToolTip = PMFuncties.SplitToolTip("Lijst met belangrijke datums. Tip: dubbelklik op een regel om de betreffende medewerker automatisch in de personeelskaart te selecteren.")
        End If
    End Sub

    Private Sub frmToDo_ContentRendered(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Each option button just refills the list; VulListView reads every option state again itself,
    ''' so nothing is passed in.
    ''' </summary>
    Private Sub optAlles_Click(sender As Object, e As RoutedEventArgs)
        VulListView()
    End Sub

    ''' <summary>
    ''' Switches the expiry-type lists between expired dates and dates still to come. Anniversaries
    ''' have no expired view, so their options are disabled while optVerlopen is checked, and a
    ''' checked anniversary option is moved to optArbeidsContract so the refill shows a list that
    ''' takes the expired filter.
    ''' </summary>
    Private Sub optVerlopen_Click(sender As Object, e As RoutedEventArgs)
        If optVerlopen.IsChecked = True Then
            ' Geen verjaardagen partners, kids, trouwdag etc. in lijst tonen
            If optVerjaardagenMedew.IsChecked = True Then optArbeidsContract.IsChecked = True
            If optVerjaardagenPartners.IsChecked = True Then optArbeidsContract.IsChecked = True
            If optVerjaardagenKids.IsChecked = True Then optArbeidsContract.IsChecked = True
            If optTrouwdag.IsChecked = True Then optArbeidsContract.IsChecked = True

            ' Verberg genoemde opties.
            optVerjaardagenMedew.IsEnabled = False
            optVerjaardagenPartners.IsEnabled = False
            optVerjaardagenKids.IsEnabled = False
            optTrouwdag.IsEnabled = False
        Else
            ' Schakel verjaardagen partners, kids, trouwdag etc. weer in
            optVerjaardagenMedew.IsEnabled = True
            optVerjaardagenPartners.IsEnabled = True
            optVerjaardagenKids.IsEnabled = True
            optTrouwdag.IsEnabled = True
        End If

        VulListView()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list. Today's date is written into the SQL in the server's date order,
    ''' and eight SELECT strings are composed. The expired or coming filter is appended to the four
    ''' expiry kinds, and one query is chosen by the checked option. Column widths are then set from
    ''' a name;width list, the query runs, and the count label is written. The If chain tests the
    ''' options in a fixed order and takes the first checked one.
    ''' </summary>
    Private Sub VulListView()
        Dim lvwCol As GridViewColumn
        Dim iCol As Integer = 0, dListViewColumnWidth As Double = 0
        Dim sListViewColumnName As String = ""
        Dim sListViewColumnNames As String = ""

        ' Today as seen by the client; everywhere else the SQL uses GETDATE() from the server.
        Dim dtStartSyntax As Date = Date.Today
        Dim sStartSyntax As String = "" ' Alleen geldig voor MS-SQL
        Dim sVerjaardagPersoneelSyntax As String = ""
        Dim sVerjaardagPartnerSyntax As String = ""
        Dim sTrouwdagSyntax As String = ""
        Dim sDatumUitDienstSyntax As String = ""
        Dim sArbeidsContractSyntax As String = ""
        Dim sIDverloopSyntaxID As String = ""
        Dim sIDverloopSyntaxIDB As String = ""
        Dim sVerjaardagKinderenSyntax As String = ""
        Dim sOrderSyntax As String = ""
        Dim sSelectedSyntax As String = ""

        ' Re-read on every fill. The order decides how sStartSyntax is written.
        sDatumSyntax = PMFuncties.SGetDatumSyntax(PMdb)
        Try
            ' Example for month 3, day 5: "MM-DD-YYYY" gives a string starting "3-5-", any other
            ' value gives "5-3-"; the numbers are not zero-padded. The string is only used inside
            ' quotes in comparisons with DatumUitDienst, so the server must read it in this same
            ' order.
            If sDatumSyntax = "MM-DD-YYYY" Then
                sStartSyntax = dtStartSyntax.Month.ToString & "-" & dtStartSyntax.Day.ToString & "-" & dtStartSyntax.Year.ToString
            Else
                sStartSyntax = dtStartSyntax.Day.ToString & "-" & dtStartSyntax.Month.ToString & "-" & dtStartSyntax.Year.ToString
            End If
        Catch ex As Exception
            ' If the first attempt throws, day-first and then month-first are tried in turn; if
            ' all of them fail, sStartSyntax stays empty.
            Try
                sStartSyntax = dtStartSyntax.Day.ToString & "-" & dtStartSyntax.Month.ToString & "-" & dtStartSyntax.Year.ToString
            Catch ex2 As Exception
                Try
                    sStartSyntax = dtStartSyntax.Month.ToString & "-" & dtStartSyntax.Day.ToString & "-" & dtStartSyntax.Year.ToString
                Catch ex3 As Exception

                End Try
            End Try
        End Try

        ' Employee birthdays. Style 105 is dd-mm-yyyy, so Datum is "dd-mm". Style 102 is
        ' yyyy.mm.dd, so SortDatum is "mm.dd" and sorts in calendar order. WekkerJaar is next year
        ' when the birthday's month*100+day is before today's, otherwise this year: with today at
        ' 601, a 315 birthday gets next year and a 601 birthday this year. ExtraOmschrijving gives
        ' the age reached in WekkerJaar. People out of service before today and the login Admin
        ' are left out.
        sVerjaardagPersoneelSyntax = " SELECT PersoneelsID," &
                                     " NaamPersoneel," &
                                     " dbo.fn_CalculateAge(tblPersoneelEigen.Geboortedatum, GETDATE()) AS Leeftijd," &
                                     " 'Verjaardag medew.' AS Type," &
                                     " LEFT(CONVERT(varchar,Geboortedatum,105), 5) AS Datum," &
                                     " RIGHT(CONVERT(varchar,Geboortedatum,102),5) AS SortDatum," &
                                     " CASE WHEN (MONTH(Geboortedatum)*100 + DAY(Geboortedatum)) <" &
                                     " (MONTH(GETDATE())*100 + DAY(GETDATE())) THEN Year(GETDATE()) +1" &
                                     " ELSE Year(GETDATE()) END AS WekkerJaar," &
                                     " 'Wordt ' + Convert(Varchar, CASE WHEN (MONTH(Geboortedatum)*100 + DAY(Geboortedatum)) <" &
                                     " (MONTH(GETDATE())*100 + DAY(GETDATE())) THEN (year(getdate())+1) - Year(Geboortedatum)" &
                                     " ELSE (year(getdate())) - Year(Geboortedatum) END) + ' (geb. ' + Convert(Varchar(4), Year(GeboorteDatum)) + ')' AS ExtraOmschrijving," &
                                     " DatumInDienst," &
                                     " CAST(DateDiff(mm, DatumInDienst, getDate())/12.0 as DECIMAL(10,1)) as DienstJaren," &
                                     " CASE WHEN PaspoortNummer Is Not Null AND PaspoortNummer<>'' THEN PaspoortNummer ELSE '-' END AS PaspoortNr," &
                                     " CASE WHEN IdentiteitsBewijs Is Not Null AND IdentiteitsBewijs<>'' THEN IdentiteitsBewijs ELSE '-' END AS IDBewijsNr" &
                                     " FROM tblPersoneelEigen" &
                                     " WHERE (Geboortedatum Is Not Null) AND (DatumUitDienst Is Null OR DatumUitDienst>'" & sStartSyntax & "')" &
                                     " AND (PersoneelsID Is Not Null AND Inlognaam<>'Admin')"

        ' Same layout as the employee birthday query but on GeboortedatumPartner; Leeftijd still
        ' comes from the employee's own Geboortedatum, not the partner's.
        sVerjaardagPartnerSyntax = " SELECT PersoneelsID," &
                                   " NaamPersoneel," &
                                   " dbo.fn_CalculateAge(tblPersoneelEigen.Geboortedatum, GETDATE()) AS Leeftijd," &
                                   " 'Verjaardag partner/echtg.' AS Type," &
                                   " LEFT(CONVERT(varchar,GeboortedatumPartner,105), 5) AS Datum," &
                                   " RIGHT(CONVERT(varchar,GeboortedatumPartner,102),5) AS SortDatum," &
                                   " CASE WHEN (MONTH(GeboortedatumPartner)*100 + DAY(GeboortedatumPartner)) <" &
                                   " (MONTH(GETDATE())*100 + DAY(GETDATE())) THEN Year(GETDATE()) +1" &
                                   " ELSE Year(GETDATE()) END AS WekkerJaar," &
                                   " 'Partner wordt ' + Convert(Varchar, CASE WHEN (MONTH(GeboortedatumPartner)*100 + DAY(GeboortedatumPartner)) <" &
                                   " (MONTH(GETDATE())*100 + DAY(GETDATE())) THEN (year(getdate())+1) - Year(GeboortedatumPartner)" &
                                   " ELSE (year(getdate())) - Year(GeboortedatumPartner) END) + ' (geb. ' + Convert(Varchar(4), Year(GeboorteDatumPartner)) + ')' AS ExtraOmschrijving," &
                                   " DatumInDienst," &
                                   " CAST(DateDiff(mm, DatumInDienst, getDate())/12.0 as DECIMAL(10,1)) as DienstJaren," &
                                   " CASE WHEN PaspoortNummer Is Not Null AND PaspoortNummer<>'' THEN PaspoortNummer ELSE '-' END AS PaspoortNr," &
                                   " CASE WHEN IdentiteitsBewijs Is Not Null AND IdentiteitsBewijs<>'' THEN IdentiteitsBewijs ELSE '-' END AS IDBewijsNr" &
                                   " FROM tblPersoneelEigen" &
                                   " WHERE (GeboortedatumPartner Is Not Null) AND (DatumUitDienst Is Null OR DatumUitDienst>'" & sStartSyntax & "')" &
                                   " AND (PersoneelsID Is Not Null AND Inlognaam<>'Admin')"

        ' Wedding anniversaries, with the number of years married reached in WekkerJaar in
        ' ExtraOmschrijving; rows with a DatumOverlijdenPartner are left out.
        sTrouwdagSyntax = " SELECT PersoneelsID," &
                          " NaamPersoneel," &
                          " dbo.fn_CalculateAge(tblPersoneelEigen.Geboortedatum, GETDATE()) AS Leeftijd," &
                          " 'Trouwdag' AS Type," &
                          " LEFT(CONVERT(varchar,Trouwdatum,105), 5) AS Datum," &
                          " RIGHT(CONVERT(varchar,Trouwdatum,102),5) AS SortDatum," &
                          " CASE WHEN (MONTH(Trouwdatum)*100 + DAY(Trouwdatum)) <" &
                          " (MONTH(GETDATE())*100 + DAY(GETDATE())) THEN Year(GETDATE()) +1" &
                          " ELSE Year(GETDATE()) END AS WekkerJaar," &
                          " Convert(Varchar, CASE WHEN (MONTH(Trouwdatum)*100 + DAY(Trouwdatum)) <" &
                          " (MONTH(GETDATE())*100 + DAY(GETDATE())) THEN (year(getdate())+1) - Year(Trouwdatum)" &
                          " ELSE (year(getdate())) - Year(Trouwdatum) END) + '-jarig jubileum (geh. ' + Convert(Varchar(4), Year(TrouwDatum)) + ')' AS ExtraOmschrijving," &
                          " DatumInDienst," &
                          " CAST(DateDiff(mm, DatumInDienst, getDate())/12.0 as DECIMAL(10,1)) as DienstJaren," &
                          " CASE WHEN PaspoortNummer Is Not Null AND PaspoortNummer<>'' THEN PaspoortNummer ELSE '-' END AS PaspoortNr," &
                          " CASE WHEN IdentiteitsBewijs Is Not Null AND IdentiteitsBewijs<>'' THEN IdentiteitsBewijs ELSE '-' END AS IDBewijsNr" &
                          " FROM tblPersoneelEigen" &
                          " WHERE (Trouwdatum Is Not Null) AND (DatumUitDienst Is Null OR DatumUitDienst>'" & sStartSyntax & "')" &
                          " AND (PersoneelsID Is Not Null AND Inlognaam<>'Admin') AND (DatumOverlijdenPartner Is Null)"

        ' Last working day. Unlike the anniversary queries, WekkerJaar is the year of
        ' DatumUitDienst itself, as four characters, and ExtraOmschrijving counts days before or
        ' after today. DienstJaren stops at DatumUitDienst when that lies before today and runs to
        ' today otherwise. Months are divided by 12.0 and kept to one decimal, so 30 months gives
        ' 2.5. There is no out-of-service filter, since that date is the subject.
        sDatumUitDienstSyntax = " SELECT PersoneelsID," &
                                 " NaamPersoneel," &
                                 " dbo.fn_CalculateAge(tblPersoneelEigen.Geboortedatum, GETDATE()) AS Leeftijd," &
                                 " 'Laatste werkdag' AS Type," &
                                 " LEFT(CONVERT(varchar,DatumUitDienst,105), 5) AS Datum," &
                                 " RIGHT(CONVERT(varchar,DatumUitDienst,102),5) AS SortDatum," &
                                 " CONVERT(Varchar(4), DATEPART(yyyy, DatumUitDienst)) AS WekkerJaar," &
                                 " CASE WHEN DatumUitDienst<GetDate() THEN" &
                                 " CONVERT(VarChar, DateDiff(dd, DatumUitDienst, getDate())) + ' dag(en) geleden'" &
                                 " ELSE" &
                                 " 'Over ' + CONVERT(VarChar, DateDiff(dd, getDate(), DatumUitDienst)) + ' dag(en)' END AS ExtraOmschrijving," &
                                 " DatumInDienst," &
                                 " CASE WHEN DatumUitDienst Is Not Null AND DatumUitDienst<'" & sStartSyntax & "' THEN" &
                                 " CAST(DateDiff(mm, DatumInDienst, DatumUitDienst)/12.0 as DECIMAL(10,1)) ELSE CAST(DateDiff(mm, DatumInDienst, getDate())/12.0 as DECIMAL(10,1)) END AS DienstJaren," &
                                 " CASE WHEN PaspoortNummer Is Not Null AND PaspoortNummer<>'' THEN PaspoortNummer ELSE '-' END AS PaspoortNr," &
                                 " CASE WHEN IdentiteitsBewijs Is Not Null AND IdentiteitsBewijs<>'' THEN IdentiteitsBewijs ELSE '-' END AS IDBewijsNr" &
                                 " FROM tblPersoneelEigen" &
                                 " WHERE (PersoneelsID Is Not Null AND Inlognaam<>'Admin')"

        ' Contract end dates. Because the WHERE requires EindDatum, only employees with a contract
        ' row appear, and an employee with several contracts gives one row per contract.
        sArbeidsContractSyntax = " SELECT PersoneelsID," &
                                 " NaamPersoneel," &
                                 " dbo.fn_CalculateAge(tblPersoneelEigen.Geboortedatum, GETDATE()) AS Leeftijd," &
                                 " 'Vervaldatum arbeidscontract' AS Type," &
                                 " LEFT(CONVERT(varchar,tblPersoneelEigenContracten.EindDatum,105), 5) AS Datum," &
                                 " RIGHT(CONVERT(varchar,tblPersoneelEigenContracten.EindDatum,102),5) AS SortDatum," &
                                 " CONVERT(Varchar(4), DATEPART(yyyy, tblPersoneelEigenContracten.EindDatum)) AS WekkerJaar," &
                                 " CASE WHEN tblPersoneelEigenContracten.EindDatum<GetDate() THEN" &
                                 " CONVERT(VarChar, DateDiff(dd, tblPersoneelEigenContracten.EindDatum, getDate())) + ' dag(en) geleden vervallen'" &
                                 " ELSE 'Vervalt over ' + CONVERT(VarChar, DateDiff(dd, getDate(), tblPersoneelEigenContracten.EindDatum)) + ' dag(en)'" &
                                 " END AS ExtraOmschrijving," &
                                 " DatumInDienst," &
                                 " CAST(DateDiff(mm, DatumInDienst, getDate())/12.0 as DECIMAL(10,1)) as DienstJaren," &
                                 " CASE WHEN PaspoortNummer Is Not Null AND PaspoortNummer<>'' THEN PaspoortNummer ELSE '-' END AS PaspoortNr," &
                                 " CASE WHEN IdentiteitsBewijs Is Not Null AND IdentiteitsBewijs<>'' THEN IdentiteitsBewijs ELSE '-' END AS IDBewijsNr" &
                                 " FROM tblPersoneelEigen" &
                                 " LEFT JOIN tblPersoneelEigenContracten ON tblPersoneelEigenContracten.PersoonID = tblPersoneelEigen.PersoonID" &
                                 " WHERE (tblPersoneelEigenContracten.EindDatum Is Not Null) AND (DatumUitDienst Is Null OR DatumUitDienst>'" & sStartSyntax & "')" &
                                 " AND (PersoneelsID Is Not Null AND Inlognaam<>'Admin')"

        ' Passport expiry. When optID is checked it is joined by UNION with the ID-card query
        ' below, so both must keep the same columns in the same order.
        sIDverloopSyntaxID = " SELECT PersoneelsID," &
                             " NaamPersoneel," &
                             " dbo.fn_CalculateAge(tblPersoneelEigen.Geboortedatum, GETDATE()) AS Leeftijd," &
                             " 'Vervaldatum paspoort' AS Type," &
                             " LEFT(CONVERT(varchar,ExpDatumPaspoort,105), 5) AS Datum," &
                             " RIGHT(CONVERT(varchar,ExpDatumPaspoort,102),5) AS SortDatum," &
                             " CONVERT(Varchar(4), DATEPART(yyyy, ExpDatumPaspoort)) AS WekkerJaar," &
                             " CASE WHEN ExpDatumPaspoort<GetDate() THEN" &
                             " CONVERT(VarChar, DateDiff(dd, ExpDatumPaspoort, getDate())) + ' dag(en) geleden vervallen'" &
                             " ELSE 'Vervalt over ' + CONVERT(VarChar, DateDiff(dd, getDate(), ExpDatumPaspoort)) + ' dag(en)'" &
                             " END AS ExtraOmschrijving," &
                             " DatumInDienst," &
                             " CAST(DateDiff(mm, DatumInDienst, getDate())/12.0 as DECIMAL(10,1)) as DienstJaren," &
                             " CASE WHEN PaspoortNummer Is Not Null AND PaspoortNummer<>'' THEN PaspoortNummer ELSE '-' END AS PaspoortNr," &
                             " CASE WHEN IdentiteitsBewijs Is Not Null AND IdentiteitsBewijs<>'' THEN IdentiteitsBewijs ELSE '-' END AS IDBewijsNr" &
                             " FROM tblPersoneelEigen" &
                             " WHERE (ExpDatumPaspoort Is Not Null) AND (DatumUitDienst Is Null OR DatumUitDienst>'" & sStartSyntax & "')" &
                             " AND (PersoneelsID Is Not Null AND Inlognaam<>'Admin')"

        ' ID-card expiry, the second half of that UNION; an employee with both expiry dates gives
        ' two rows.
        sIDverloopSyntaxIDB = " SELECT PersoneelsID," &
                              " NaamPersoneel," &
                              " dbo.fn_CalculateAge(tblPersoneelEigen.Geboortedatum, GETDATE()) AS Leeftijd," &
                              " 'Vervaldatum identiteitsbewijs' AS Type," &
                              " LEFT(CONVERT(varchar,ExpDatumIdentiteitsbewijs,105), 5) AS Datum," &
                              " RIGHT(CONVERT(varchar,ExpDatumIdentiteitsbewijs,102),5) AS SortDatum," &
                              " CONVERT(Varchar(4), DATEPART(yyyy, ExpDatumIdentiteitsbewijs)) AS WekkerJaar," &
                              " CASE WHEN ExpDatumIdentiteitsbewijs<GetDate() THEN" &
                              " CONVERT(VarChar, DateDiff(dd, ExpDatumIdentiteitsbewijs, getDate())) + ' dag(en) geleden vervallen'" &
                              " ELSE 'Vervalt over ' + CONVERT(VarChar, DateDiff(dd, getDate(), ExpDatumIdentiteitsbewijs)) + ' dag(en)'" &
                              " END AS ExtraOmschrijving," &
                              " DatumInDienst," &
                              " CAST(DateDiff(mm, DatumInDienst, getDate())/12.0 as DECIMAL(10,1)) as DienstJaren," &
                              " CASE WHEN PaspoortNummer Is Not Null AND PaspoortNummer<>'' THEN PaspoortNummer ELSE '-' END AS PaspoortNr," &
                              " CASE WHEN IdentiteitsBewijs Is Not Null AND IdentiteitsBewijs<>'' THEN IdentiteitsBewijs ELSE '-' END AS IDBewijsNr" &
                              " FROM tblPersoneelEigen" &
                              " WHERE (ExpDatumIdentiteitsbewijs Is Not Null) AND (DatumUitDienst Is Null OR DatumUitDienst>'" & sStartSyntax & "')" &
                              " AND (PersoneelsID Is Not Null AND Inlognaam<>'Admin')"

        ' Children's birthdays, one row per child through the INNER JOIN on PersoonID. Type
        ' carries the child's RoepnaamKind, or '?' when it is null, and Leeftijd is still the
        ' employee's age.
        sVerjaardagKinderenSyntax = " SELECT PersoneelsID," &
                                    " NaamPersoneel," &
                                    " dbo.fn_CalculateAge(tblPersoneelEigen.Geboortedatum, GETDATE()) AS Leeftijd," &
                                    " 'Verjaardag kind ' +" &
                                    " CASE WHEN tblKinderen.RoepnaamKind Is Not Null THEN tblKinderen.RoepnaamKind ELSE '?' END AS Type," &
                                    " LEFT(CONVERT(varchar,tblKinderen.GeboorteDatumKind,105), 5) AS Datum," &
                                    " RIGHT(CONVERT(varchar,tblKinderen.GeboorteDatumKind,102),5) AS SortDatum," &
                                    " CASE WHEN (MONTH(tblKinderen.GeboorteDatumKind)*100 + DAY(tblKinderen.GeboorteDatumKind)) <" &
                                    " (MONTH(GETDATE())*100 + DAY(GETDATE())) THEN Year(GETDATE()) +1" &
                                    " ELSE Year(GETDATE()) END AS WekkerJaar," &
                                    " 'Kind wordt ' + Convert(Varchar, CASE WHEN (MONTH(tblKinderen.GeboortedatumKind)*100 + DAY(tblKinderen.GeboortedatumKind)) <" &
                                    " (MONTH(GETDATE())*100 + DAY(GETDATE())) THEN (year(getdate())+1) - Year(tblKinderen.GeboortedatumKind)" &
                                    " ELSE (year(getdate())) - Year(tblKinderen.GeboortedatumKind) END) + ' (geb. ' + Convert(Varchar(4), Year(tblKinderen.GeboorteDatumKind)) + ')' AS ExtraOmschrijving," &
                                    " DatumInDienst," &
                                    " CAST(DateDiff(mm, DatumInDienst, getDate())/12.0 as DECIMAL(10,1)) as DienstJaren," &
                                    " CASE WHEN PaspoortNummer Is Not Null AND PaspoortNummer<>'' THEN PaspoortNummer ELSE '-' END AS PaspoortNr," &
                                    " CASE WHEN IdentiteitsBewijs Is Not Null AND IdentiteitsBewijs<>'' THEN IdentiteitsBewijs ELSE '-' END AS IDBewijsNr" &
                                    " FROM tblPersoneelEigen" &
                                    " INNER JOIN tblKinderen ON tblPersoneelEigen.PersoonID = tblKinderen.persoonID" &
                                    " WHERE (tblKinderen.GeboorteDatumKind Is Not Null) AND (DatumUitDienst Is Null OR DatumUitDienst>'" & sStartSyntax & "')" &
                                    " AND (PersoneelsID Is Not Null AND Inlognaam<>'Admin')"

        ' Sorts by year first and then by "mm.dd", so anniversaries still to come this year are
        ' listed before those that roll over to next year.
        sOrderSyntax = " ORDER BY WekkerJaar, SortDatum"

        ' Voeg een Where clause toe om de datums te filteren
        If optVerlopen.IsChecked = True Then
            ' Each expiry query already ends in a WHERE clause, so the filter is appended with
            ' AND. With optVerlopen only dates before the server's current moment remain,
            ' otherwise only dates from now on. The anniversary queries get no such filter.
            sArbeidsContractSyntax &= " AND (tblPersoneelEigenContracten.EindDatum < GETDATE())"
            sIDverloopSyntaxID &= " AND (ExpDatumPaspoort < GETDATE())"
            sIDverloopSyntaxIDB &= " AND (ExpDatumIdentiteitsbewijs < GETDATE())"
            sDatumUitDienstSyntax &= " AND (DatumUitDienst < GETDATE())"
        Else
            sArbeidsContractSyntax &= " AND (tblPersoneelEigenContracten.EindDatum >= GETDATE())"
            sIDverloopSyntaxID &= " AND (ExpDatumPaspoort >= GETDATE())"
            sIDverloopSyntaxIDB &= " AND (ExpDatumIdentiteitsbewijs >= GETDATE())"
            sDatumUitDienstSyntax &= " AND (DatumUitDienst >= GETDATE())"
        End If

        ' The first checked option wins. The four anniversary lists name seven columns; the other
        ' lists add DatumInDienst, DienstJaren, PaspoortNr and IDBewijsNr.
        If optVerjaardagenMedew.IsChecked = True Then
            ' Verjaardagen medewerkers
            sSelectedSyntax = sVerjaardagPersoneelSyntax & sOrderSyntax
            sListViewColumnNames = "PersoneelsID;100,NaamPersoneel;150,Leeftijd;70,Type;160,Datum;60,WekkerJaar;50,ExtraOmschrijving;170"
        ElseIf optVerjaardagenPartners.IsChecked = True Then
            ' Verjaardagen partners
            sSelectedSyntax = sVerjaardagPartnerSyntax & sOrderSyntax
            sListViewColumnNames = "PersoneelsID;100,NaamPersoneel;150,Leeftijd;70,Type;160,Datum;60,WekkerJaar;50,ExtraOmschrijving;170"
        ElseIf optVerjaardagenKids.IsChecked = True Then
            ' Verjaardagen kinderen
            sSelectedSyntax = sVerjaardagKinderenSyntax & sOrderSyntax
            sListViewColumnNames = "PersoneelsID;100,NaamPersoneel;150,Leeftijd;70,Type;160,Datum;60,WekkerJaar;50,ExtraOmschrijving;170"
        ElseIf optTrouwdag.IsChecked = True Then
            ' Trouwdag
            sSelectedSyntax = sTrouwdagSyntax & sOrderSyntax
            sListViewColumnNames = "PersoneelsID;100,NaamPersoneel;150,Leeftijd;70,Type;160,Datum;60,WekkerJaar;50,ExtraOmschrijving;170"
        ElseIf optDatumUitDienst.IsChecked = True Then
            ' Laatste werkdag (datum uit dienst)
            sSelectedSyntax = sDatumUitDienstSyntax & sOrderSyntax
            sListViewColumnNames = "PersoneelsID;100,NaamPersoneel;150,Leeftijd;70,Type;160,Datum;60,WekkerJaar;50,ExtraOmschrijving;170,DatumInDienst;100,DienstJaren;90,PaspoortNr;90,IDBewijsNr;90"
        ElseIf optArbeidsContract.IsChecked = True Then
            ' Vervaldatum Arbeidscontract
            sSelectedSyntax = sArbeidsContractSyntax & sOrderSyntax
            sListViewColumnNames = "PersoneelsID;100,NaamPersoneel;150,Leeftijd;70,Type;160,Datum;60,WekkerJaar;50,ExtraOmschrijving;170,DatumInDienst;100,DienstJaren;90,PaspoortNr;90,IDBewijsNr;90"
        ElseIf optID.IsChecked = True Then
            ' Vervaldatum identiteitsbewijzen
            sSelectedSyntax = sIDverloopSyntaxID & " UNION" & sIDverloopSyntaxIDB & sOrderSyntax
            ' Note: ExpDatumPaspoort kan leeg zijn of gevuld. Hetzelfde geld voor ExpDatumIdentiteitsbewijs.
            sListViewColumnNames = "PersoneelsID;100,NaamPersoneel;150,Leeftijd;70,Type;160,Datum;60,WekkerJaar;50,ExtraOmschrijving;170,DatumInDienst;100,DienstJaren;90,PaspoortNr;90,IDBewijsNr;90"
        End If

        iCol = 0 : dListViewColumnWidth = 0 : sListViewColumnName = ""
        ' Each comma-separated entry is "columnname;width", to be matched against the binding path
        ' of each GridView column.
        Dim aListViewColumnNames() As String = System.Text.RegularExpressions.Regex.Split(sListViewColumnNames, ",")

        ' Columns are neither added nor removed; each existing column's Width is set, and a width
        ' of 0 hides any column not named for the chosen list.
        For Each lvwCol In TryCast(lvwExpiratieDatums.View, GridView).Columns
            Try
                ' For a column without DisplayMemberBinding the cast yields Nothing and reading
                ' Path throws, which the Catch turns into an empty name and width 0.
                sListViewColumnName = DirectCast(lvwCol.DisplayMemberBinding, System.Windows.Data.Binding).Path.Path
            Catch ex As Exception
                ' The column does not have a name (header) and it is not bound to a column.
                ' Example: a blank column to fill the empty part of the list view if its Width is not full.
                sListViewColumnName = ""
                dListViewColumnWidth = 0
            End Try

            If sListViewColumnName <> "" Then
                For iCol = 0 To aListViewColumnNames.GetLength(0) - 1
                    Dim aListViewColumnName() As String = System.Text.RegularExpressions.Regex.Split(aListViewColumnNames(iCol).ToString, ";")
                    ' Names are compared exactly after trimming, so a difference in case leaves
                    ' the column at width 0.
                    If aListViewColumnName(0).ToString.Trim = sListViewColumnName Then
                        Try
                            ' A matching entry whose width CDbl cannot read, or that has no width
                            ' part, falls back to 120.
                            dListViewColumnWidth = CDbl(aListViewColumnName(1).ToString.Trim)
                            Exit For
                        Catch ex As Exception
                            dListViewColumnWidth = 120 ' Fallback width
                            Exit For
                        End Try
                    End If
                    ' Reached only when this entry did not match; if no entry matches, the width
                    ' is still 0 after the loop.
                    dListViewColumnWidth = 0
                Next
            End If

            lvwCol.Width = dListViewColumnWidth
        Next

        ' Query data and count records
        PMdt = New DataTable
        ' A fresh table is filled so that rows from the previous query do not mix in.
        PMdb.GetData(sSelectedSyntax, PMdt)

        ' Update count info
        Dim iRecordCount As Integer = 0
        Dim sRecordCount As String = ""

        Dim RecLeeftijd As Double = 0, RecDienstAantalJaren As Double = 0
        Try
            ' Leeftijd and DienstJaren are summed for the averages. DienstJaren keeps its one
            ' decimal: 2.5 stays 2.5. An exception stops
            ' the loop, and the count keeps the rows reached so far.
            For Each row In PMdt.Select
                iRecordCount += 1
                ' A DBNull value gives an empty string and is skipped for the sum but still
                ' counted in iRecordCount, so it lowers the average. Example: ages 30 and 40 plus
                ' one empty row give 70 / 3 = 23.3.
                If row.Item("Leeftijd").ToString <> "" Then RecLeeftijd += CInt(row.Item("Leeftijd"))
                If row.Item("DienstJaren").ToString <> "" Then RecDienstAantalJaren += CDbl(row.Item("DienstJaren"))
            Next
        Catch ex As Exception

        End Try

        ' Guards the division when the query returned no rows; both averages then stay 0 and no
        ' average text is added below.
        If iRecordCount > 0 Then
            RecLeeftijd = RecLeeftijd / iRecordCount
            RecDienstAantalJaren = RecDienstAantalJaren / iRecordCount
        End If

        sRecordCount = "Aantal personeelsleden in lijst: " & iRecordCount.ToString

        ' Only the employee-birthday list shows an average age, and only the last-working-day and
        ' contract lists show average service years. The children list replaces the whole text,
        ' and the other lists show the count alone. "N1" formats with one decimal in the current
        ' culture.
        If optVerjaardagenMedew.IsChecked = True Then
            If RecLeeftijd > 0 Then
                sRecordCount &= System.Environment.NewLine & " (gemiddelde leeftijd: " & RecLeeftijd.ToString("N1") & ")"
            End If
        ElseIf optVerjaardagenKids.IsChecked = True Then
            sRecordCount = "Aantal kinderverjaardagen in lijst: " & iRecordCount.ToString
        ElseIf optDatumUitDienst.IsChecked = True OrElse optArbeidsContract.IsChecked = True Then
            If RecDienstAantalJaren > 0 Then
                sRecordCount &= System.Environment.NewLine & " (gemiddeld aantal dienstjaren: " & RecDienstAantalJaren.ToString("N1") & ")"
            End If
        End If

        txtCountSelected.Text = sRecordCount


        ' The new table becomes the list's DataContext, and the selection is cleared so that no
        ' row stays selected from the previous list.
        lvwExpiratieDatums.DataContext = PMdt
        lvwExpiratieDatums.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Navigates only when the click landed inside a row. Starting from the clicked element,
    ''' VisualTreeHelper.GetParent is followed upward until a ListViewItem is found or the root is
    ''' passed, so double-clicks on the header or on empty space do nothing.
    ''' </summary>
    Private Sub lvwExpiratieDatums_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        ' Check if the user can view personnel file. If not, exit the sub.
        If Not App.IsBeheerder Then Exit Sub

        ' Check if there is data available
        If lvwExpiratieDatums.Items.Count = 0 Then Exit Sub

        Dim dependencyObject As DependencyObject = TryCast(e.OriginalSource, DependencyObject)
        If dependencyObject Is Nothing Then
            Exit Sub
        End If

        While dependencyObject IsNot Nothing
            If TypeOf dependencyObject Is ListViewItem Then
                GaNaarPersoneelsKaart()
                Exit Sub
            End If
            dependencyObject = VisualTreeHelper.GetParent(dependencyObject)
        End While
    End Sub

    ''' <summary>
    ''' Reads PersoneelsID from the list's selected row rather than from the clicked element. If the
    ''' personnel card's chkActief is unchecked, it is checked and its click handler called before
    ''' the employee is chosen in cmbPersoneel and the first tab shown. Any exception, such as a
    ''' Nothing parentFormPersoneelsKaart or no selected row, is swallowed and nothing happens.
    ''' </summary>
    Private Sub GaNaarPersoneelsKaart()
        Try
            Dim sPersoneelsID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwExpiratieDatums), "PersoneelsID").ToString

            If Not parentFormPersoneelsKaart.chkActief.IsChecked Then
                parentFormPersoneelsKaart.chkActief.IsChecked = True
                ' The handler is called directly because setting IsChecked in code raises no Click
                ' event.
                parentFormPersoneelsKaart.chkActief_Click(Nothing, Nothing)
            End If

            ' Geselecteerde persoon in personeelskaart presenteren in eerste tabblad
            parentFormPersoneelsKaart.cmbPersoneel.SelectedValue = sPersoneelsID
            ' Eerste tabblad instellen
            parentFormPersoneelsKaart.tbCtrl.SelectedIndex = 0

            parentFormPersoneelsKaart.Focus()
            parentFormPersoneelsKaart.BringIntoView()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmHelp()
        ' Opens the manual page for the personnel card through PM_ShowHelp.
        PMmisc.PM_ShowHelp("http://docs.vendor.example/manual/personeelskaart.html")
    End Sub

    Private Sub frmClose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each close lowers App.app_iNumberOfOpenedWindows by one. When the personnel card is no
    ''' longer loaded and the counter reaches 0, the process is ended with Kill. If
    ''' parentFormPersoneelsKaart is Nothing, reading IsLoaded throws and the Catch takes that same
    ''' not-loaded path.
    ''' </summary>
    Private Sub frmToDo_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        Try
            If parentFormPersoneelsKaart.IsLoaded Then
                App.app_iNumberOfOpenedWindows -= 1
            Else
                App.app_iNumberOfOpenedWindows -= 1
                If App.app_iNumberOfOpenedWindows = 0 Then System.Diagnostics.Process.GetCurrentProcess().Kill()
            End If
        Catch ex As Exception
            App.app_iNumberOfOpenedWindows -= 1
            If App.app_iNumberOfOpenedWindows = 0 Then System.Diagnostics.Process.GetCurrentProcess().Kill()
        End Try
    End Sub

End Class
