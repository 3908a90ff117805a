' Lets the user manage which staff members hold each responsibility. Picking a responsibility in
' cmbVerantwoordelijkheden loads its holders from Verantwoordelijken into lvwPersoneel. Tab 1 adds
' holders to that list or removes them. On tab 2, picking a holder in cmbVerantwoordelijken lists
' the client relations or work programmes assigned to that holder, and those assignments can be
' moved to another holder of the same code. Codes ACC, DEC, CB, FA and KWB map to columns in
' tblPersoneelEigen and Klanten. Codes UV, CT, AW and MV map to the Type values Uitvoerder,
' Controleur and Afwikkelaar in tblGeleideAccControleVerantwoordelijken. The constructor must sync
' the staff flags before it fills the responsibility combo, and the tab-2 handler is attached only
' after a usable code has been selected.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.Controls
Imports BRANODEX.Configuration
Imports BRANODEX.Domain
Imports BRANODEX.Services

Partial Public Class ResponsibilitiesWindow2
    ''' <summary>
    ''' Main connection, used for lists, inserts, deletes and updates.
    ''' </summary>
    Private PMdb As BRANODEX.DataBase = Nothing
    ''' <summary>
    ''' Second connection for readers that are still open while PMdb runs statements, so each update
    ''' goes over a different connection from the open reader.
    ''' </summary>
    Private PMdb2 As BRANODEX.DataBase = Nothing
    ''' <summary>
    ''' Helper used to read the selected DataRow of combos and list views, select rows and show
    ''' message boxes.
    ''' </summary>
    Private PMmisc As New BRANODEX.Miscelaneous
    Private bBeheerder As Boolean
    Private PMfoto As New clsFotoos
    ''' <summary>
    ''' Window the caller may set; on closing, its taskbar button and opacity are restored if it is
    ''' still loaded.
    ''' </summary>
    Public parentFormPersoneelsKaart As PersonnelCardWindow = Nothing

#Region " Form Handlers "
    ''' <summary>
    ''' Order matters here: the controls must exist before the lists are bound, and the staff flags
    ''' are synced first so the lists and later flag updates start from consistent data.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        PMdb2 = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        VerantwoordelijkenGelijktrekken()
        VulVerantwoordelijkhedenLijst()
        ' Clears any process-wide override cursor so the window opens with the normal arrow.
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' For each row of Verantwoordelijken joined to its person, sets the matching boolean in
    ''' tblPersoneelEigen to True when it is still False. It only ever sets flags; it never clears
    ''' them. Codes other than FA, ACC, CB, DEC and KWB are ignored. Example: a row with PersoonID
    ''' 12, code "DEC" and Declarant False leads to Declarant = True for PersoonID 12.
    ''' </summary>
    Private Sub VerantwoordelijkenGelijktrekken()
        Dim sSQL As String = " SELECT tblPersoneelEigen.PersoonID, Verantwoordelijken.Code, tblPersoneelEigen.[Client begeleider], tblPersoneelEigen.Declarant, tblPersoneelEigen.Accountant, tblPersoneelEigen.[Fiscaal adviseur], tblPersoneelEigen.KwaliteitsBeoordelaar FROM Verantwoordelijken INNER JOIN tblPersoneelEigen ON Verantwoordelijken.PersoonID = tblPersoneelEigen.PersoonID"
        ' The reader stays open on PMdb2 for the whole loop, while BijwerkenPersoneelsTabel writes
        ' through PMdb.
        Dim DRwerk As Odbc.OdbcDataReader = PMdb2.GetReader(sSQL)
        Do While DRwerk.Read
            Dim iPersoonID As Integer = CInt(DRwerk("PersoonID"))
            ' The flag columns are read with CBool, so they are expected to hold a boolean rather
            ' than NULL for every joined person.
            If DRwerk("Code").ToString = "FA" And Not CBool(DRwerk("Fiscaal Adviseur")) Then
                BijwerkenPersoneelsTabel(iPersoonID, "[Fiscaal Adviseur]", True)
            End If
            If DRwerk("Code").ToString = "ACC" And Not CBool(DRwerk("Accountant")) Then
                BijwerkenPersoneelsTabel(iPersoonID, "Accountant", True)
            End If
            If DRwerk("Code").ToString = "CB" And Not CBool(DRwerk("Client begeleider")) Then
                BijwerkenPersoneelsTabel(iPersoonID, "[Client begeleider]", True)
            End If
            If DRwerk("Code").ToString = "DEC" And Not CBool(DRwerk("Declarant")) Then
                BijwerkenPersoneelsTabel(iPersoonID, "Declarant", True)
            End If
            If DRwerk("Code").ToString = "KWB" And Not CBool(DRwerk("KwaliteitsBeoordelaar")) Then
                BijwerkenPersoneelsTabel(iPersoonID, "KwaliteitsBeoordelaar", True)
            End If
        Loop
        DRwerk.Close()
    End Sub

    ''' <summary>
    ''' Loads all responsibilities into cmbVerantwoordelijkheden. Rows of the Audit Plan module are
    ''' kept only when the AccountantServices licence is valid.
    ''' </summary>
    Private Sub VulVerantwoordelijkhedenLijst()
        Dim bAccountantServices As Boolean = False
        Try
            ' A LicentieException leaves bAccountantServices False, so a missing licence is
            ' handled the same as an invalid one.
            If LicentieService.Current.GetLicentie(LicentieID.AccountantServices).IsValid Then bAccountantServices = True
        Catch ex As LicentieException 'Continue
        End Try

        ' IsEditable and TempID are computed constants added to each row for binding; they are not
        ' stored columns. Only rows with Module 'Audit Plan' get IsEditable 'False'.
        Dim sSQL As String = " SELECT ID, code, omschrijving, Module,CASE WHEN Module = 'Audit Plan' THEN 'False' ELSE 'True' END AS IsEditable,'0' AS TempID FROM Verantwoordelijkheden"
        If Not bAccountantServices Then
            ' The explicit "Module Is NULL" is needed because NOT LIKE on a NULL module is not
            ' true in SQL, so rows without a module would otherwise disappear as well.
            sSQL = sSQL & " WHERE Module Not Like '%Audit Plan%' OR Module Is NULL"
        End If
        sSQL = sSQL & " ORDER BY Module DESC"
        Dim dt As New DataTable
        PMdb.GetData(sSQL, dt)
        cmbVerantwoordelijkheden.DataContext = dt
        cmbVerantwoordelijkheden.SelectedValuePath = dt.Columns("ID").ToString
        ' Selecting the first row raises SelectionChanged on the combo, which is what loads the
        ' holder list.
        cmbVerantwoordelijkheden.SelectedIndex = 0
    End Sub

    Private Sub cmbVerantwoordelijkheden_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulVerantwoordelijkenLijst()
    End Sub

    ''' <summary>
    ''' Rebuilds the holder list for the selected responsibility and prepares tab 2. The query
    ''' filters on VerantwoordelijkheidID and uses LEFT JOINs, so holders without a department or
    ''' function still appear. Any exception, such as an empty combo, leaves the controls as they
    ''' were.
    ''' </summary>
    Private Sub VulVerantwoordelijkenLijst()
        Try
            Dim sSQL As String = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel, Verantwoordelijken.Code, tblFuncties.Omschrijving AS Functie, tblAfdelingen.Afdeling, tblPersoneelEigen.DatumUitDienst FROM ((tblPersoneelEigen INNER JOIN Verantwoordelijken ON tblPersoneelEigen.PersoonID = Verantwoordelijken.PersoonID) LEFT JOIN tblAfdelingen ON tblPersoneelEigen.Afdeling = tblAfdelingen.AfdelingID) LEFT JOIN tblFuncties ON tblPersoneelEigen.Functie = tblFuncties.FunctieID"
            ' Both the ID and the description come from the same selected DataRow of the
            ' responsibility combo.
            Dim iVerantwoordelijkID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijkheden), "ID"))
            Dim sVerantwoordelijkheid As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijkheden), "omschrijving").ToString
            sSQL = sSQL & " WHERE Verantwoordelijken.VerantwoordelijkheidID = " & iVerantwoordelijkID
            txtSelectieInfo.Text = "Personeelsleden aangewezen als '" & sVerantwoordelijkheid & "'"
            txtVerantwoordelijken.Text = "Verantwoordelijk '" & sVerantwoordelijkheid & "'"
            ' Holders are sorted by DatumUitDienst descending first, then by PersoneelsId.
            sSQL &= " ORDER BY DatumUitDienst DESC, tblPersoneelEigen.PersoneelsId"
            Dim DTverantwoordelijken As New DataTable
            PMdb.GetData(sSQL, DTverantwoordelijken)
            lvwPersoneel.DataContext = DTverantwoordelijken
            lvwPersoneel.SelectedIndex = 0

            Dim sKeuze As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijkheden), "code").ToString
            ' An empty code or ACN has no tab-2 view, so the window returns to tab 1, disables tab
            ' 2 and detaches the holder-combo handler so that combo no longer loads assignments.
            If sKeuze = "" OrElse sKeuze = "ACN" Then
                tbCtrl.SelectedIndex = 0
                tabWijzigen.IsEnabled = False
                RemoveHandler cmbVerantwoordelijken.SelectionChanged, AddressOf cmbVerantwoordelijken_SelectionChanged
            Else
                tabWijzigen.IsEnabled = True
                ' The handler is attached only here, so the tab-2 combo does nothing until a
                ' responsibility with a usable code has been chosen.
                AddHandler cmbVerantwoordelijken.SelectionChanged, AddressOf cmbVerantwoordelijken_SelectionChanged
                ' The same DataTable feeds both lvwPersoneel and the tab-2 holder combo, so both
                ' offer exactly the current holders.
                cmbVerantwoordelijken.DataContext = DTverantwoordelijken
                cmbVerantwoordelijken.SelectedValuePath = DTverantwoordelijken.Columns("PersoonID").ToString
                cmbVerantwoordelijken.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Runs when the tab changes. It enables and fully shows the action grids only while their
    ''' lists have rows; otherwise it disables them and dims them to half opacity. The state
    ''' reflects the list contents at the moment of switching.
    ''' </summary>
    Private Sub tbCtrl_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        If lvwPersoneel.HasItems = False Then
            grdVerwijderenVerantwoordelijke.IsEnabled = False
            grdVerwijderenVerantwoordelijke.Opacity = 0.5
        Else
            grdVerwijderenVerantwoordelijke.IsEnabled = True
            grdVerwijderenVerantwoordelijke.Opacity = 1
        End If
        If lvwToegewezenVeantwoordelijkheden.HasItems = False Then
            grdVerantwoordelijkeWijzigen.IsEnabled = False
            grdVerantwoordelijkeWijzigen.Opacity = 0.5
            grdAlleVerantwoordelijkeWijzigen.IsEnabled = False
            grdAlleVerantwoordelijkeWijzigen.Opacity = 0.5
        Else
            grdVerantwoordelijkeWijzigen.IsEnabled = True
            grdVerantwoordelijkeWijzigen.Opacity = 1
            grdAlleVerantwoordelijkeWijzigen.IsEnabled = True
            grdAlleVerantwoordelijkeWijzigen.Opacity = 1
        End If
    End Sub
#End Region

#Region "Tab1: Handlers"
    Private Sub lvwPersoneel_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Enables the remove item of the tab-1 context menu only when a selected row yields a
    ''' PersoonID. The code relies on the remove item being at index 1 of the
    ''' ListViewContextMenuTab1 resource.
    ''' </summary>
    Private Sub lvwPersoneel_ContextMenuOpening(sender As System.Object, e As System.Windows.Controls.ContextMenuEventArgs)
        Dim cm As ContextMenu = CType(FindResource("ListViewContextMenuTab1"), ContextMenu)
        Dim mnuVerwijderen As MenuItem = CType(cm.Items.Item(1), MenuItem)

        If lvwPersoneel.Items.Count = 0 Then
            mnuVerwijderen.IsEnabled = False
            Return
        End If

        Try
            ' The value is used only as a test: if reading or converting PersoonID fails, the
            ' catch disables the menu item.
            Dim iCurrent As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), "PersoonID"))
            mnuVerwijderen.IsEnabled = True
        Catch ex As Exception
            mnuVerwijderen.IsEnabled = False
        End Try
    End Sub

