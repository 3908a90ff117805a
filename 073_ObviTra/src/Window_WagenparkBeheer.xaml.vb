' Part of the fleet-management window: it builds the report dataset, fills a popup year list, and
' handles vehicle-list selection, creating and deleting vehicles, showing and replacing photos,
' cleaning up plates, and switching between lease and ownership. Vehicle rows live in PMdtgegevens
' and period rows in PMdtPeriodegegevens. _vehicleId and pub_sTempID link the current vehicle, or
' a not-yet-saved new one, to its row. A new vehicle carries ID "0" plus a TempID text, and the
' delete and photo handlers use this to find the in-memory row instead of a database ID. A
' selection change first offers to save or revert edited period rows, then runs GetAutoRecord.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media
Imports Microsoft.Win32
Imports PM.AppFuncties
Imports PM.PMMsgBox
Imports ObviTra.PMMsgBox
Imports Microsoft.Reporting.WinForms
Imports ObviTra.PMDocMaker
Imports System.Globalization.CultureInfo

Partial Public Class CompanyCarWindow
    Inherits Window

#Region " Disposables "
#Region " Report "
    ''' <summary>
    ''' Returns one row for each vehicle and period pair, because of the LEFT JOIN to the periods
    ''' table; a vehicle with no periods still appears once, with empty period columns. The values
    ''' typed on the form are embedded as constants in every row, and the result is also kept in
    ''' PMdtReportgegevens. Any failure returns Nothing, including CInt on a non-numeric text box,
    ''' so the caller must check for it.
    ''' </summary>
    Private Function GetReportQuery() As DataTable
        ' Today's date, formatted once by the helper, is reused in all three date comparisons of
        ' the VandaagActiefJN expression.
        Dim sDatumToday As String = PMFuncties.sGetQueryDatumString(pub_dToday)
        Try
            ' VandaagActiefJN reads as follows. With no lease, the end of ownership decides. With
            ' a lease, a lease that has not yet ended is 'Actief'. An ended lease is 'Inactief'
            ' unless the car is kept after the lease (EigendomNaLeaseJN), in which case the end of
            ' ownership decides again. Example: the lease ended before today, EigendomNaLeaseJN=1
            ' and EinddatumEigendom is null gives 'Actief'. A null lease end counts as active
            ' here, while the output column EinddatumLease shows GetDate() in its place. The
            ' supplier address comes only from addresses with AdresTypeID=1, and an empty result
            ' shows as '-'.
            Dim sSQL As String = " SELECT tblPersoneelEigenWagenparkbeheer.Foto, tblPersoneelEigenWagenparkbeheer.ID AS VoertuigID, Voertuigtype, UPPER(Kenteken) AS Kenteken, Merk, Model, Kleur, Uitvoering, Bouwjaar, Brandstof, Cataloguswaarde AS NettoCatalogusprijs, BPM, Consumentenprijs AS BrutoCatalogusprijs, " & _
                                 " BPMMnd, KilometersPerJaar, TankpasJN, LeaseJN, EigendomNaLeaseJN, CASE WHEN LeaseJN<>0 THEN " & CInt(txtLooptijdLease_Berekening.Text) & _
                                 " ELSE " & CInt(txtLooptijdEigendom_Berekening.Text) & " END AS GeraamdeLooptijd, " & _
                                 CInt(txtIngebruik_Berekening.Text) & " AS MaandenInGebruik, Cast('" & PMFuncties.sGetQueryDatumString(pub_dEindDate) & "' as datetime) AS WerkelijkeEinddatum, '" & pub_iAfschrijvingPerMaand & "' AS AfschrijvingPerMaand, " & _
                                 "IngangsdatumLease, CASE WHEN EinddatumLease Is NULL THEN GetDate() ELSE EinddatumLease END AS EinddatumLease, ContractnummerLease, MaandbedragLease, MaxKilometersLease, MeerprijsKilometersLease, MinderprijsKilometersLease, VoorschotBrandstofLease, BegindatumEigendom, EinddatumEigendom, BeginwaardeEigendom, RestwaardeEigendom, OnderhoudskostenEigendom AS GeraamdeOnderhoudskostenMnd, BrandstofkostenEigendom AS GeraamdeBrandstofkostenMnd, tblPersoneelEigenWagenparkbeheer.Opmerkingen, " & _
                                 "tblNAW.BedrijfsNaam AS Leverancier, " & _
                                 "CASE WHEN LeaseJN=0 THEN " & _
                                 " (CASE WHEN (EinddatumEigendom >'" & sDatumToday & "' OR EinddatumEigendom Is Null) THEN 'Actief' ELSE 'Inactief' END) " & _
                                 "ELSE " & _
                                 "(CASE WHEN (EinddatumLease >'" & sDatumToday & "' OR EinddatumLease Is Null) THEN 'Actief' ELSE " & _
                                 "(CASE WHEN EigendomNaLeaseJN =0 THEN 'Inactief' ELSE " & _
                                 "(CASE WHEN (EinddatumEigendom >'" & sDatumToday & "' OR EinddatumEigendom Is Null) THEN 'Actief' ELSE 'Inactief' END) " & _
                                 "END) " & _
                                 "END) " & _
                                 "END AS VandaagActiefJN, " & _
                                 "tblPersoneelEigenLeningen.Leningnummer, tblNAW_1.BedrijfsNaam AS Kredietverstrekker, tblPersoneelEigenLeningen.Hoofdsom, tblPersoneelEigenLeningen.AflossingMaand AS AflossingMnd, tblPersoneelEigenLeningen.RentevergoedingMaand AS RentevergoedingMnd, " & _
                                 "tblPersoneelEigenVerzekeringen.Polisnummer, tblNAW_2.BedrijfsNaam AS Verzekeraar, tblPersoneelEigenVerzekeringen.VerzekerdBedrag, tblPersoneelEigenVerzekeringen.Jaarpremie, " & _
                                 "tblPersoneelEigenWagenparkbeheerPeriodes.Periode, tblPersoneelEigenWagenparkbeheerPeriodes.Begindatum AS BegindatumPeriode, tblPersoneelEigenWagenparkbeheerPeriodes.Einddatum AS EinddatumPeriode, AantalDagenPeriode, AantalMaandenPeriode, " & _
                                 "CASE WHEN LeasePeriodeJN=0 THEN 'Nee' ELSE 'Ja' END AS LeasePeriodeJN, " & _
                                 "KilometerregistratieJN, BijtellingJN, tblPersoneelEigenWagenparkbeheerPeriodes.Bijtellingspercentage, BijtellingsBedragBerijder, EigenBijdrageBerijder, BijtellingsBedragBerijderEffectief, " & _
                                 "BTWPercentageOverPrivegebruik, BTWBijtellingsBedragOverPrivegebruik, " & _
                                 "BedragHouderschapsbelasting, GeredenKilometers, Brandstofkosten, Onderhoudskosten, " & _
                                 "tblPersoneelEigen.PersoneelsId AS BerijderPersoneelsId, tblPersoneelEigen.NaamPersoneel AS BerijderNaam, " & _
                                 "tblPersoneelEigenWagenparkbeheerPeriodes.Opmerkingen AS OpmerkingenPeriode, " & _
                                 "CASE WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS LeverancierTelNr, CASE WHEN LeverancierAdres Is Null OR LeverancierAdres='' THEN '-' ELSE LeverancierAdres END AS LeverancierAdres, LeverancierPostcode, LeverancierPlaats, LeverancierLand " & _
                                 "FROM (((((((tblPersoneelEigenWagenparkbeheer " & _
                                 "LEFT JOIN tblNAW ON tblPersoneelEigenWagenparkbeheer.LeverancierID = tblNAW.RelatieID) " & _
                                 "LEFT JOIN tblPersoneelEigenWagenparkbeheerPeriodes ON tblPersoneelEigenWagenparkbeheer.ID = tblPersoneelEigenWagenparkbeheerPeriodes.VoertuigID) " & _
                                 "LEFT JOIN tblPersoneelEigen ON tblPersoneelEigenWagenparkbeheerPeriodes.PersoonID = tblPersoneelEigen.PersoonID) " & _
                                 "LEFT JOIN tblPersoneelEigenLeningen ON tblPersoneelEigenWagenparkbeheer.LeningID = tblPersoneelEigenLeningen.ID) " & _
                                 "LEFT JOIN tblNAW AS tblNAW_1 ON tblNAW_1.RelatieID = tblPersoneelEigenLeningen.KredietverstrekkerID) " & _
                                 "LEFT JOIN tblPersoneelEigenVerzekeringen ON tblPersoneelEigenWagenparkbeheer.VerzekeringID = tblPersoneelEigenVerzekeringen.ID) " & _
                                 "LEFT JOIN tblNAW AS tblNAW_2 ON tblNAW_2.RelatieID = tblPersoneelEigenVerzekeringen.VerzekeraarID) " & _
                                 "LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS LeverancierAdres, tblAdressen.Postcode AS LeverancierPostcode, tblAdressen.Plaats AS LeverancierPlaats, tblIsoLanden.Naam AS LeverancierLand FROM (tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID WHERE AdresTypeID=1) AS VestAdresRelaties ON VestAdresRelaties.RelatieID = tblNAW.RelatieID"

            ' A fresh table is assigned to the shared field on each call, so the previous report
            ' data is replaced and not appended to.
            PMdtReportgegevens = New DataTable
            _database.GetData(sSQL, PMdtReportgegevens)

            Return PMdtReportgegevens
        Catch
            Return Nothing
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Fills cmbJaarPopUp with every year from the earliest to the latest start or end year of any
    ''' period, including years with no period. Example: periods touching 2019 and 2022 give 2019,
    ''' 2020, 2021 and 2022. Any error is swallowed and the combo keeps its old contents.
    ''' </summary>
    Private Sub VulPopUpComboJaren()
        Try
            'Ophalen gegevens
            Dim sSQL As String = " SELECT DATEPART(yyyy, Begindatum) AS Jaar FROM tblPersoneelEigenWagenparkbeheerPeriodes WHERE Begindatum Is Not Null GROUP BY DATEPART(yyyy, Begindatum) UNION " & _
                                 " SELECT DATEPART(yyyy, Einddatum) AS Jaar FROM tblPersoneelEigenWagenparkbeheerPeriodes WHERE Einddatum Is Not Null GROUP BY DATEPART(yyyy, Einddatum) ORDER BY Jaar DESC"

            Dim dt As New DataTable
            _database.GetData(sSQL, dt)

            ' Start values for the search: any real year below 2100 lowers iMin, and any year
            ' above 0 raises iMax. With no rows they stay crossed, so the loop below adds nothing
            ' and the list is empty.
            Dim iMin As Integer = 2100
            Dim iMax As Integer = 0
            For Each row As DataRow In dt.Rows
                If CInt(row("Jaar")) < iMin Then iMin = CInt(row("Jaar"))
                If CInt(row("Jaar")) > iMax Then iMax = CInt(row("Jaar"))
            Next

            Dim aList As New List(Of Integer)

            ' Rebuilding from the range fills the gaps, and the list comes out ascending even
            ' though the query sorts descending, so SelectedIndex 0 picks the earliest year.
            For i = iMin To iMax
                aList.Add(i)
            Next

            dt = ToDataTableJaren(aList)

            cmbJaarPopUp.DataContext = dt
            cmbJaarPopUp.DisplayMemberPath = "Jaar"
            cmbJaarPopUp.SelectedValuePath = "Jaar"
            cmbJaarPopUp.SelectedIndex = 0

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates a single "Jaar" column; Columns.Add with only a name gives a String column, so each
    ''' year is stored as its text. Each list item becomes one row.
    ''' </summary>
    Private Function ToDataTableJaren(Of T)(ByVal list As IList(Of T)) As DataTable
        Dim table As New DataTable()
        table.Columns.Add("Jaar")
        For Each entity As T In list
            table.Rows.Add(entity)
        Next

        Return table
    End Function

    ''' <summary>
    ''' Climbs the visual tree from the clicked element up to its ListViewItem, then on up to the
    ''' owning ListView, and selects that item's content. This lets a click on a control inside a
    ''' row, such as the photo, select the row before SelectedItem is read. If no ListViewItem is
    ''' found, lvi is Nothing, the exception is swallowed and the selection stays unchanged.
    ''' </summary>
    Private Sub SelectRegel(ByVal sender As Object)
        Try
            Dim vTemp As DependencyObject = sender
            While Not vTemp Is Nothing AndAlso Not (TypeOf vTemp Is ListViewItem)
                vTemp = VisualTreeHelper.GetParent(vTemp)
            End While
            Dim lvi As ListViewItem = vTemp

            ' The search starts from the ListViewItem already found, so the ListView reached is
            ' the one that contains that row.
            While Not vTemp Is Nothing AndAlso Not (TypeOf vTemp Is ListView)
                vTemp = VisualTreeHelper.GetParent(vTemp)
            End While
            Dim lv As ListView = vTemp

            lv.SelectedItem = lvi.Content

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' GetChanges returns a copy that holds only the changed period rows, and only rows in the
    ''' Modified state are checked, so added or deleted period rows never bring up the question. The
    ''' three named columns are skipped when values are compared, as the inline comment notes.
    ''' </summary>
    Private Sub lvwWagenpark_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If Not PMdtPeriodegegevens Is Nothing Then
            Dim dtPeriodesGewijzigd As DataTable = PMdtPeriodegegevens.GetChanges()
            If Not dtPeriodesGewijzigd Is Nothing Then
                For Each row As DataRow In dtPeriodesGewijzigd.Rows
                    If row.RowState = DataRowState.Modified Then
                        For Each col As DataColumn In dtPeriodesGewijzigd.Columns
                            ' Compares the value as loaded with the value as edited; two DBNull
                            ' values count as equal, so a field that stays empty is not seen as a
                            ' change.
                            If Not row(col, DataRowVersion.Original).Equals(row(col, DataRowVersion.Current)) Then
                                If Not col.ColumnName = "AantalDagenPeriode" AndAlso Not col.ColumnName = "EigenBijdrageBerijderMnd" AndAlso Not col.ColumnName = "BijtellingsBedragBerijderEffectiefMnd" Then 'Ook diverse niet uitgelezen velden niet meenemen
                                    Dim dummy As String = col.ColumnName
                                    Me.Cursor = Cursors.Arrow
                                    Mouse.OverrideCursor = Nothing

                                    Dim reply As Forms.DialogResult = PMmisc.msgBoxInfo("U hebt wijzigingen aangebracht in de periodegegevens, maar deze (nog) niet in de database vastgelegd." & System.Environment.NewLine & _
                                                                           System.Environment.NewLine & "Wilt u deze eerst opslaan, voordat u verder gaat?", MessageBoxButton.YesNo, Me)
                                    If reply = Forms.DialogResult.Yes Then
                                        ' Passing Nothing for sender and args runs the same save
                                        ' or revert path as the buttons. Exit For then leaves only
                                        ' the column loop, so the row loop goes on to the next
                                        ' modified row of the copy.
                                        cmdOpslaan_Click(Nothing, Nothing)
                                    ElseIf reply = Forms.DialogResult.No Then
                                        cmdHerstellen_Click(Nothing, Nothing)
                                    Else 'Cancel.
                                        Exit For
                                    End If
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        End If

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing

        ' The active tab is read before GetAutoRecord runs, and the tab visibility is checked
        ' after it, because the newly selected vehicle may hide the lease tab or the ownership
        ' tab.
        Dim iActiveTab As Integer = tabCtrl.SelectedIndex

        GetAutoRecord()

        ' Index 1 is tested against the lease tab and index 2 against the ownership tab. If the
        ' tab that was open is now collapsed, the view falls back to tab 0. Example: the lease tab
        ' is open and an owned-only vehicle is picked, so the lease tab is collapsed and tab 0 is
        ' shown.
        If tabLease.Visibility = Visibility.Collapsed AndAlso iActiveTab = 1 Then
            tabCtrl.SelectedIndex = 0
        ElseIf tabEigendom.Visibility = Visibility.Collapsed AndAlso iActiveTab = 2 Then
            tabCtrl.SelectedIndex = 0
        Else
            tabCtrl.SelectedIndex = iActiveTab
        End If

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub lvwWagenpark_SizeChanged(sender As Object, e As System.Windows.SizeChangedEventArgs)
        Dim gv As GridView = TryCast(lvwWagenpark.View, GridView)
        ' Columns 4, 5 and 6 each take 20% of the new list width, while the other columns keep
        ' their widths. This needs a GridView with at least seven columns.
        gv.Columns(4).Width = e.NewSize.Width * 0.2
        gv.Columns(5).Width = e.NewSize.Width * 0.2
        gv.Columns(6).Width = e.NewSize.Width * 0.2
    End Sub

    Private Sub Image_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        ' The row is selected first so that SelectedItem is the row whose photo was clicked.
        SelectRegel(sender)
        Dim dvRow As DataRowView
        dvRow = TryCast(lvwWagenpark.SelectedItem, DataRowView)

        Dim oFotoSource As Object
        oFotoSource = PMfoto.GetBitmap(dvRow.Item("Foto"))
        imgPhotoLarge.Source = oFotoSource

        PopupFoto.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
        PopupFoto.IsOpen = True
        ' With StaysOpen set, the popup is not closed by clicks outside it.
        PopupFoto.StaysOpen = True
    End Sub

    ''' <summary>
    ''' Only one unsaved new vehicle is allowed at a time; a non-empty pub_sTempID other than "0"
    ''' blocks a second one. The new row gets defaults (lease on, no fuel card, passenger car, this
    ''' year, diesel), the lease and ownership controls are unlocked, and the two click handlers are
    ''' run so the tabs match those defaults.
    ''' </summary>
    Private Sub grdNieuw_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        If Not pub_sTempID = "" AndAlso Not pub_sTempID = "0" Then
            PMmisc.msgBoxInfo("Er is al een nieuw record aangelegd. Sla dit eerst op s.v.p.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        ' "0" is the marker the delete and photo handlers use to tell an unsaved vehicle from a
        ' stored one.
        _vehicleId = "0" 'Nog tijdelijk

        CleanAutoRecord()

        Try
            Dim drNieuw As DataRow
            Dim dr As DataRow
            drNieuw = PMdtgegevens.NewRow
            dr = drNieuw

            dr("ID") = "0"
            ' The current date and time, as text, becomes the temporary key for finding this row
            ' again until it is saved.
            pub_sTempID = Date.Now
            dr("TempID") = pub_sTempID
            dr("VandaagActiefJN") = "Actief"
            dr("TankpasJN") = 0
            dr("LeaseJN") = 1
            dr("EigendomNaLeaseJN") = 0
            dr("Besteldatum") = Date.Now
            dr("Voertuigtype") = "Personenauto"
            dr("Bouwjaar") = Date.Now.Year.ToString
            dr("Brandstof") = "Diesel"
            dr("LeningDocJN") = False
            dr("VerzekeringDocJN") = False
            PMdtgegevens.Rows.Add(dr)

            ' The row is selected by TempID because its ID "0" does not identify it among other
            ' rows.
            PMmisc.SelectDataRowInListView(lvwWagenpark, "TempID", pub_sTempID)
            lvwWagenpark.ScrollIntoView(lvwWagenpark.Items(lvwWagenpark.SelectedIndex))

            chkLease.IsHitTestVisible = True
            chkEigen.IsHitTestVisible = True
            dpIngangsdatumLease.IsHitTestVisible = True
            dpEinddatumLease.IsHitTestVisible = True
            dpBegindatumEigendom.IsHitTestVisible = True
            dpEinddatumEigendom.IsHitTestVisible = True

            ' Hiding this grid lets the fields be edited, as the inline comment notes.
            grdAllowEdit.Visibility = Windows.Visibility.Hidden 'Allow Edit

            ' With chkEigen unchecked, this switches the form to lease mode, shows the lease tab
            ' and gives an empty lease start date the value of today.
            chkLease_Click(sender, e)
            chkTankpasJa_Click(sender, e)

        Catch ex As Exception
            Dim sMsg As String = ex.Message

        End Try

        Dim sTempID As String = txtTempID.Text
    End Sub

    ''' <summary>
    ''' A stored vehicle is removed in two statements: its documents first, then the vehicle row
    ''' itself. After that the list is reloaded, and the tab control is hidden when no vehicles are
    ''' left. An unsaved new vehicle exists only in memory, so its row is deleted there by TempID
    ''' and nothing is sent to the database.
    ''' </summary>
    Private Sub grdVerwijderen_MouseLeftButtonUp(sender As Object, e As MouseButtonEventArgs)
        Dim sSQL As String
        Try
            If Not _vehicleId = "0" Then 'Niet "nieuw"
                Dim reply As Forms.DialogResult = PMmisc.msgBoxInfo("U staat op het punt een van de voertuigregistraties te verwijderen." & System.Environment.NewLine & System.Environment.NewLine & "U vernietigt daarmee definitief en onherroepelijk alle gegevens betreffende bestuurder(s), kosten, regelingen, documentatie, etc., óók over eventuele voorgaande jaren of periodes." & System.Environment.NewLine & System.Environment.NewLine & "Weet u heel zeker, dat u door wilt gaan?", MessageBoxButton.YesNo, Me)

                If reply = Forms.DialogResult.No Then Exit Sub

                sSQL = "DELETE FROM tblDocsPersoneel WHERE VoertuigID=" & CInt(_vehicleId) & ""
                _database.ExecSQL(sSQL)
                ' _database reports failures through ErrorCount and not through exceptions, so
                ' each statement is checked and turned into an exception. The message box in the
                ' Catch then shows it, and the second DELETE is not run.
                If _database.ErrorCount > 0 Then Throw New Exception(_database.GetErrorText(1))

                sSQL = "DELETE FROM tblPersoneelEigenWagenparkbeheer WHERE ID=" & CInt(_vehicleId) & ""
                _database.ExecSQL(sSQL)
                If _database.ErrorCount > 0 Then Throw New Exception(_database.GetErrorText(1))

                GetAutoLijst()

                If PMdtgegevens.Rows.Count = 0 Then
                    tabCtrl.Visibility = Windows.Visibility.Hidden
                End If
            Else 'Wel "nieuw", maar nog niet opgeslagen
                ' Finds the unsaved row by the same TempID that grdNieuw_MouseLeftButtonUp stored.
                Dim rows As DataRow() = PMdtgegevens.Select("TempID='" & pub_sTempID & "'")

                For i As Integer = 0 To rows.Length - 1 Step 1
                    rows(i).Delete()
                Next
                Row_Changed(Nothing, Nothing)
            End If
        Catch ex As Exception
            PMmisc.msgBoxInfo("Het voertuig kon niet worden verwijderd." & System.Environment.NewLine & System.Environment.NewLine & ex.Message, MessageBoxButton.OK, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Enlarges the image already shown in the detail view, so the data table is not read again.
    ''' </summary>
    Private Sub imgAuto_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        PopupFoto.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
        PopupFoto.IsOpen = True
        imgPhotoLarge.Source = imgAuto.Source
    End Sub

    ''' <summary>
    ''' An empty path from PMfoto.GetPhotoPath means nothing was chosen. The whole file is read into
    ''' memory and written to the Foto column of the current row, found by ID or, for a new vehicle,
    ''' by TempID. The change is only in memory until it is saved, which is why the save, revert and
    ''' cancel buttons are enabled.
    ''' </summary>
    Private Sub txtImageWijzigen_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        Try
            Dim sImagePath As String = PMfoto.GetPhotoPath()
            If sImagePath = "" Then Exit Sub

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Me.Cursor

            Dim fs As New FileStream(sImagePath, FileMode.Open, FileAccess.Read)
            ' A VB array bound is the last index, so Length - 1 gives exactly Length bytes.
            Dim imageBytes As Byte() = New Byte(fs.Length - 1) {}
            fs.Read(imageBytes, 0, fs.Length)
            fs.Close()

            Dim rows As DataRow() = Nothing
            If Not _vehicleId = "0" Then
                rows = PMdtgegevens.Select("ID=" & _vehicleId & "")
            Else
                ' For a new vehicle the TempID is taken from txtTempID, which is expected to hold
                ' the same value as pub_sTempID.
                Dim sTempID As String = txtTempID.Text
                rows = PMdtgegevens.Select("TempID='" & sTempID & "'")
            End If

            For Each row As DataRow In rows
                row("Foto") = imageBytes
                ' Rebinding grdImage to the changed rows makes the new photo show at once.
                grdImage.DataContext = rows
            Next

            cmdOpslaan.IsEnabled = True
            cmdOpslaanEnSluiten.IsEnabled = True
            cmdHerstellen.IsEnabled = True
            cmdAnnuleren.IsEnabled = True
        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub txtKenteken_TextChanged_1(sender As Object, e As TextChangedEventArgs)
        Try
            'Spaties eruitgooien
            Dim sKenteken As String = txtKenteken.Text
            ' Removes spaces, semicolons, commas, dots and slashes, and turns underscores into
            ' dashes. Example: "ab 12.cd" becomes "ab12cd" and "AB_12" becomes "AB-12". Setting
            ' Text raises TextChanged again, but the cleaned text has nothing left to replace.
            sKenteken = sKenteken.Replace(" ", "").Replace(";", "").Replace(",", "").Replace(".", "").Replace("_", "-").Replace("/", "")
            txtKenteken.Text = sKenteken
            ' Places the caret after the last character so typing continues at the end; a position
            ' that is out of range raises ArgumentException, which is caught.
            txtKenteken.SelectionStart = txtKenteken.Text.Length + 1
        Catch ex As ArgumentException
        End Try
    End Sub

    Private Sub cmdRDW_Click(sender As Object, e As RoutedEventArgs)
        Try
            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Nothing

            ' The plate is URL-escaped so that any character left in it cannot break the query
            ' string. The page is opened through the system's default handler, and any failure to
            ' start it is swallowed.
            Dim sURL As String = "https://ovi.rdw.nl/default.aspx?kenteken=" & Uri.EscapeDataString(txtKenteken.Text)
            If Not sURL = "" Then System.Diagnostics.Process.Start(sURL)

        Catch ex As Exception

        End Try

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Lease and ownership exclude each other. When ownership is checked, lease is unchecked, the
    ''' later-ownership option is disabled, only the ownership tab is shown and an empty start date
    ''' becomes today. Otherwise the form switches to lease mode, and the ownership tab is shown
    ''' only when the car is kept after the lease.
    ''' </summary>
    Private Sub chkLease_Click(sender As Object, e As RoutedEventArgs)
        If chkEigen.IsChecked = True Then 'Dan ook meteen uitvinken: Kan niet meerdere rijen tegelijk hebben
            chkLease.IsChecked = False
            txtLeverancier.Text = "Leverancier"
            cmbLeveranciers.ToolTip = "Leverancier"
            txtEigendomNaLeaseJN.Opacity = 0.5
            chkEigendomNaLeaseJN.IsChecked = False
            chkEigendomNaLeaseJN.IsEnabled = False
            tabEigendom.Visibility = Windows.Visibility.Visible
            tabLease.Visibility = Windows.Visibility.Collapsed

            If dpBegindatumEigendom.SelectedDate Is Nothing Then
                dpBegindatumEigendom.SelectedDate = DateTime.Now
            End If

            Exit Sub
        End If

        txtLeverancier.Text = "Leasemaatschappij"
        cmbLeveranciers.ToolTip = "Leasemaatschappij"
        txtEigendomNaLeaseJN.Opacity = 1
        chkEigendomNaLeaseJN.IsEnabled = True
        tabLease.Visibility = Windows.Visibility.Visible

        If dpIngangsdatumLease.SelectedDate Is Nothing Then
            dpIngangsdatumLease.SelectedDate = DateTime.Now
        End If

        If chkEigendomNaLeaseJN.IsChecked = True Then
            tabEigendom.Visibility = Windows.Visibility.Visible
            If Not dpEinddatumLease.SelectedDate Is Nothing Then
                ' An ownership start that is already on or after the lease end is left alone, and
                ' the jump skips the default. Otherwise ownership starts the day after the lease
                ' ends; for example, a lease ending on the 31st gives the 1st of the next month.
                If Not dpBegindatumEigendom.SelectedDate Is Nothing AndAlso Not (dpBegindatumEigendom.SelectedDate < dpEinddatumLease.SelectedDate) Then
                    GoTo CONTINUER
                End If
                Dim dDat As Date = dpEinddatumLease.SelectedDate
                dpBegindatumEigendom.SelectedDate = dDat.AddDays(1)
            End If
        Else
            tabEigendom.Visibility = Windows.Visibility.Collapsed
        End If

CONTINUER:
    End Sub

    Private Sub chkEigendomNaLeaseJN_Click(sender As Object, e As RoutedEventArgs)
        ' This only shows or hides the ownership tab; the dates are adjusted only by
        ' chkLease_Click.
        If chkEigendomNaLeaseJN.IsChecked = True Then
            tabEigendom.Visibility = Windows.Visibility.Visible
        Else
            tabEigendom.Visibility = Windows.Visibility.Collapsed
        End If

    End Sub

    Private Sub cmbLeveranciers_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        GetContactpersonen()

        Try
            ' Both labels get the company name of the selected relation. With no selection, CInt
            ' fails, the exception is swallowed and the labels keep their old text.
            lblLeasemaatschappij.Text = "Leasemaatschappij: " & _database.GetValue("BedrijfsNaam", "tblNaw", "RelatieID=" & CInt(cmbLeveranciers.SelectedValue) & "", "").ToString
            lblLeverancier.Text = "Leverancier: " & _database.GetValue("BedrijfsNaam", "tblNaw", "RelatieID=" & CInt(cmbLeveranciers.SelectedValue) & "", "").ToString
        Catch ex As Exception
        End Try
    End Sub

#End Region

    Private Sub cmbLeverancier_MouseMove(sender As Object, e As MouseEventArgs)

    End Sub

End Class
