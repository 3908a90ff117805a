Imports System.ComponentModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media

''' <summary>
''' Window for the asset list. Edits stay in PMdtgegevens until OpslaanInDB writes them. An asset
''' with a running assignment cannot be made inactive, and one with any assignment at all cannot be
''' deleted.
''' </summary>
Public Class BusinessAssetsForm
    Inherits Window

    Private PMdb As BRANODEX.DataBase = Nothing
    ' Alles wat met de connecties naar de database, het uitvoeren
    ' van SQL statements enz, enz, zijn geprogrammeerd in
    ' de klasse DataBase.

    Private PMmisc As New BRANODEX.Miscelaneous
    ' In Miscelaneous zijn een aantal procedures geprogrammeerd die
    ' in elk programma wel voorkomen. Hierbij moet u denken aan
    ' het tonen van meldingen, het tonen van de helpfile enz.

    Private FunctiesLocal As New clsFuncties
    Private PMfoto As New clsFotoos

    Private PMdtgegevens As DataTable
    ' In de Datatable PMdtgegevens worden de gegevens uit de
    ' database gestopt en het is deze table welke gebruikt wordt
    ' om de records te tonen. Bij het opslaan worden uitsluitend
    ' de wijzigingen in de Datatable weggeschreven. Op deze manier
    ' wordt het aantal database handelingen tot het minimum beperkt.

    Private pub_sID As String = ""
    ' In de pub_sID kan de in de Datatable geselecteerde ID worden
    ' bewaard.

    Private iTempID As Integer = 0

    ''' <summary>
    ''' Fixed when the window is built, so every IsInUse check in this window compares against the
    ''' same moment.
    ''' </summary>
    Private pub_dToday As Date = DateTime.Now
    ' Soms kan van de huidige systeemdatum gebruik gemaakt worden.
    ' M.b.v. pub_dToday wordt voorkomen dat alle velden de datum
    ' van nu krijgen m.b.v. DateTime.Now. Er wordt dan namelijk
    ' een nieuw tijdstip opgeleverd en dat is als aanvankelijke
    ' waarde niet zo netjes.

    Public pub_sPersDosPad As String = ""
    ' In deze string kan het pad van de relevante map bewaard.

    Public parentFormBedrijfseigendommenbeheer As AssetAssignmentWindow = Nothing
    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing
    ' Een aantal formulieren kunnen een child venster openen dat
    ' hier als parent venster wordt bewaard.

    Public Sub New()
        InitializeComponent()
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub frmBedrijfseigendommenbeheer_ContentRendered(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmbSoortID.SelectedIndex = -1

        GetGegevens(False)
    End Sub

    Private Sub imgCleanSoort_MouseLeftButtonUp(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        cmbSoortID.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Also handles the type combo's SelectionChanged. Switching to Inactive first asks about
    ''' unsaved changes. After Yes or No, cmdHerstellen drops whatever is still pending. Adding rows
    ''' is disabled while inactive rows are shown.
    ''' </summary>
    Private Sub chkActief_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Als we informatie willen toevoegen dan wordt hierdoor ook voorkomen
        ' dat de geselecteerde velden verdwijnen
        Try
            Select Case chkActief.IsChecked
                Case True
                    grdNieuw.IsEnabled = True
                    grdNieuw.Opacity = 1
                Case Else
                    If Me.CheckWijzigingenJN() Then
                        Me.grdNieuw.IsEnabled = False
                        Me.grdNieuw.Opacity = 0.5
                        cmdHerstellen_Click(sender, e)
                    Else
                        ' Cancel returns to the Active view and skips refiltering, so pending
                        ' edits stay visible.
                        chkActief.IsChecked = True
                        Exit Sub
                    End If
            End Select
        Catch ex As Exception
        End Try
        FilterGegevens(False)
    End Sub

    ''' <summary>
    ''' With bNulRecords True only the record with ID 1 is read, to get the column structure. It is
    ''' then removed, leaving an empty table with all columns. With False every record except ID 1
    ''' is read, newest purchase first. Each call replaces the table, so the RowChanged handler is
    ''' attached again to the new one.
    ''' </summary>
    Private Sub GetGegevens(bNulRecords As Boolean)
        Dim sSQL1 As String = " SELECT tblPersoneelEigenBedrijfseigendommen.ID, BedrijfseigendomSoortID, Bouwjaar, Aanschafwaarde, Aanschafdatum, ActiefJN, Inactiefdatum, FiscaalRegeling, PadPDF, CASE WHEN PadPDF Is Null OR PadPDF ='' THEN 'False' ELSE 'True' END AS PDFJN, Serienummer, Type, Foto, Omschrijving, '0' AS TempID FROM tblPersoneelEigenBedrijfseigendommen"
        Dim sSQL2 As String = ""
        Dim sSQL3 As String = ""
        Dim sSQL As String
        Try
            If bNulRecords Then
                sSQL2 = " WHERE tblPersoneelEigenBedrijfseigendommen.ID=1"
            Else
                sSQL2 = " WHERE tblPersoneelEigenBedrijfseigendommen.ID<>1"
                sSQL3 = " ORDER BY Aanschafdatum DESC"
            End If
            sSQL = sSQL1 & sSQL2 & sSQL3
            PMdtgegevens = New DataTable
            PMdb.GetData(sSQL, PMdtgegevens)

            FilterGegevens(bNulRecords)

            If bNulRecords Then
                ' Het Null record is alleen nodig om de structuur van de Datatabel
                ' op te halen. Voor de gebruiker moet het niet zichtbaar zijn
                For Each r As DataRow In PMdtgegevens.Rows
                    If CInt(r("ID")) = 1 Then
                        r.Delete()
                        Exit For
                    End If
                Next
                ' Accepting after deleting the placeholder keeps it out of GetChanges, so it never
                ' raises a DELETE in OpslaanInDB or enables the save buttons.
                PMdtgegevens.AcceptChanges()
            End If
            ' Attached only after loading and filtering, so filling the table does not enable the
            ' save buttons.
            AddHandler PMdtgegevens.RowChanged, AddressOf Row_Changed
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each condition is added with a leading " AND ", and Substring(4) drops the first " AND". For
    ''' example " AND ActiefJN&lt;&gt;0" becomes " ActiefJN&lt;&gt;0". With bNulRecords True the
    ''' filter is empty and all rows show.
    ''' </summary>
    Private Sub FilterGegevens(bNulRecords As Boolean)
        Try
            Dim sFilter As String = ""
            If Not bNulRecords Then
                ' Zodra we wat zijn gaan invullen dan filteren we op dat wat is 
                ' ingevuld. Dit is t.b.v. de gebruikersvriendelijkheid.
                If cmbSoortID.SelectedIndex >= 0 Then
                    sFilter &= " AND BedrijfseigendomSoortID=" & cmbSoortID.SelectedValue.ToString
                End If
                Select Case chkActief.IsChecked
                    Case True
                        sFilter &= " AND ActiefJN<>0"
                    Case Else
                        sFilter &= " AND ActiefJN=0"
                End Select
            End If

            If sFilter <> "" Then
                sFilter = sFilter.Substring(4)
                PMdtgegevens.DefaultView.RowFilter = sFilter
            Else
                PMdtgegevens.DefaultView.RowFilter = sFilter
            End If
            ' Rebound every time because GetGegevens replaces the table, and the grid would
            ' otherwise keep the old view.
            dgBedrijfseigendommen.DataContext = PMdtgegevens.DefaultView
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgBedrijfseigendommen_SelectedCellsChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectedCellsChangedEventArgs)
    End Sub

    Private Sub dgBedrijfseigendommen_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
    End Sub

    Private Sub dpBeginDatum_SelectedDateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
    End Sub

    ''' <summary>
    ''' The enlarged photo comes from the grid's selected row. The popup closes when the mouse
    ''' leaves it.
    ''' </summary>
    Private Sub Image_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' Toon de grote foto
        PopupFoto.Placement = PlacementMode.Mouse
        PopupFoto.IsOpen = True

        Dim objDataRowView As System.Data.DataRowView = TryCast(dgBedrijfseigendommen.SelectedItem, System.Data.DataRowView)
        imgPhotoLarge.Source = PMfoto.GetBitmap(DirectCast(objDataRowView("Foto"), Byte()))
    End Sub

    Private Sub PopupFoto_MouseLeave(sender As Object, e As System.Windows.Input.MouseEventArgs)
        PopupFoto.IsOpen = False
    End Sub

    ''' <summary>
    ''' Existing rows are found by ID, new rows by TempID. An empty path leaves the row unchanged.
    ''' </summary>
    Private Sub txtImageWijzigen_MouseLeftButtonUp(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' De foto wijzigen
        Try
            Dim objDataRowView As System.Data.DataRowView = TryCast(dgBedrijfseigendommen.SelectedItem, System.Data.DataRowView)
            pub_sID = objDataRowView("ID").ToString
            Dim sGetPhotoPath As String = PMfoto.GetPhotoPath

            If sGetPhotoPath = "" Then Exit Sub

            Dim bTeWijzigenImage As Byte()
            Dim fsToBeModified As FileStream = New FileStream(sGetPhotoPath, FileMode.Open, FileAccess.Read)
            ' De gekozen foto wordt ingelezen
            ReDim bTeWijzigenImage(fsToBeModified.Length - 1)
            fsToBeModified.Read(bTeWijzigenImage, 0, fsToBeModified.Length)
            fsToBeModified.Close()

            ' Nu naar de datatable
            Dim afilteredRows As DataRow()
            If pub_sID <> "0" Then
                afilteredRows = PMdtgegevens.Select("ID=" & pub_sID)
            Else
                ' We hebben nog geen ID. Wijzigingen op de nieuwe regel zijn ook
                ' mogelijk. We werken dan helaas met een tijdelijke ID op basis
                ' van een Guid
                Dim sTempID As String = objDataRowView("TempID").ToString
                ' TempID is compared as text. Loaded rows all have '0' there, so this only matches
                ' rows added in this window.
                afilteredRows = PMdtgegevens.Select("TempID='" & sTempID & "'")
            End If

            For Each r In afilteredRows
                r("Foto") = bTeWijzigenImage
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The row is found by walking up the visual tree from the clicked image, so it does not have
    ''' to be the selected row. SavePDFfile is keyed on the database ID, which is why an unsaved row
    ''' is refused.
    ''' </summary>
    Private Sub imgZoekPDF_MouseLeftButtonUp(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' Opzoeken en opslaan
        Try

            Dim dp As DependencyObject = sender
            While dp IsNot Nothing AndAlso _
                    Not TypeOf dp Is DataGridRow
                dp = VisualTreeHelper.GetParent(dp)
            End While
            Dim ID As String = DirectCast(dp, DataGridRow).Item("ID").ToString

            If ID = "0" Then
                PMmisc.msgBoxInfo("Sla de nieuwe regel eerst op, s.v.p. Daarna kunt u een PDF koppelen.", MessageBoxButton.OK, Me)
                Exit Sub
            End If
            Dim AlleRows As DataRow()
            AlleRows = PMdtgegevens.Select("ID='" & ID & "'")

            For Each r In AlleRows
                Dim bOngewijzigd As Boolean = (r.RowState = DataRowState.Unchanged)
                Dim sPDFfile As String = FunctiesLocal.SavePDFfile(PMdb, "PadPDF", "ID", "tblPersoneelEigenBedrijfseigendommen", CInt(ID), 0, "Bedrijfsmiddelenmap")
                'Is dit niet een lege string? Als dat zo is, is het PDF document opgehaald en opgeslagen in de juiste folder
                ' Anders wel doorlopen & niet aanpassen. Mocht de gebruiker eerst het PDF document willen vervangen met iets anders. Dan gaat 
                ' het niet, anders wordt de informatie naar de vorige PDF folder geschreven en wordt het niet goed opgeslagen naar de tblpersoneel.
                If sPDFfile <> "" Then
                    r("PadPDF") = sPDFfile
                    r("PDFJN") = "True"
                    If bOngewijzigd Then r.AcceptChanges()
                End If
            Next

            ' On a row without other pending edits the new path is accepted rather than left
            ' pending. The buttons are reset only when nothing else is pending.
            If PMdtgegevens.GetChanges Is Nothing Then
                cmdOpslaan.IsEnabled = False
                cmdOpslaanEnSluiten.IsEnabled = False
                cmdHerstellen.IsEnabled = False
                cmdAnnuleren.IsEnabled = False
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub imgToonPDF_MouseLeftButtonUp(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' PDF document tonen
        Try
            Dim dp As DependencyObject = sender
            While dp IsNot Nothing AndAlso _
                    Not TypeOf dp Is DataGridRow
                dp = VisualTreeHelper.GetParent(dp)
            End While
            ' PadPDF is stored relative to pub_sPersDosPad and joined to it with a backslash.
            Dim PDFfile As String = DirectCast(dp, DataGridRow).Item("PadPDF").ToString
            ' Dit spreekt haast voor zich :-)
            FunctiesLocal.OpenPDFinExterneViewer(Me.pub_sPersDosPad & "\" & PDFfile)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The binding has already written the new checkbox value into the row. Unchecking sets the
    ''' inactive date to now, unless the asset is in use, in which case the value is put back.
    ''' Checking clears the inactive date.
    ''' </summary>
    Private Sub chkActiefJN_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Try
            Dim dp As DependencyObject = sender
            While dp IsNot Nothing AndAlso _
                    Not TypeOf dp Is DataGridRow
                dp = VisualTreeHelper.GetParent(dp)
            End While
            Dim ID As String = DirectCast(dp, DataGridRow).Item("ID").ToString

            If ID = "0" Then
                PMmisc.msgBoxInfo("Sla de nieuwe regel eerst op, s.v.p. Daarna kunt u deze alsnog inactief maken (maar waarom?).", MessageBoxButton.OK, Me)
                Exit Sub
            End If
            Dim AlleRows As DataRow()
            AlleRows = PMdtgegevens.Select("ID='" & ID & "'")

            For Each r In AlleRows
                ' Op het moment van de klik is de waarde van ActiefJN
                ' in de rij al gewijzigd
                If Not CBool(r("ActiefJN")) Then
                    ' Er moet eerst worden gecheckt of het bedrijfsmiddel niet nog in 
                    ' gebruik is. Er is een toewijzing op een medewerker
                    If IsInUse(CInt(ID)) Then
                        r("ActiefJN") = True
                        PMmisc.msgBoxInfo("Het bedrijfsmiddel is nog in gebruik. U kunt dit niet inactief maken. Wijzig evt. eerst de relevante gegevens in het venster 'Toewijzingen bedrijfsmiddelen'.", MessageBoxButton.OK, Me)
                    Else
                        r("Inactiefdatum") = DateTime.Now
                    End If
                Else
                    r("Inactiefdatum") = DBNull.Value
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' An asset is in use when an assignment has a loan date and either no actual return date or
    ''' one on or after pub_dToday. Because pub_dToday holds the time the window opened, a return
    ''' date of today 00:00 is earlier than a pub_dToday of today 10:00, so that loan counts as
    ''' returned. Assignments without a loan date never count.
    ''' </summary>
    Private Function IsInUse(ByVal iEigendomID As Integer) As Boolean
        'Dit alleen als er een toewijzing kan worden gevonden, welke nog loopt.
        'Zo ja, dan wordt er een true(in gebruik) terug gegeven, zo nee, Dan false(niet toegewezen)
        Dim sSql As String = " SELECT tblPersoneelEigenBedrijfseigendommenToewijzingen.ID, tblPersoneelEigenBedrijfseigendommenToewijzingen.EigendomID, tblPersoneelEigenBedrijfseigendommenToewijzingen.Uitleendatum, tblPersoneelEigenBedrijfseigendommenToewijzingen.GeplandeInleverdatum, tblPersoneelEigenBedrijfseigendommenToewijzingen.WerkelijkeInleverdatum FROM (tblPersoneelEigenBedrijfseigendommen INNER JOIN tblPersoneelEigenBedrijfseigendommenToewijzingen ON tblPersoneelEigenBedrijfseigendommen.ID = tblPersoneelEigenBedrijfseigendommenToewijzingen.EigendomID) WHERE tblPersoneelEigenBedrijfseigendommenToewijzingen.EigendomID=" & iEigendomID & ""

        Dim dtgegevens As New DataTable
        PMdb.GetData(sSql, dtgegevens)

        ' Geen toewijzingen, niets in gebruik
        If dtgegevens.Rows.Count = 0 Then Return False

        For Each r As DataRow In dtgegevens.Rows
            ' Loop alle toewijzingen voor dit eigendom na. Kijk of er nog dingen in gebruik zijn.
            ' Geen inleverdatum, of een inleverdatum vanaf vandaag: dan is hij in gebruik.
            If Not r("UitleenDatum") Is DBNull.Value AndAlso _
            r("WerkelijkeInleverdatum") Is DBNull.Value Then
                'OF een toewijzing actief is (uitgeleend, nog niet ingeleverd)
                Return True
            ElseIf Not r("UitleenDatum") Is DBNull.Value AndAlso _
            CDate(r("WerkelijkeInleverdatum")) >= pub_dToday Then
                'OF een toewijzing nog niet is ingeleverd, maar wel naar de toekomst wijst.
                Return True
            End If
        Next
        'In alle andere gevallen niet in gebruik
        Return False
    End Function

    ''' <summary>
    ''' New rows get ID "0" to mark them as unsaved. TempID gets a unique key, so later photo
    ''' changes and deletes can find the row. With no rows, the table is first rebuilt from the
    ''' placeholder record so NewRow has all columns.
    ''' </summary>
    Private Sub grdNieuw_MouseLeftButtonUp(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' Voegt een nieuwe regel toe aan de "lijst" met bedrijfseigendommen
        If PMdtgegevens.Rows.Count = 0 Then GetGegevens(True)
        Try
            Dim p As DataRow = PMdtgegevens.NewRow
            p("ID") = "0"
            p("TempID") = Guid.NewGuid().ToString()
            p("Aanschafdatum") = DateTime.Now
            p("ActiefJN") = 1
            p("PDFJN") = "False"
            If cmbSoortID.SelectedIndex > -1 Then p("BedrijfseigendomSoortID") = cmbSoortID.SelectedValue
            PMdtgegevens.Rows.Add(p)
            PMdtgegevens.DefaultView.Sort = "Aanschafdatum DESC"
            ' Index 0 is the first row of the date-sorted view. That is the new row unless another
            ' row has a later purchase date.
            dgBedrijfseigendommen.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Blocks deletion when the assignments table has any row for this asset, whether past or
    ''' present. This is stricter than IsInUse. Rows not yet saved carry ID "0" and are found by
    ''' TempID instead.
    ''' </summary>
    Private Sub grdVerwijderen_MouseLeftButtonUp(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Try
            Dim objDataRowView As System.Data.DataRowView = TryCast(dgBedrijfseigendommen.SelectedItem, System.Data.DataRowView)
            pub_sID = objDataRowView("ID").ToString

            If pub_sID <> "0" Then
                ' Alleen bestaande regels kunnen worden verwijderd
                If PMdb.GetCount("ID", "tblPersoneelEigenBedrijfseigendommenToewijzingen", "EigendomID=" & CInt(pub_sID) & "") > 0 Then

                    ' Het verwijderen van bedrijfseigendommen dien je via het blokje INACTIEF te behandelen.
                    PMmisc.msgBoxInfo("U probeert een object te verwijderen dat reeds is toegewezen aan een medewerker!" & Environment.NewLine & Environment.NewLine & "Verwijdering is niet toegestaan. Eventueel kunt u het inactief maken, mits het thans niet in gebruik is. Wijzig anders eerst de relevante gegevens in het venster 'Toewijzingen bedrijfsmiddelen'.", MessageBoxButton.OK, Me)
                    Exit Sub
                End If

                ' In de datatable wordt de status aangepast naar deleted
                Dim afilteredRows As DataRow()
                afilteredRows = PMdtgegevens.Select("ID='" & pub_sID & "'")

                For Each r In afilteredRows
                    r.Delete()
                Next
            Else
                ' We hebben nog geen ID. Wijzigingen op de nieuwe regel zijn ook
                ' mogelijk. We werken dan helaas met een tijdelijke ID op basis
                ' van een Guid
                Dim sTempID As String = objDataRowView("TempID").ToString
                Dim afilteredRows = PMdtgegevens.Select("TempID='" & sTempID & "'")

                For Each r In afilteredRows
                    r.Delete()
                Next
            End If
            ' Delete raises RowDeleted but not RowChanged, so the button state is refreshed by
            ' hand.
            Row_Changed(Nothing, Nothing)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' If nothing was saved, Closing still finds pending changes and asks again.
    ''' </summary>
    Private Sub cmdOpslaanEnSluiten_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        OpslaanInDB()
        Me.Close()
    End Sub

    Private Sub cmdOpslaan_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        OpslaanInDB()
    End Sub


    ''' <summary>
    ''' RejectChanges removes added rows and restores deleted and modified ones.
    ''' </summary>
    Private Sub cmdHerstellen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' De wijzigingen ongedaan maken
        PMdtgegevens.RejectChanges()
        cmdOpslaan.IsEnabled = False
        cmdOpslaanEnSluiten.IsEnabled = False
        cmdHerstellen.IsEnabled = False
        cmdAnnuleren.IsEnabled = False
    End Sub

    ''' <summary>
    ''' Rejecting before Close leaves nothing pending, so Closing does not ask to save.
    ''' </summary>
    Private Sub cmdAnnuleren_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        PMdtgegevens.RejectChanges()

        Me.Close()
    End Sub

    ''' <summary>
    ''' Only enables the buttons and never disables them. A modified row counts only when some
    ''' column's original and current values differ. The parameters are unused, so callers may pass
    ''' Nothing.
    ''' </summary>
    Private Sub Row_Changed(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        ' De knoppen worden alleen geactiveerd als er werkelijk iets is gewijzigd.

        Dim dtChangedItems As DataTable = PMdtgegevens.GetChanges

        If dtChangedItems IsNot Nothing Then
            For Each r As DataRow In dtChangedItems.Rows
                If (r.RowState = DataRowState.Added OrElse r.RowState = DataRowState.Deleted) Then
                    cmdOpslaan.IsEnabled = True
                    cmdOpslaanEnSluiten.IsEnabled = True
                    cmdHerstellen.IsEnabled = True
                    cmdAnnuleren.IsEnabled = True
                    Exit For
                ElseIf r.RowState = DataRowState.Modified Then
                    For Each c As DataColumn In dtChangedItems.Columns
                        ' Kijken of de waarde van de kolom werkelijk is gewijzigd
                        If Not r(c, DataRowVersion.Original).Equals(r(c, DataRowVersion.Current)) Then
                            ' Er mag in feite worden geconcludeerd dat er iets is gewijzigd
                            cmdOpslaan.IsEnabled = True
                            cmdOpslaanEnSluiten.IsEnabled = True
                            cmdHerstellen.IsEnabled = True
                            cmdAnnuleren.IsEnabled = True
                            Exit For
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns False on Cancel, and after Yes when the save left changes pending, which keeps the
    ''' caller where it was. No goes on without saving.
    ''' </summary>
    Private Function CheckWijzigingenJN() As Boolean
        Try
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            ' The table is Nothing until the first load, for example when closing right after
            ' opening.
            If PMdtgegevens?.GetChanges IsNot Nothing Then
                Select Case PMmisc.msgBoxInfo("U hebt wijzigingen aangebracht, maar deze (nog) niet in de database vastgelegd." & Environment.NewLine & Environment.NewLine & "Wilt u deze eerst opslaan, voordat u verder gaat?", MessageBoxButton.YesNoCancel, Me)
                    Case System.Windows.Forms.DialogResult.Yes
                        cmdOpslaan_Click(Nothing, Nothing)
                        If PMdtgegevens.GetChanges IsNot Nothing Then Return False
                    Case System.Windows.Forms.DialogResult.Cancel
                        ' Terug gaan naar het formulier zelf
                        Return False
                    Case Else
                        ' verder gaan zonder opslaan
                End Select
            End If
            Return True
        Finally
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Checks only the changed rows. Messages are collected with the newest on top, and returns
    ''' False after showing them.
    ''' </summary>
    Private Function CheckValues() As Boolean
        Dim sError As String = ""

        Try
            For Each r As DataRow In PMdtgegevens.GetChanges.Rows
                If r.RowState = DataRowState.Deleted Then Continue For
                If r("BedrijfseigendomSoortID") Is System.DBNull.Value Then
                    sError = "- Er is niet overal het 'Soort' bedrijfsmiddel ingevuld. Doet u dit alsnog." & Environment.NewLine & sError
                End If

                If PMdtgegevens.Columns.Contains("BeginDatum") AndAlso r("BeginDatum") Is System.DBNull.Value Then
                    sError = "- Niet alle aanvangdatums zijn ingevuld. Doet u dit alsnog." & Environment.NewLine & sError
                End If
            Next

        Catch ex As Exception
        End Try

        If sError <> "" Then
            CheckValues = False
            PMmisc.msgBoxInfo(sError & Environment.NewLine & Environment.NewLine & "Uw wijzigingen worden NIET opgeslagen.", MessageBoxButton.OK, Me)
        Else
            CheckValues = True
        End If
    End Function

    ''' <summary>
    ''' Modified rows are updated by ID, added rows are inserted, and deleted rows are removed by
    ''' their original ID. ID, TempID and PDFJN are left out because ID is the key and the other two
    ''' are produced by the SELECT.
    ''' </summary>
    Private Sub OpslaanInDB()
        Dim iID As Integer
        Try
            If PMdtgegevens.GetChanges Is Nothing Then Exit Sub

            ' Eerst checken of velden wel gevuld zijn
            If Not CheckValues() Then Exit Sub

            ' Er kunnen verschillende rows zijn gewijzigd
            iID = 0
            For Each r As DataRow In PMdtgegevens.GetChanges.Rows
                If r.RowState = DataRowState.Modified Then
                    iID = CInt(r("ID"))
                    Dim hashTWTable As New Hashtable
                    ' De key van de hashtable is het ID nummer
                    hashTWTable.Add("ID", iID)
                    ' Er zijn nogal wat velden te vullen, die bewaren we in een
                    ' tweede hashtable
                    Dim hshVelden As New Hashtable
                    For Each c As DataColumn In PMdtgegevens.Columns
                        If c.ColumnName <> "ID" AndAlso c.ColumnName <> "TempID" AndAlso c.ColumnName <> "PDFJN" Then
                            hshVelden.Add(c.ColumnName, r(c.ColumnName & ""))
                        End If
                    Next

                    PMdb.UpdateRecords("tblPersoneelEigenBedrijfseigendommen", hshVelden, hashTWTable)
                    If PMdb.ErrorCount > 0 Then
                        Dim strError = PMdb.GetErrorText(1)
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & strError, "", Me)
                        Exit Sub
                    End If
                End If

                If r.RowState = DataRowState.Added Then
                    Dim hashTWTable As New Hashtable
                    ' Er zijn nogal wat velden te vullen, die bewaren we in een
                    ' hashtable
                    For Each c As DataColumn In PMdtgegevens.Columns
                        If c.ColumnName <> "ID" AndAlso c.ColumnName <> "TempID" AndAlso c.ColumnName <> "PDFJN" Then
                            hashTWTable.Add(c.ColumnName, r(c.ColumnName & ""))
                        End If
                    Next
                    iID = PMdb.InsertRecord("tblPersoneelEigenBedrijfseigendommen", hashTWTable)
                    If PMdb.ErrorCount > 0 Then
                        Dim strError = PMdb.GetErrorText(1)
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & strError, "", Me)
                        Exit Sub
                    End If
                    ' Mark the inserted row as saved in the real table so it is not inserted again.
                    For Each drSaved As DataRow In PMdtgegevens.Select("TempID='" & r("TempID").ToString & "'")
                        drSaved("ID") = iID
                        drSaved.AcceptChanges()
                    Next
                End If

                If r.RowState = DataRowState.Deleted Then
                    ' A deleted row only exposes its Original version, so the ID is read from
                    ' that.
                    Dim sSQL As String = "DELETE FROM tblPersoneelEigenBedrijfseigendommen WHERE ID=" & CInt(r("ID", DataRowVersion.Original)) & ""
                    PMdb.ExecSQL(sSQL)
                    If PMdb.ErrorCount > 0 Then
                        Dim strError = PMdb.GetErrorText(1)
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & strError, "", Me)
                        Exit Sub
                    End If
                End If
            Next
            PMdtgegevens.AcceptChanges()

            cmdOpslaan.IsEnabled = False
            cmdOpslaanEnSluiten.IsEnabled = False
            cmdHerstellen.IsEnabled = False
            cmdAnnuleren.IsEnabled = False

            ' Reloading gives inserted rows their database IDs and resets TempID to '0'.
            GetGegevens(False)

        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("Er gaat iets fout bij het opslaan van de datatable. Error: " & ex.Message, Me)
        End Try
    End Sub

    Private Sub frmHelp()
        popupInfo.Placement = PlacementMode.Mouse
        popupInfo.IsOpen = True
        ' With StaysOpen False the popup closes on a click outside it.
        popupInfo.StaysOpen = False
    End Sub

    Private Sub TextBlock_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        PMmisc.PM_ShowHelp("https://help.example/pm-record/hrm/handleiding-hrm/starten-met-de-module")
    End Sub

    Private Sub frmClose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps the window open. Each parent sits in its own Try because either may
    ''' be Nothing.
    ''' </summary>
    Private Sub frmBedrijfseigendommenbeheer_Closing(sender As Object, e As CancelEventArgs)
        If Not CheckWijzigingenJN() Then
            e.Cancel = True
        Else
            Try
                If parentFormBedrijfseigendommenbeheer.IsLoaded Then
                    parentFormBedrijfseigendommenbeheer.Opacity = 1
                End If
            Catch ex As Exception
            End Try
            Try
                If parentFormPersoneelsKaart.IsLoaded Then
                    parentFormPersoneelsKaart.Opacity = 1
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