#Region "Nieuwe verantwoordelijke aanwijzen"
    ''' <summary>
    ''' MouseButtonEventArgs derives from RoutedEventArgs, so the grid click can reuse the menu
    ''' handler directly.
    ''' </summary>
    Private Sub grdNieuweVerantwoordelijke_MouseLeftButtonUp(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        mnuNweVerantwoordelijke_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Opens the add popup at the mouse and fills it with candidates. Candidates are staff still in
    ''' service (no DatumUitDienst), excluding the login Admin, who do not already hold the selected
    ''' responsibility ID.
    ''' </summary>
    Private Sub mnuNweVerantwoordelijke_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        PopupNieuweVerantwoordelijke.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
        PopupNieuweVerantwoordelijke.IsOpen = True
        ' With StaysOpen False, a click outside the popup closes it without saving.
        PopupNieuweVerantwoordelijke.StaysOpen = False

        Dim iVerantwoordelijkID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijkheden), "ID"))
        Dim sSQL As String = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel FROM tblPersoneelEigen WHERE (DatumUitDienst Is Null) AND (tblPersoneelEigen.Inlognaam <> 'Admin') AND (" & _
                            "(( tblPersoneelEigen.PersoonID) Not In (SELECT PersoonID FROM Verantwoordelijken WHERE VerantwoordelijkheidID = " & iVerantwoordelijkID & ")))" & _
                            " ORDER BY tblPersoneelEigen.PersoneelsID"
        Dim DTverantwoordelijken As New DataTable
        PMdb.GetData(sSQL, DTverantwoordelijken)
        cmbNweVerantwoordelijke.DataContext = DTverantwoordelijken
        cmbNweVerantwoordelijke.SelectedValuePath = DTverantwoordelijken.Columns("PersoonID").ToString
        cmbNweVerantwoordelijke.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Adds the chosen candidate as holder. It inserts a Verantwoordelijken row, sets the matching
    ''' staff flag for the five client codes, reloads the holder list and selects the new holder. A
    ''' failed read of either combo, such as no candidate being selected, ends in the error message,
    ''' and then nothing is inserted.
    ''' </summary>
    Private Sub cmdBevestigenVerantwoordelijke_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor

        Try

            Dim iVerantwoordelijkID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijkheden), "ID"))
            Dim sCode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijkheden), "code").ToString
            Dim iNweVerantwoordelijk As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbNweVerantwoordelijke), "PersoonID"))
            ' A failed insert is ignored, so the flag update and the refresh still run.
            Try
                ' The row stores both the code and the responsibility ID. Removal later deletes by
                ' code, and the candidate query filters by ID.
                Dim SSQL As String = " INSERT INTO Verantwoordelijken (Code, PersoonID, VerantwoordelijkheidID) VALUES ('" & sCode.Replace("'", "''") & "', " & iNweVerantwoordelijk & ", " & iVerantwoordelijkID & ")"
                PMdb.ExecSQL(SSQL)
            Catch ex As Exception
                'Maybe it already exists
            End Try
            ' Column names that contain a space are passed in brackets because they go straight
            ' into the update on tblPersoneelEigen.
            If sCode = "ACC" Then
                BijwerkenPersoneelsTabel(iNweVerantwoordelijk, "Accountant", True)
            ElseIf sCode = "DEC" Then
                BijwerkenPersoneelsTabel(iNweVerantwoordelijk, "Declarant", True)
            ElseIf sCode = "CB" Then
                BijwerkenPersoneelsTabel(iNweVerantwoordelijk, "[Client begeleider]", True)
            ElseIf sCode = "FA" Then
                BijwerkenPersoneelsTabel(iNweVerantwoordelijk, "[Fiscaal adviseur]", True)
            ElseIf sCode = "KWB" Then
                BijwerkenPersoneelsTabel(iNweVerantwoordelijk, "KwaliteitsBeoordelaar", True)
            End If

            VulVerantwoordelijkenLijst()
            If lvwPersoneel.Items.Count > 0 Then
                ' After the reload, the new holder's row is selected by PersoonID and scrolled
                ' into view.
                PMmisc.SelectDataRowInListView(lvwPersoneel, "PersoonID", iNweVerantwoordelijk.ToString)
                lvwPersoneel.ScrollIntoView(lvwPersoneel.Items.Item(lvwPersoneel.SelectedIndex))
            End If
        Catch ex As Exception
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            PMmisc.msgBoxError("U heeft geen correcte keuze gemaakt. De procedure heeft niets opgeslagen." & Environment.NewLine & Environment.NewLine & "Vul correcte waarden in en probeert u het daarna opnieuw." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

        ' The popup is closed and the cursor reset on both the success path and the error path.
        PopupNieuweVerantwoordelijke.IsOpen = False
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Writes one boolean column of tblPersoneelEigen for one person through UpdateRecords.
    ''' htToUpdate holds the column and its value; htData holds PersoonID as the row key. After the
    ''' call it checks ErrorCount and shows the first error text.
    ''' </summary>
    Private Sub BijwerkenPersoneelsTabel(ByVal iPersoonID As Integer, ByVal sField As String, ByVal dBool As Boolean)
        Dim htData As New Hashtable
        htData.Add("PersoonID", iPersoonID)
        Dim htToUpdate As New Hashtable
        ' Hashtable.Add throws on a Nothing key, so a missing field name becomes an empty string
        ' instead.
        htToUpdate.Add(If(sField, ""), dBool)
        PMdb.UpdateRecords("tblPersoneelEigen", htToUpdate, htData)
        If PMdb.ErrorCount > 0 Then
            Dim sFout As String = PMdb.GetErrorText(1)
            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van de gegevens naar de personeelstabel!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & sFout, "", Me)
        End If
    End Sub
