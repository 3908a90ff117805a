' Turns day-level hour and item rows into week rows, and builds, trims, sorts and totals a period
' pivot for a report. dtVulVirtualPMdtWeek gives each source row one week row, with the day's
' quantity in its weekday column and all seven dates filled in around it. dtCreatePeriodePivot
' makes one row per group, Werkcode and Artikelcode combination, with an "aantal" and an "omzet"
' column per period, and fills them from an amounts list through a key index.
' dtRemove_Add_And_SortColumns shows ReportPreferenceWindow and uses the user's choices to drop
' rows and columns and to sort. It can then group the rows and add totals, with
' dtTotaliseerHorizontaal summing each row across its period columns.
Imports System.Windows

Namespace FenriRaUren
Partial Public Class ClsDatatables

    ''' <summary>
    ''' Every input row becomes exactly one output row, so entries on three days of a week give
    ''' three rows, each with one non-zero day quantity. The input needs the columns read below,
    ''' such as Dag, Datum, Aantal and TariefcodeID, and it needs Van and TM only when
    ''' bInclusiefdatumTabel13 is True.
    ''' </summary>
    Public Function dtVulVirtualPMdtWeek(ByVal dt As DataTable, ByVal bInclusiefdatumTabel13 As Boolean) As DataTable
        Dim dtWeek As New DataTable
        Try
            dtWeek.Columns.Add("Jaar", Type.GetType("System.Int16"))
            dtWeek.Columns.Add("Week", Type.GetType("System.Int16"))
            dtWeek.Columns.Add("Jaarcode")
            dtWeek.Columns.Add("UrenJN")
            dtWeek.Columns.Add("UrenDirectJN")
            dtWeek.Columns.Add("Type") 'Het type kan 'UrenDirect' of 'UrenIndirect' of 'Stuks' zijn.
            dtWeek.Columns.Add("UrenTekst")
            dtWeek.Columns.Add("AfspraakID")
            dtWeek.Columns.Add("Zoekcode")
            dtWeek.Columns.Add("KlantNr")
            dtWeek.Columns.Add("BedrijfsNaam")
            dtWeek.Columns.Add("PersoneelsID")
            dtWeek.Columns.Add("PersoonID", Type.GetType("System.Int32"))
            dtWeek.Columns.Add("PersoonIDSort")
            dtWeek.Columns.Add("MedewerkerNaam")
            dtWeek.Columns.Add("WerkcodeID")
            dtWeek.Columns.Add("Categorie")
            dtWeek.Columns.Add("Tariefcode")
            dtWeek.Columns.Add("ArtikelID")
            dtWeek.Columns.Add("Omschrijving")
            dtWeek.Columns.Add("Toelichting")
            dtWeek.Columns.Add("Afdeling")
            dtWeek.Columns.Add("MaAantal", Type.GetType("System.Decimal"))
            dtWeek.Columns.Add("DiAantal", Type.GetType("System.Decimal"))
            dtWeek.Columns.Add("WoAantal", Type.GetType("System.Decimal"))
            dtWeek.Columns.Add("DoAantal", Type.GetType("System.Decimal"))
            dtWeek.Columns.Add("VrAantal", Type.GetType("System.Decimal"))
            dtWeek.Columns.Add("ZaAantal", Type.GetType("System.Decimal"))
            dtWeek.Columns.Add("ZoAantal", Type.GetType("System.Decimal"))
            dtWeek.Columns.Add("Eenheidsprijs", Type.GetType("System.Decimal"))
            'De weeks kunnen nu over de maand/jaargrens heen gaan.
            'Vandaar kunnen de datums van alle afzonderlijke dagen ook verschillende datums
            'in plaats van in een bepaalde week opgenomen gebruikt worden.
            Dim dcMaDatum As New DataColumn("MaDatum")
            dcMaDatum.DataType = Type.GetType("System.DateTime")
            dtWeek.Columns.Add(dcMaDatum)
            Dim dcDiDatum As New DataColumn("DiDatum")
            dcDiDatum.DataType = Type.GetType("System.DateTime")
            dtWeek.Columns.Add(dcDiDatum)
            Dim dcWoDatum As New DataColumn("WoDatum")
            dcWoDatum.DataType = Type.GetType("System.DateTime")
            dtWeek.Columns.Add(dcWoDatum)
            Dim dcDoDatum As New DataColumn("DoDatum")
            dcDoDatum.DataType = Type.GetType("System.DateTime")
            dtWeek.Columns.Add(dcDoDatum)
            Dim dcVrDatum As New DataColumn("VrDatum")
            dcVrDatum.DataType = Type.GetType("System.DateTime")
            dtWeek.Columns.Add(dcVrDatum)
            Dim dcZaDatum As New DataColumn("ZaDatum")
            dcZaDatum.DataType = Type.GetType("System.DateTime")
            dtWeek.Columns.Add(dcZaDatum)
            Dim dcZoDatum As New DataColumn("ZoDatum")
            dcZoDatum.DataType = Type.GetType("System.DateTime")
            dtWeek.Columns.Add(dcZoDatum)
            Dim dcVan As New DataColumn("Van") 'Org.Begindatum
            dcVan.DataType = Type.GetType("System.DateTime")
            dtWeek.Columns.Add(dcVan)
            Dim dcTM As New DataColumn("TM") 'Org.Einddatum
            dcTM.DataType = Type.GetType("System.DateTime")
            dtWeek.Columns.Add(dcTM)
        Catch ex As Exception
            dtWeek.Clear()
        End Try
        For Each oDRdt As DataRow In dt.Rows
            Dim oDRdtWeek As DataRow = dtWeek.NewRow
            oDRdtWeek("Jaar") = oDRdt("Jaar")
            oDRdtWeek("Jaarcode") = oDRdt("Jaarcode")
            oDRdtWeek("Week") = oDRdt("Week")
            oDRdtWeek("UrenJN") = oDRdt("UrenJN")
            ' The classification compares string forms, so a Boolean True or the text "True"
            ' matches but "true" or 1 do not. UrenJN "True" with a real Zoekcode (not "-" and not
            ' empty) counts as direct hours. UrenJN "True" with "-" or an empty Zoekcode counts as
            ' indirect. Anything else is Stuks and leaves UrenDirectJN and UrenTekst empty.
            If oDRdt("UrenJN").ToString = "True" AndAlso oDRdt("Zoekcode").ToString <> "-" AndAlso
                    oDRdt("Zoekcode").ToString <> "" Then
                oDRdtWeek("UrenDirectJN") = "True"
                oDRdtWeek("Type") = "UrenDirect"
                oDRdtWeek("UrenTekst") = "Totaal directe uren"
            Else
                If oDRdt("UrenJN").ToString = "True" Then
                    If oDRdt("Zoekcode").ToString = "-" OrElse oDRdt("Zoekcode").ToString = "" Then
                        oDRdtWeek("UrenDirectJN") = "False"
                        oDRdtWeek("Type") = "UrenIndirect"
                        oDRdtWeek("UrenTekst") = "Totaal indirecte uren"
                    End If
                Else
                    oDRdtWeek("Type") = "Stuks"
                End If
            End If
            oDRdtWeek("AfspraakID") = oDRdt("AfspraakID")
            oDRdtWeek("AfspraakID") = 0
            oDRdtWeek("Zoekcode") = oDRdt("Zoekcode")
            oDRdtWeek("KlantNr") = oDRdt("KlantNr")
            oDRdtWeek("BedrijfsNaam") = oDRdt("BedrijfsNaam")
            oDRdtWeek("PersoonID") = oDRdt("PersoonID")
            oDRdtWeek("PersoonIDSort") = oDRdt("PersoonIDSort")
            oDRdtWeek("PersoneelsID") = oDRdt("PersoneelsID")
            oDRdtWeek("MedewerkerNaam") = oDRdt("MedewerkerNaam")
            oDRdtWeek("WerkcodeID") = oDRdt("WerkcodeID")
            oDRdtWeek("Categorie") = oDRdt("Categorie")
            oDRdtWeek("Tariefcode") = oDRdt("TariefcodeID")
            oDRdtWeek("ArtikelID") = oDRdt("ArtikelID")
            oDRdtWeek("Omschrijving") = oDRdt("Omschrijving")
            oDRdtWeek("Toelichting") = oDRdt("Toelichting")
            oDRdtWeek("Afdeling") = oDRdt("Afdeling")
            ' All seven quantities are zeroed first, so after the weekday branch below the six
            ' other days read 0 instead of DBNull.
            oDRdtWeek("MaAantal") = 0
            oDRdtWeek("DiAantal") = 0
            oDRdtWeek("WoAantal") = 0
            oDRdtWeek("DoAantal") = 0
            oDRdtWeek("VrAantal") = 0
            oDRdtWeek("ZaAantal") = 0
            oDRdtWeek("ZoAantal") = 0
            oDRdtWeek("Eenheidsprijs") = oDRdt("Eenheidsprijs")
            ' When the source has no Van and TM columns, both get the current moment so the
            ' DateTime columns are never empty.
            If bInclusiefdatumTabel13 Then
                oDRdtWeek("Van") = oDRdt("Van") 'Org.begindatum
                oDRdtWeek("TM") = oDRdt("TM") 'Org.einddatum
            Else
                oDRdtWeek("Van") = Date.Now 'Org.begindatum
                oDRdtWeek("TM") = Date.Now 'Org.einddatum
            End If
            ' Dag is matched case-insensitively against English and Dutch weekday names. The other
            ' six dates come from offsetting Datum within a Monday-to-Sunday week. For example, a
            ' "woensdag" row with Datum D gets MaDatum D-2 and ZoDatum D+4, so one week can cross
            ' a month or year boundary. If Dag matches no name, all quantities stay 0 and all
            ' seven date columns stay DBNull.
            If oDRdt("Dag").ToString.ToLower = "monday" OrElse oDRdt("Dag").ToString.ToLower = "maandag" Then
                ' Only this branch converts with CDec. The other branches rely on the Decimal
                ' column type to convert Aantal on assignment.
                oDRdtWeek("MaAantal") = CDec(oDRdt("Aantal"))
                oDRdtWeek("MaDatum") = oDRdt("Datum")
                oDRdtWeek("DiDatum") = CDate(oDRdt("Datum")).AddDays(1)
                oDRdtWeek("WoDatum") = CDate(oDRdt("Datum")).AddDays(2)
                oDRdtWeek("DoDatum") = CDate(oDRdt("Datum")).AddDays(3)
                oDRdtWeek("VrDatum") = CDate(oDRdt("Datum")).AddDays(4)
                oDRdtWeek("ZaDatum") = CDate(oDRdt("Datum")).AddDays(5)
                oDRdtWeek("ZoDatum") = CDate(oDRdt("Datum")).AddDays(6)
            ElseIf oDRdt("Dag").ToString.ToLower = "tuesday" OrElse oDRdt("Dag").ToString.ToLower = "dinsdag" Then
                oDRdtWeek("DiAantal") = oDRdt("Aantal")
                oDRdtWeek("DiDatum") = oDRdt("Datum")
                oDRdtWeek("MaDatum") = CDate(oDRdt("Datum")).AddDays(-1)
                oDRdtWeek("WoDatum") = CDate(oDRdt("Datum")).AddDays(1)
                oDRdtWeek("DoDatum") = CDate(oDRdt("Datum")).AddDays(2)
                oDRdtWeek("VrDatum") = CDate(oDRdt("Datum")).AddDays(3)
                oDRdtWeek("ZaDatum") = CDate(oDRdt("Datum")).AddDays(4)
                oDRdtWeek("ZoDatum") = CDate(oDRdt("Datum")).AddDays(5)
            ElseIf oDRdt("Dag").ToString.ToLower = "wednesday" OrElse oDRdt("Dag").ToString.ToLower = "woensdag" Then
                oDRdtWeek("WoAantal") = oDRdt("Aantal")
                oDRdtWeek("WoDatum") = oDRdt("Datum")
                oDRdtWeek("MaDatum") = CDate(oDRdt("Datum")).AddDays(-2)
                oDRdtWeek("DiDatum") = CDate(oDRdt("Datum")).AddDays(-1)
                oDRdtWeek("DoDatum") = CDate(oDRdt("Datum")).AddDays(1)
                oDRdtWeek("VrDatum") = CDate(oDRdt("Datum")).AddDays(2)
                oDRdtWeek("ZaDatum") = CDate(oDRdt("Datum")).AddDays(3)
                oDRdtWeek("ZoDatum") = CDate(oDRdt("Datum")).AddDays(4)
            ElseIf oDRdt("Dag").ToString.ToLower = "thursday" OrElse oDRdt("Dag").ToString.ToLower = "donderdag" Then
                oDRdtWeek("DoAantal") = oDRdt("Aantal")
                oDRdtWeek("DoDatum") = oDRdt("Datum")
                oDRdtWeek("MaDatum") = CDate(oDRdt("Datum")).AddDays(-3)
                oDRdtWeek("DiDatum") = CDate(oDRdt("Datum")).AddDays(-2)
                oDRdtWeek("WoDatum") = CDate(oDRdt("Datum")).AddDays(-1)
                oDRdtWeek("VrDatum") = CDate(oDRdt("Datum")).AddDays(1)
                oDRdtWeek("ZaDatum") = CDate(oDRdt("Datum")).AddDays(2)
                oDRdtWeek("ZoDatum") = CDate(oDRdt("Datum")).AddDays(3)
            ElseIf oDRdt("Dag").ToString.ToLower = "friday" OrElse oDRdt("Dag").ToString.ToLower = "vrijdag" Then
                oDRdtWeek("VrAantal") = oDRdt("Aantal")
                oDRdtWeek("VrDatum") = oDRdt("Datum")
                oDRdtWeek("MaDatum") = CDate(oDRdt("Datum")).AddDays(-4)
                oDRdtWeek("DiDatum") = CDate(oDRdt("Datum")).AddDays(-3)
                oDRdtWeek("WoDatum") = CDate(oDRdt("Datum")).AddDays(-2)
                oDRdtWeek("DoDatum") = CDate(oDRdt("Datum")).AddDays(-1)
                oDRdtWeek("ZaDatum") = CDate(oDRdt("Datum")).AddDays(1)
                oDRdtWeek("ZoDatum") = CDate(oDRdt("Datum")).AddDays(2)
            ElseIf oDRdt("Dag").ToString.ToLower = "saturday" OrElse oDRdt("Dag").ToString.ToLower = "zaterdag" Then
                oDRdtWeek("ZaAantal") = oDRdt("Aantal")
                oDRdtWeek("ZaDatum") = oDRdt("Datum")
                oDRdtWeek("MaDatum") = CDate(oDRdt("Datum")).AddDays(-5)
                oDRdtWeek("DiDatum") = CDate(oDRdt("Datum")).AddDays(-4)
                oDRdtWeek("WoDatum") = CDate(oDRdt("Datum")).AddDays(-3)
                oDRdtWeek("DoDatum") = CDate(oDRdt("Datum")).AddDays(-2)
                oDRdtWeek("VrDatum") = CDate(oDRdt("Datum")).AddDays(-1)
                oDRdtWeek("ZoDatum") = CDate(oDRdt("Datum")).AddDays(1)
            ElseIf oDRdt("Dag").ToString.ToLower = "sunday" OrElse oDRdt("Dag").ToString.ToLower = "zondag" Then
                oDRdtWeek("ZoAantal") = oDRdt("Aantal")
                oDRdtWeek("ZoDatum") = oDRdt("Datum")
                oDRdtWeek("MaDatum") = CDate(oDRdt("Datum")).AddDays(-6)
                oDRdtWeek("DiDatum") = CDate(oDRdt("Datum")).AddDays(-5)
                oDRdtWeek("WoDatum") = CDate(oDRdt("Datum")).AddDays(-4)
                oDRdtWeek("DoDatum") = CDate(oDRdt("Datum")).AddDays(-3)
                oDRdtWeek("VrDatum") = CDate(oDRdt("Datum")).AddDays(-2)
                oDRdtWeek("ZaDatum") = CDate(oDRdt("Datum")).AddDays(-1)
            End If
            dtWeek.Rows.Add(oDRdtWeek)
        Next
        ' Marks every added row as Unchanged, so the returned table reports no pending changes.
        dtWeek.AcceptChanges()
        Return dtWeek
    End Function

    ''' <summary>
    ''' The result has a column named by sGroupBy, then Werkcode, Artikelcode and Omschrijving, then
    ''' a Decimal "&lt;PeriodeSort&gt; aantal" and "&lt;PeriodeSort&gt; omzet" pair for each
    ''' dtMaandKoppen row. It has one row per dtWerkcodesArtikelen row. Any exception makes the
    ''' method return Nothing.
    ''' </summary>
    Private Function dtCreatePeriodePivot(ByVal dtMaandKoppen As DataTable, ByVal dtWerkcodesArtikelen As DataTable, ByVal dtAantallenLijst As DataTable,
            ByVal sGroupBy As String) As DataTable
        Dim oFRM As New ReportPreferenceWindow
        Dim dt As New DataTable
        Try
            dt.Columns.Add(If(sGroupBy, ""))
            dt.Columns.Add("Werkcode")
            dt.Columns.Add("Artikelcode")
            dt.Columns.Add("Omschrijving")
            Dim PeriodeSort As String = ""
            ' The period columns appear in dtMaandKoppen's row order. A repeated PeriodeSort value
            ' raises a duplicate-column error, which leads to the Nothing result.
            For Each oDRMaandKop As DataRow In dtMaandKoppen.Rows
                PeriodeSort = oDRMaandKop("PeriodeSort").ToString
                dt.Columns.Add(PeriodeSort & " aantal", Type.GetType("System.Decimal"))
                dt.Columns.Add(PeriodeSort & " omzet", Type.GetType("System.Decimal"))
            Next
            dt.AcceptChanges()
            ' Maps each key to its pivot row, so each amount row finds its target with one lookup
            ' instead of scanning the table.
            Dim hlWerkcodePartNr As New Hashtable
            For Each oDRwc As DataRow In dtWerkcodesArtikelen.Rows
                Dim oDR As DataRow = dt.NewRow
                oDR(If(sGroupBy, "")) = oDRwc("Groepeerveld")
                oDR("Werkcode") = oDRwc("Werkcode")
                oDR("Artikelcode") = oDRwc("Artikelcode")
                oDR("Omschrijving") = oDRwc("Omschrijving")
                dt.Rows.Add(oDR)
                Dim sWerkcode As String = "-"
                If oDRwc("Werkcode") IsNot DBNull.Value Then sWerkcode = oDRwc("Werkcode").ToString
                ' The key joins Groepeerveld, Werkcode (or "-" when it is DBNull) and Artikelcode
                ' without separators. For example, "A", DBNull and "X" give "A-X". The amounts
                ' loop below builds its key by the same rule, and the two must stay identical or
                ' no amounts will match.
                Dim sKey As String = oDRwc("Groepeerveld").ToString & sWerkcode & oDRwc("Artikelcode").ToString
                Try
                    ' On a duplicate key, Hashtable.Add throws and the exception is swallowed. The
                    ' later row still stays in the table but keeps empty period cells, because
                    ' amounts for that key go to the first row.
                    hlWerkcodePartNr.Add(sKey, oDR)
                Catch ex As Exception
                    Dim s As String = ex.Message
                End Try
            Next
            dt.AcceptChanges()
            For Each oDRreeks As DataRow In dtAantallenLijst.Rows
                Dim sWerkcode As String = "-"
                If oDRreeks("Werkcode") IsNot DBNull.Value Then sWerkcode = oDRreeks("Werkcode").ToString
                Dim sKey As String = oDRreeks("Groepeerveld").ToString & sWerkcode & oDRreeks("Artikelcode").ToString
                Dim oDR As DataRow = Nothing
                ' Amount rows whose key has no pivot row are skipped silently.
                If hlWerkcodePartNr.ContainsKey(sKey) Then
                    oDR = CType(hlWerkcodePartNr.Item(sKey), DataRow)
                    ' Looks for the two column names built from this row's PeriodeSort, so a
                    ' PeriodeSort without a header column writes nothing. Values are assigned, not
                    ' added: a second amount row for the same key and period replaces the first.
                    ' Periods with no amount row stay DBNull.
                    For Each oColumn As DataColumn In dt.Columns
                        If oColumn.ColumnName.ToString = oDRreeks("PeriodeSort").ToString & " aantal" Then
                            oDR(oColumn.ColumnName.ToString & "") = CDec(oDRreeks("Aantal"))
                        ElseIf oColumn.ColumnName.ToString = oDRreeks("PeriodeSort").ToString & " omzet" Then
                            oDR(oColumn.ColumnName.ToString & "") = CDec(oDRreeks("Bedrag"))
                        End If
                    Next
                End If
            Next
            dt.AcceptChanges()
        Catch ex As Exception
            Return Nothing
        Finally
            ' Runs on both the success path and the exception path, so the window is closed either
            ' way.
            oFRM.Close()
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Shows ReportPreferenceWindow modally and reshapes dt by the choices made there. It returns
    ''' Nothing when either preference is None, or when no row has the chosen primary code.
    ''' Otherwise it returns a new sorted table, optionally grouped by dtLINQTotaliseerAantallen,
    ''' with optional row totals and a pass through dtTotaliseerVerticaal.
    ''' </summary>
    Public Function dtRemove_Add_And_SortColumns(ByVal dt As DataTable, ByVal sHoofdsorteerVeld As String) As DataTable
        Dim oFRM As New ReportPreferenceWindow
        ' Without permission to see tariffs, columns whose names contain "omzet" are removed
        ' before the dialog opens, and the amounts checkbox is unchecked and hidden. The loop runs
        ' backwards so that RemoveAt does not shift columns still to be visited.
        If App.IsTarievenZichtbaarAllowed = False Then
            For i As Integer = dt.Columns.Count - 1 To 0 Step -1
                If dt.Columns(i).ToString.Contains("omzet") Then
                    dt.Columns.RemoveAt(i)
                    oFRM.chkIncludeBedragen.IsChecked = False
                    oFRM.chkIncludeBedragen.Visibility = Windows.Visibility.Collapsed
                End If
            Next
        End If
        ' Every setting read below comes from the window after ShowDialog returns, so this call
        ' must stay before them.
        oFRM.ShowDialog()
        Dim sWerkcodeArtikelPrimaryKey As String = "Werkcode"
        Dim sWerkcodeArtikelSecondaryKey As String = "Artikelcode"
        If oFRM.pub_enumRapportvoorkeurUrenArtikelenValue = ReportPreferenceWindow.RapportvoorkeurUrenArtikelen.None OrElse
                oFRM.pub_enumRapportvoorkeurAantalOmzetValue = ReportPreferenceWindow.RapportvoorkeurAantalOmzet.None Then
            dt = Nothing
            Return dt
        Else
            ' Runs when at least one of the two choices is not Beide. If Artikelen is chosen,
            ' Artikelcode becomes the primary key and work-code columns are the ones dropped.
            ' Otherwise Werkcode stays primary and article columns are dropped.
            If oFRM.pub_enumRapportvoorkeurUrenArtikelenValue <> ReportPreferenceWindow.RapportvoorkeurUrenArtikelen.Beide Or
                        oFRM.pub_enumRapportvoorkeurAantalOmzetValue <> ReportPreferenceWindow.RapportvoorkeurAantalOmzet.Beide Then
                If oFRM.pub_enumRapportvoorkeurUrenArtikelenValue = ReportPreferenceWindow.RapportvoorkeurUrenArtikelen.Artikelen Then
                    sWerkcodeArtikelPrimaryKey = "Artikelcode"
                    sWerkcodeArtikelSecondaryKey = "Werkcode"
                End If
                ' Keeps only rows whose primary code has a value; with Artikelen chosen, rows
                ' without an Artikelcode disappear. CopyToDataTable throws on an empty row set,
                ' which the length check prevents.
                Dim drResults As DataRow() = dt.Select(sWerkcodeArtikelPrimaryKey & " Is Not Null")
                If drResults.Length = 0 Then
                    dt = Nothing
                    PMmisc.msgBoxInfo("Er zijn geen resultaten op basis van uw selectiecriteria.", MessageBoxButton.OK, Nothing)
                    Return dt
                End If
                dt = drResults.CopyToDataTable
                For i As Integer = dt.Columns.Count - 1 To 0 Step -1
                    ' Columns are removed by substring, so any column whose name contains the
                    ' secondary key text goes. On top of that, Aantallen removes "omzet" columns
                    ' and Omzet removes "aantal" columns.
                    If dt.Columns(i).ToString.Contains(sWerkcodeArtikelSecondaryKey & "") Then
                        dt.Columns.RemoveAt(i)
                    End If
                    If oFRM.pub_enumRapportvoorkeurAantalOmzetValue = ReportPreferenceWindow.RapportvoorkeurAantalOmzet.Aantallen Then
                        If dt.Columns(i).ToString.Contains("omzet") Then
                            dt.Columns.RemoveAt(i)
                        End If
                    ElseIf oFRM.pub_enumRapportvoorkeurAantalOmzetValue = ReportPreferenceWindow.RapportvoorkeurAantalOmzet.Omzet Then
                        If dt.Columns(i).ToString.Contains("aantal") Then
                            dt.Columns.RemoveAt(i)
                        End If
                    End If
                Next
            Else
                ' With both choices set to Beide, no rows or columns are dropped and the sort uses
                ' both codes. For example, "Klant" gives "Klant ASC, Werkcode ASC, Artikelcode
                ' ASC".
                sWerkcodeArtikelPrimaryKey = "Werkcode ASC, Artikelcode"
            End If
            ' sHoofdsorteerVeld must name a column of dt. For example, "Klant" with Artikelen
            ' chosen gives "Klant ASC, Artikelcode ASC".
            dt.DefaultView.Sort = sHoofdsorteerVeld & " ASC, " & sWerkcodeArtikelPrimaryKey & " ASC"
            If oFRM.pub_bGroeperenJN Then
                ' When grouping is chosen, the table is replaced by the result of
                ' dtLINQTotaliseerAantallen and sorted again on the main field only.
                dt = dtLINQTotaliseerAantallen(dt, sHoofdsorteerVeld)
                dt.DefaultView.Sort = sHoofdsorteerVeld & " ASC"
            End If
            ' ToTable copies the rows in the view's sort order, so the sort becomes the physical
            ' row order that the totals below work on.
            dt = dt.DefaultView.ToTable
            dt.AcceptChanges()
            Dim bTotaalAantalJN As Boolean = False
            Dim bTotaalOmzetJN As Boolean = False
            ' The total columns are added before dtTotaliseerHorizontaal runs so it has somewhere
            ' to write. Aantallen adds "Totaal aantal", Omzet adds "Totaal omzet", and Beide adds
            ' both.
            If oFRM.pub_bHorizontaalTotaliserenJN Then
                If oFRM.pub_enumRapportvoorkeurAantalOmzetValue = ReportPreferenceWindow.RapportvoorkeurAantalOmzet.Aantallen OrElse
                            oFRM.pub_enumRapportvoorkeurAantalOmzetValue = ReportPreferenceWindow.RapportvoorkeurAantalOmzet.Beide Then
                    bTotaalAantalJN = True
                    dt.Columns.Add("Totaal aantal", Type.GetType("System.Decimal"))
                    dt.AcceptChanges()
                End If
                If oFRM.pub_enumRapportvoorkeurAantalOmzetValue = ReportPreferenceWindow.RapportvoorkeurAantalOmzet.Omzet OrElse
                            oFRM.pub_enumRapportvoorkeurAantalOmzetValue = ReportPreferenceWindow.RapportvoorkeurAantalOmzet.Beide Then
                    bTotaalOmzetJN = True
                    dt.Columns.Add("Totaal omzet", Type.GetType("System.Decimal"))
                    dt.AcceptChanges()
                End If
                dt = dtTotaliseerHorizontaal(dt, bTotaalAantalJN, bTotaalOmzetJN)
            End If
            ' Column totals run last, on a table that already holds any row-total columns.
            If oFRM.pub_bVerticaalTotaliserenJN = True Then dt = dtTotaliseerVerticaal(dt)
            Return dt
        End If
    End Function

    ''' <summary>
    ''' For each row, sums the non-DBNull cells of columns whose names contain the lowercase text
    ''' "aantal" (when bAantalJN) or "omzet" (when bOmzetJN). It skips the total columns and writes
    ''' the sums into "Totaal aantal" and "Totaal omzet", which must already exist. The table is
    ''' changed in place and the same instance is returned. For example, "P1 aantal" 3, "P2 aantal"
    ''' DBNull and "P3 aantal" 2 give "Totaal aantal" 5.
    ''' </summary>
    Private Function dtTotaliseerHorizontaal(ByVal dt As DataTable, ByVal bAantalJN As Boolean, ByVal bOmzetJN As Boolean) As DataTable
        For Each oDR As DataRow In dt.Rows
            Dim dHorRowAantal As Decimal = 0
            Dim dHorRowOmzet As Decimal = 0
            For Each oDC As DataColumn In dt.Columns
                If bAantalJN AndAlso oDC.ColumnName.Contains("aantal") Then
                    ' The total column's own name contains "aantal", so without this check its
                    ' value would be added into its own sum.
                    If oDC.ColumnName <> "Totaal aantal" Then
                        If oDR(oDC.ColumnName & "") IsNot DBNull.Value Then
                            dHorRowAantal += CDec(oDR(oDC.ColumnName & ""))
                        End If
                    End If
                End If
                If bOmzetJN AndAlso oDC.ColumnName.Contains("omzet") Then
                    If oDC.ColumnName <> "Totaal omzet" Then
                        If oDR(oDC.ColumnName & "") IsNot DBNull.Value Then
                            dHorRowOmzet += CDec(oDR(oDC.ColumnName & ""))
                        End If
                    End If
                End If
            Next
            ' A row with no values in any summed column still gets 0 rather than DBNull.
            If bAantalJN Then oDR("Totaal aantal") = dHorRowAantal
            If bOmzetJN Then oDR("Totaal omzet") = dHorRowOmzet
        Next
        Return dt
    End Function

End Class
End Namespace