#End Region

#Region "Verwijderen verantwoordelijkheid"
    Private Sub grdVerwijderenVerantwoordelijke_MouseLeftButtonUp(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        mnuVerwijderVerantwoordelijke_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Removes the selected holder from the selected responsibility, along one of three paths. For
    ''' work-programme codes it refuses while any work programme still names the person. For client
    ''' codes it offers to clear the person from every client first. Any other code just deletes the
    ''' row. Leaving through Afsluiten skips the list refresh.
    ''' </summary>
    Private Sub mnuVerwijderVerantwoordelijke_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        'Begin by checking if this person is still active in any other WP
        'First controlling code, then procedure
        Cursor = Cursors.Wait
        Mouse.OverrideCursor = Cursor
        Dim iVerantwoordelijkID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijkheden), "ID"))
        Dim sVerantwoordelijkheid As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijkheden), "code").ToString
        Dim iPersoonID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPersoneel), "PersoonID"))
        Dim sSQL As String = ""
        Dim iRecs As Integer = 0

        ' UV, CT, AW and MV select the Type Uitvoerder, Controleur or Afwikkelaar, in that order;
        ' AW and MV share Afwikkelaar.
        If sVerantwoordelijkheid = "UV" OrElse sVerantwoordelijkheid = "CT" OrElse sVerantwoordelijkheid = "AW" OrElse sVerantwoordelijkheid = "MV" Then
            Try
                If sVerantwoordelijkheid = "UV" Then
                    sSQL = " SELECT tblGeleideAccControleVerantwoordelijken.PersoonID, Jaar, BedrijfsNaam " & _
                    "FROM (tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) " & _
                    "INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID " & _
                    "WHERE tblGeleideAccControleVerantwoordelijken.PersoonID=" & iPersoonID & " AND tblGeleideAccControleVerantwoordelijken.Type='Uitvoerder' " & _
                    "GROUP BY tblGeleideAccControleVerantwoordelijken.PersoonID, Jaar, BedrijfsNaam"
                ElseIf sVerantwoordelijkheid = "CT" Then
                    sSQL = " SELECT tblGeleideAccControleVerantwoordelijken.PersoonID, Jaar, BedrijfsNaam " & _
                    "FROM (tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) " & _
                    "INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID " & _
                    "WHERE tblGeleideAccControleVerantwoordelijken.PersoonID=" & iPersoonID & " AND tblGeleideAccControleVerantwoordelijken.Type='Controleur' " & _
                    "GROUP BY tblGeleideAccControleVerantwoordelijken.PersoonID, Jaar, BedrijfsNaam"
                ElseIf sVerantwoordelijkheid = "AW" OrElse sVerantwoordelijkheid = "MV" OrElse sVerantwoordelijkheid = "ACN" Then
                    sSQL = " SELECT tblGeleideAccControleVerantwoordelijken.PersoonID, Jaar, BedrijfsNaam " & _
                    "FROM (tblGeleideAccControle LEFT JOIN tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) " & _
                    "INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID " & _
                    "WHERE tblGeleideAccControleVerantwoordelijken.PersoonID=" & iPersoonID & " AND tblGeleideAccControleVerantwoordelijken.Type='Afwikkelaar' " & _
                    "GROUP BY tblGeleideAccControleVerantwoordelijken.PersoonID, Jaar, BedrijfsNaam"
                End If

                ' Each grouped row is one client and year. For example, two rows give iRecs 2 and
                ' a message listing "Klant: name over year" twice. The reader is closed before
                ' PMdb is used for the delete.
                Dim DRverantwoordelijken As Odbc.OdbcDataReader = PMdb.GetReader(sSQL)
                Dim sTotalList As String = ""
                Do While DRverantwoordelijken.Read
                    iRecs += 1
                    sTotalList = sTotalList & Environment.NewLine & "Klant: " & DRverantwoordelijken("BedrijfsNaam").ToString & " over " & DRverantwoordelijken("Jaar").ToString
                Loop
                DRverantwoordelijken.Close()

                If iRecs <> 0 Then
                    Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    PMmisc.msgBoxInfo("Er is/zijn " & iRecs.ToString & " werkprogramma's aangetroffen waarin deze persoon als verantwoordelijke is aangewezen!" & Environment.NewLine & Environment.NewLine & "De verwijdering kan niet worden doorgevoerd." & Environment.NewLine & Environment.NewLine & "Het betreft de volgende werkprogramma's:" & Environment.NewLine & sTotalList, MessageBoxButton.OK, Me)
                    ' When the person is still named in a work programme, nothing is deleted and
                    ' the list is not reloaded.
                    GoTo Afsluiten
                End If

                VerwijderenUitVerantwoordelijkenTabel(iPersoonID, sVerantwoordelijkheid)

            Catch ex As Exception
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij verwijderingsprocedure!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try

        ElseIf sVerantwoordelijkheid = "ACC" OrElse sVerantwoordelijkheid = "DEC" OrElse sVerantwoordelijkheid = "CB" OrElse sVerantwoordelijkheid = "FA" OrElse sVerantwoordelijkheid = "KWB" Then

            ' Maps the code to the Klanten column. KWB uses KwaliteitsBeoordelaarIntern here,
            ' because the Klanten table has that name rather than the staff-table name.
            Dim sVeldNaam As String = ""
            If sVerantwoordelijkheid = "CB" Then
                sVeldNaam = "[Client begeleider]"
            ElseIf sVerantwoordelijkheid = "ACC" Then
                sVeldNaam = "Accountant"
            ElseIf sVerantwoordelijkheid = "DEC" Then
                sVeldNaam = "Declarant"
            ElseIf sVerantwoordelijkheid = "FA" Then
                sVeldNaam = "[Fiscaal Adviseur]"
            ElseIf sVerantwoordelijkheid = "KWB" Then
                sVeldNaam = "KwaliteitsBeoordelaarIntern"
            Else
                GoTo Afsluiten
            End If
            ' Finds every client whose column for this responsibility holds the person's ID.
            sSQL = " SELECT Klanten.[Client begeleider], Klanten.Accountant, Klanten.[Fiscaal adviseur], Klanten.Declarant, Klanten.KwaliteitsBeoordelaarIntern, tblNAW.ZoekCode, tblNAW.BedrijfsNaam FROM Klanten INNER JOIN tblNAW ON Klanten.RelatieID = tblNAW.RelatieID WHERE " & sVeldNaam & "=" & iPersoonID
            Try
                ' Read on PMdb2. The reader is closed before PMdb.GetValue looks up the
                ' description.
                Dim DRklanten As Odbc.OdbcDataReader = PMdb2.GetReader(sSQL)
                Dim sTotalList As String = ""
                Do While DRklanten.Read
                    iRecs += 1
                    ' Builds a list such as "- A1, B2, C3" from the search codes of the clients.
                    If iRecs = 1 Then
                        sTotalList = "- " & If(DRklanten("Zoekcode").ToString, "")
                    Else
                        sTotalList = sTotalList & ", " & If(DRklanten("Zoekcode").ToString, "")
                    End If
                Loop
                DRklanten.Close()

                If iRecs <> 0 Then
                    ' Fetches the readable description for the code, to use in the confirmation
                    ' text.
                    Dim sVerantwoordelijkheid2 As String = PMdb.GetValue("Omschrijving", "Verantwoordelijkheden", "code='" & sVerantwoordelijkheid.Replace("'", "''") & "'").ToString
                    If iRecs = 1 Then
                        sTotalList = "De geselecteerde collega is geregistreerd als '" & sVerantwoordelijkheid2 & "' bij 1 relatie (u ziet de zoekcode): " & Environment.NewLine & Environment.NewLine & sTotalList
                    Else
                        sTotalList = "De geselecteerde collega is geregistreerd als '" & sVerantwoordelijkheid2 & "' bij " & iRecs.ToString & " relaties (u ziet de zoekcodes): " & Environment.NewLine & Environment.NewLine & sTotalList
                    End If
                End If
                ' The list is non-empty only when clients were found, so the question is asked
                ' only when references would be cleared.
                If sTotalList <> "" Then
                    sTotalList &= Environment.NewLine & Environment.NewLine & "U kunt deze persoon alleen verwijderen als u ook àlle registraties laat verdwijnen! U kunt dit later niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine & "Wilt u toch doorgaan?"
                    Cursor = Cursors.Arrow
                    Mouse.OverrideCursor = Nothing
                    ' The normal cursor is shown during the dialog. Answering No leaves everything
                    ' unchanged.
                    If PMmisc.msgBoxInfo(sTotalList, MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then GoTo Afsluiten
                    Cursor = Cursors.Wait
                    Mouse.OverrideCursor = Cursor
                    ' Clears the person's ID from the column in every matching client before the
                    ' holder row is deleted.
                    AanpassenReferenties(iPersoonID, sVeldNaam)
                End If

                VerwijderenUitVerantwoordelijkenTabel(iPersoonID, sVerantwoordelijkheid)
                ' For KWB the staff flag column is KwaliteitsBeoordelaar, not the Klanten column
                ' name used above.
                If sVerantwoordelijkheid = "KWB" Then sVeldNaam = "KwaliteitsBeoordelaar"
                BijwerkenPersoneelsTabel(iPersoonID, sVeldNaam, False)

            Catch ex As Exception
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij verwijderingsprocedure!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try
        Else
            ' Codes outside both groups, such as ACN, have no dependent records and are deleted
            ' directly.
            VerwijderenUitVerantwoordelijkenTabel(iPersoonID, sVerantwoordelijkheid)
        End If

        VulVerantwoordelijkenLijst()
        If lvwPersoneel.Items.Count > 0 Then lvwPersoneel.SelectedIndex = 0

' Common exit for every path: closes the add popup and restores the cursor.
Afsluiten:
        PopupNieuweVerantwoordelijke.IsOpen = False
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Deletes by PersoonID and Code rather than by responsibility ID, so every row of that code
    ''' for the person is removed. Errors are ignored.
    ''' </summary>
    Private Sub VerwijderenUitVerantwoordelijkenTabel(ByVal iPersoonID As Integer, ByVal sCode As String)
        Try
            Dim sSQL As String = " Delete FROM Verantwoordelijken WHERE PersoonID=" & iPersoonID & " AND Code='" & sCode.Replace("'", "''") & "'"
            PMdb.ExecSQL(sSQL)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the responsibility column of Klanten to 0 wherever it holds the person's ID. The key
    ''' for the row condition is the column name without brackets, while the key for the update
    ''' keeps them. Example: "[Client begeleider]" gives the condition Client begeleider = ID and
    ''' the update [Client begeleider] = 0.
    ''' </summary>
    Private Sub AanpassenReferenties(ByVal iPersoonID As Integer, ByVal sVeldNaam As String)
        Dim sVeldNaam2 As String = sVeldNaam
        sVeldNaam2 = sVeldNaam2.Replace("[", "")
        sVeldNaam2 = sVeldNaam2.Replace("]", "")

        Dim htData As New Hashtable
        htData.Add(If(sVeldNaam2, ""), iPersoonID)
        Dim htToUpdate As New Hashtable
        htToUpdate.Add(If(sVeldNaam, ""), 0)
        PMdb.UpdateRecords("Klanten", htToUpdate, htData)
        If PMdb.ErrorCount > 0 Then
            Dim sFout As String = PMdb.GetErrorText(1)
            PMmisc.msgBoxError("Er is een fout opgetreden bij het aanpassen van gegevens in de klantentabel!" & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & sFout, "", Me)
        End If

        ' Restores the normal cursor even though the caller set a wait cursor, so the remaining
        ' removal steps run with the arrow.
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub
#End Region
#End Region

#Region "Tab2: Handlers"
    ''' <summary>
    ''' Loads the assignments of the tab-2 holder. Client codes list relations from tblNAW LEFT JOIN
    ''' Klanten filtered on the holder's column, with 'nvt' for Jaar and Werkzaamheid and RelatieID
    ''' copied into ID. Work-programme codes list grouped work programmes of the matching Type,
    ''' newest year first. The confirm handler also calls it with Nothing arguments to refresh the
    ''' list.
    ''' </summary>
    Private Sub cmbVerantwoordelijken_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)
        tabWijzigen.IsEnabled = True
        Try
            Dim iPersoonID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijken), "PersoonID"))
            Dim sKeuze As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijkheden), "code").ToString
            Dim sVerantwoordelijkheid As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijkheden), "omschrijving").ToString

            ' The description is sent back as a constant column, so every row shows which
            ' responsibility it belongs to.
            Dim sSQL As String = " SELECT '" & sVerantwoordelijkheid.Replace("'", "''") & "' AS Verantwoordelijkheid, tblNAW.RelatieID, Zoekcode, BedrijfsNaam, KlantNr, 'nvt' AS Jaar, 'nvt' AS Werkzaamheid, Accountant, Declarant, [Client begeleider], [Fiscaal adviseur], KwaliteitsBeoordelaarIntern, tblNAW.RelatieID AS ID FROM tblNAW LEFT JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID"

            If sKeuze = "ACC" Then
                sSQL &= " WHERE Accountant =" & iPersoonID & " ORDER BY Zoekcode"
            ElseIf sKeuze = "ACN" Then
                ' ACN has no assignments view, so the window returns to tab 1 and disables tab 2.
                tbCtrl.SelectedIndex = 0
                tabWijzigen.IsEnabled = False
            ElseIf sKeuze = "DEC" Then
                sSQL &= " WHERE Declarant =" & iPersoonID & " ORDER BY Zoekcode"
            ElseIf sKeuze = "CB" Then
                sSQL &= " WHERE [Client begeleider] =" & iPersoonID & " ORDER BY Zoekcode"
            ElseIf sKeuze = "FA" Then
                sSQL &= " WHERE [Fiscaal adviseur] =" & iPersoonID & " ORDER BY Zoekcode"
            ElseIf sKeuze = "KWB" Then
                sSQL &= " WHERE KwaliteitsBeoordelaarIntern =" & iPersoonID & " ORDER BY Zoekcode"
            ElseIf sKeuze = "UV" Then
                ' For work programmes the ID column is what the change handler later uses as WPID.
                sSQL = " SELECT '" & sVerantwoordelijkheid.Replace("'", "''") & "' AS Verantwoordelijkheid, tblNAW.RelatieID, Zoekcode, BedrijfsNaam, KlantNr, Jaar, 'nvt' AS Werkzaamheid, ID FROM ((tblGeleideAccControle LEFT JOIN " & _
                       "tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID) INNER JOIN " & _
                       "Klanten ON tblNAW.RelatieID = Klanten.RelatieID WHERE tblGeleideAccControleVerantwoordelijken.PersoonID=" & iPersoonID & " AND tblGeleideAccControleVerantwoordelijken.Type='Uitvoerder' GROUP BY " & _
                       "Jaar, tblNAW.RelatieID, Zoekcode, BedrijfsNaam, KlantNr, ID ORDER BY Jaar DESC, Zoekcode"
            ElseIf sKeuze = "CT" Then
                sSQL = " SELECT '" & sVerantwoordelijkheid.Replace("'", "''") & "' AS Verantwoordelijkheid, tblNAW.RelatieID, Zoekcode, BedrijfsNaam, KlantNr, Jaar, 'nvt' AS Werkzaamheid, ID FROM ((tblGeleideAccControle LEFT JOIN " & _
                       "tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID) INNER JOIN " & _
                       "Klanten ON tblNAW.RelatieID = Klanten.RelatieID WHERE tblGeleideAccControleVerantwoordelijken.PersoonID=" & iPersoonID & " AND tblGeleideAccControleVerantwoordelijken.Type='Controleur' GROUP BY " & _
                       "Jaar, tblNAW.RelatieID, Zoekcode, BedrijfsNaam, KlantNr, ID ORDER BY Jaar DESC, Zoekcode"
            ElseIf sKeuze = "AW" OrElse sKeuze = "MV" Then
                sSQL = " SELECT '" & sVerantwoordelijkheid.Replace("'", "''") & "' AS Verantwoordelijkheid, tblNAW.RelatieID, Zoekcode, BedrijfsNaam, KlantNr, Jaar, 'nvt' AS Werkzaamheid, ID FROM ((tblGeleideAccControle LEFT JOIN " & _
                       "tblGeleideAccControleVerantwoordelijken ON tblGeleideAccControle.ID = tblGeleideAccControleVerantwoordelijken.WPID) INNER JOIN tblNAW ON tblGeleideAccControle.RelatieID = tblNAW.RelatieID) INNER JOIN " & _
                       "Klanten ON tblNAW.RelatieID = Klanten.RelatieID WHERE tblGeleideAccControleVerantwoordelijken.PersoonID=" & iPersoonID & " AND tblGeleideAccControleVerantwoordelijken.Type='Afwikkelaar' GROUP BY " & _
                       "Jaar, tblNAW.RelatieID, Zoekcode, BedrijfsNaam, KlantNr, ID ORDER BY Jaar DESC, Zoekcode"
            End If

            Dim DTrelaties As New DataTable
            PMdb.GetData(sSQL, DTrelaties)
            lvwToegewezenVeantwoordelijkheden.DataContext = DTrelaties
            lvwToegewezenVeantwoordelijkheden.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enables the tab-2 menu items for edit one, edit all and client info (indices 0, 1 and 3 of
    ''' ListViewContextMenuTab2) only when the selected row yields a RelatieID.
    ''' </summary>
    Private Sub lvwToegewezenVeantwoordelijkheden_ContextMenuOpening(sender As System.Object, e As System.Windows.Controls.ContextMenuEventArgs)
        Dim cm As ContextMenu = CType(FindResource("ListViewContextMenuTab2"), ContextMenu)
        Dim mnuWijzigVerantwoordelijkeDezeRegel As MenuItem = CType(cm.Items.Item(0), MenuItem)
        Dim mnuWijzigAlleVerantwoordelijken As MenuItem = CType(cm.Items.Item(1), MenuItem)
        Dim mnuKlantenInfo As MenuItem = CType(cm.Items.Item(3), MenuItem)

        If lvwToegewezenVeantwoordelijkheden.Items.Count = 0 Then
            ' Marking the event handled stops WPF from opening the context menu on an empty list.
            e.Handled = True
            Exit Sub
        End If
        Try
            Dim iRelatieID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwToegewezenVeantwoordelijkheden), "RelatieID"))
            mnuWijzigVerantwoordelijkeDezeRegel.IsEnabled = True
            mnuWijzigAlleVerantwoordelijken.IsEnabled = True
            mnuKlantenInfo.IsEnabled = True
        Catch ex As Exception
            mnuWijzigVerantwoordelijkeDezeRegel.IsEnabled = False
            mnuWijzigAlleVerantwoordelijken.IsEnabled = False
            mnuKlantenInfo.IsEnabled = False
        End Try
    End Sub

    Private Sub grdVerantwoordelijkeWijzigen_MouseLeftButtonUp(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        VulComboWijzigenVerantwoordelijke(False)
    End Sub

    Private Sub mnuWijzigVerantwoordelijkeDezeRegel_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        VulComboWijzigenVerantwoordelijke(False)
    End Sub

    Private Sub grdAlleVerantwoordelijkeWijzigen_MouseLeftButtonUp(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        VulComboWijzigenVerantwoordelijke(True)
    End Sub

    Private Sub mnuWijzigAlleVerantwoordelijken_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        VulComboWijzigenVerantwoordelijke(True)
    End Sub

    ''' <summary>
    ''' Opens the change popup with candidate new holders. Candidates are staff still in service,
    ''' other than the current holder, who already hold a Verantwoordelijken row with the same code.
    ''' The bHeleLijst flag is recorded only as the popup's header text.
    ''' </summary>
    Private Sub VulComboWijzigenVerantwoordelijke(ByVal bHeleLijst As Boolean)
        Dim sKeuze As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijkheden), "code").ToString
        Try
            PopupWijzigVerantwoordelijke.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
            PopupWijzigVerantwoordelijke.IsOpen = True
            PopupWijzigVerantwoordelijke.StaysOpen = False

            Dim iPersoonID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijken), "PersoonID"))
            Dim sSQL As String = " SELECT tblPersoneelEigen.PersoonID, tblPersoneelEigen.PersoneelsId, tblPersoneelEigen.NaamPersoneel FROM tblPersoneelEigen WHERE (DatumUitDienst Is Null) AND PersoonID<>" & iPersoonID & _
                                " AND ((( tblPersoneelEigen.PersoonID) In (SELECT PersoonID FROM Verantwoordelijken WHERE Code='" & sKeuze.Replace("'", "''") & "')))" & _
                                " ORDER BY tblPersoneelEigen.PersoneelsID"
            Dim DTverantwoordelijken As New DataTable
            PMdb.GetData(sSQL, DTverantwoordelijken)
            cmbWijzigVerantwoordelijke.DataContext = DTverantwoordelijken
            cmbWijzigVerantwoordelijke.SelectedValuePath = DTverantwoordelijken.Columns("PersoonID").ToString
            cmbWijzigVerantwoordelijke.SelectedIndex = 0

            If bHeleLijst Then
                ' The confirm handler compares this exact text to decide between one row and the
                ' whole list, so both strings must stay the same as the comparison there.
                txtAllesOfEen.Text = "Wijzigen verantwoordelijke voor gehele lijst"
            Else
                txtAllesOfEen.Text = "Wijzigen verantwoordelijke voor geselecteerde regel"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes, builds one UPDATE that replaces the current holder with the new one. The update
    ''' goes to the Klanten column for client codes, or to PersoonID plus Type in
    ''' tblGeleideAccControleVerantwoordelijken for work-programme codes.
    ''' </summary>
    Private Sub cmdBevestigenVerantwoordelijkeWijzigen_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        If PMmisc.msgBoxInfo("U staat op het punt de verantwoordelijke te wijzigen voor één of meer records." & Environment.NewLine & Environment.NewLine & "U kunt dit alleen ongedaan maken door de nieuwe verantwoordelijke te selecteren en daarna één voor één de gewijzigde records te corrigeren - mits u dan nog weet welke records zijn gewijzigd!" & Environment.NewLine & Environment.NewLine & "Weet u zeker, dat u door wilt gaan?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then
            PopupWijzigVerantwoordelijke.IsOpen = False
            Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            Exit Sub
        Else
            Cursor = Cursors.Wait
            Mouse.OverrideCursor = Cursor
            Try
                Dim sKeuze As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijkheden), "code").ToString
                Dim iPersoonID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerantwoordelijken), "PersoonID"))
                Dim iNweVerantwoordelijke As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWijzigVerantwoordelijke), "PersoonID"))
                ' The ID column of the selected row: the RelatieID for client codes, or the work
                ' programme for UV, CT, AW and MV, where it becomes the WPID restriction.
                Dim iRelatieID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwToegewezenVeantwoordelijkheden), "ID"))
                Dim sSQL As String = ""
                Dim sSQL2 As String = ""
                If sKeuze = "ACC" Then
                    ' Example: ACC, holder 7, new holder 9, row 42 gives "UPDATE Klanten Set
                    ' Accountant='9' WHERE Accountant=7", plus " AND RelatieID=42" when only the
                    ' selected row is changed.
                    sSQL = " UPDATE Klanten Set Accountant='" & iNweVerantwoordelijke & "' WHERE Accountant=" & iPersoonID & ""
                    sSQL2 = " AND RelatieID=" & iRelatieID & ""
                ElseIf sKeuze = "ACN" Then
                    Exit Sub

                ElseIf sKeuze = "CB" Then
                    sSQL = " UPDATE Klanten Set [Client begeleider]='" & iNweVerantwoordelijke & "' WHERE [Client begeleider]=" & iPersoonID & ""
                    sSQL2 = " AND RelatieID=" & iRelatieID & ""
                ElseIf sKeuze = "DEC" Then
                    sSQL = " UPDATE Klanten Set Declarant='" & iNweVerantwoordelijke & "' WHERE Declarant=" & iPersoonID & ""
                    sSQL2 = " AND RelatieID=" & iRelatieID & ""
                ElseIf sKeuze = "FA" Then
                    sSQL = " UPDATE Klanten Set [Fiscaal adviseur]='" & iNweVerantwoordelijke & "' WHERE [Fiscaal adviseur]=" & iPersoonID & ""
                    sSQL2 = " AND RelatieID=" & iRelatieID & ""
                ElseIf sKeuze = "KWB" Then
                    sSQL = " UPDATE Klanten Set KwaliteitsBeoordelaarIntern='" & iNweVerantwoordelijke & "' WHERE KwaliteitsBeoordelaarIntern=" & iPersoonID & ""
                    sSQL2 = " AND RelatieID=" & iRelatieID & ""
                ElseIf sKeuze = "UV" Then
                    sSQL = " UPDATE tblGeleideAccControleVerantwoordelijken Set PersoonID='" & iNweVerantwoordelijke & "' WHERE PersoonID=" & iPersoonID & " AND Type='Uitvoerder'"
                    sSQL2 = " AND WPID=" & iRelatieID & ""
                ElseIf sKeuze = "CT" Then
                    sSQL = " UPDATE tblGeleideAccControleVerantwoordelijken Set PersoonID='" & iNweVerantwoordelijke & "' WHERE PersoonID=" & iPersoonID & " AND Type='Controleur'"
                    sSQL2 = " AND WPID=" & iRelatieID & ""
                ElseIf sKeuze = "AW" OrElse sKeuze = "MV" Then
                    sSQL = " UPDATE tblGeleideAccControleVerantwoordelijken Set PersoonID='" & iNweVerantwoordelijke & "' WHERE PersoonID=" & iPersoonID & " AND Type='Afwikkelaar'"
                    sSQL2 = " AND WPID=" & iRelatieID & ""
                End If
                ' Without the row restriction, every record of the current holder for this
                ' responsibility is moved.
                If txtAllesOfEen.Text = "Wijzigen verantwoordelijke voor geselecteerde regel" Then
                    sSQL &= sSQL2
                End If

                PMdb.ExecSQL(sSQL)
                ' Database errors are reported through ErrorCount rather than thrown, so they are
                ' turned into an exception to reach the error message.
                If PMdb.ErrorCount > 0 Then Throw New Exception(PMdb.GetErrorText(1))

                ' The moved records no longer match the current holder, so the refresh drops them
                ' from the list, as the success message says.
                cmbVerantwoordelijken_SelectionChanged(Nothing, Nothing)

                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxInfo("Verantwoordelijke is succesvol aangepast!" & Environment.NewLine & Environment.NewLine & "De betreffende records zijn uit de huidige lijst verdwenen.", MessageBoxButton.OK, Me)
            Catch ex As Exception
                Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Fout bij het wijzigen van de verantwoordelijke!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            End Try
        End If
        PopupWijzigVerantwoordelijke.IsOpen = False
        Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Opens the relation details for the selected row as a modal dialog. It uses RelatieID, which
    ''' exists for client rows and work-programme rows alike. Any failure, such as no selection,
    ''' just skips the dialog.
    ''' </summary>
    Private Sub mnuKlantenInfo_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Try
            Dim iRelatieID As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwToegewezenVeantwoordelijkheden), "RelatieID"))
            Dim oForm As New BRANODEX.frmRelatieInfo
            oForm.pub_iRelatieID = iRelatieID
            oForm.ShowDialog()
        Catch ex As Exception
            'No action is required
        End Try
    End Sub
#End Region

#Region "Gemeenschappelijk"
    Private Sub frmHelp()
        PMmisc.PM_ShowHelp("http://help.example/handleiding/personeelskaart.html")
    End Sub

    Private Sub frmClose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Gives the calling personnel-card window its taskbar button and full opacity back. When
    ''' parentFormPersoneelsKaart was never set, the access throws and the catch ignores it.
    ''' </summary>
    Private Sub frmVerantwoordelijken_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        Try
            If parentFormPersoneelsKaart.IsLoaded Then
                parentFormPersoneelsKaart.ShowInTaskbar = True
                parentFormPersoneelsKaart.Opacity = 1
            End If
        Catch ex As Exception
            'No action is required
        End Try
    End Sub
#End Region

End Class
