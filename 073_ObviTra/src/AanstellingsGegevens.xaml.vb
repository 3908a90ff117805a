' Handles the leave-request and personnel-dossier parts of the personnel card window. Each request
' menu handler reads the selected AanvraagID from lvwVerlofAanvragen. It then either lists that
' request's dates and hours, deletes the request with its date rows, or first subtracts each
' date's hours from the weekly planning record and then deletes. The report button builds a
' per-week leave table for the chosen year and leave type and passes it to the report generator.
' The dossier handlers share RightClickedItem, which the right-button handler sets and the
' context-menu and open handlers read, so a right click (or a double click, which replays it) must
' come first.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports BRANODEX
Imports BRANODEX.Controls

Partial Public Class PersonnelCardWindow
    Inherits Window

#Region "AANVRAGEN"
    ''' <summary>
    ''' Removes a request and its date rows without touching any planning hours;
    ''' mnuPlanningAnnuleren_Click is the variant that also takes the hours back out of
    ''' tblUrenPlanningPerDag.
    ''' </summary>
    Private Sub mnuAanvraagAnnuleren_Click(sender As Object, e As RoutedEventArgs)

        ' The result is compared with the Windows Forms DialogResult enum, so only an explicit No
        ' stops the action; any other answer continues to the delete.
        If PMmisc.msgBoxInfo("Met deze actie wordt uw verlofaanvraag definitief verwijderd." & Environment.NewLine & Environment.NewLine _
                           & "Weet u zeker dat u door wilt gaan?.", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Setting Mouse.OverrideCursor makes the wait cursor apply to the whole application, so
        ' every exit path below has to set it back to Nothing or the application keeps showing
        ' busy.
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        Try

            ' The whole lookup sits inside the Try, so any failure to read the ID from the
            ' selected row ends in the Catch and is reported as a delete error.
            Dim iAanvraagID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "AanvraagID")

            ' Date rows are linked by GekoppeldeAanvraagID and are deleted before their parent
            ' request, so no date row is left pointing at a removed AanvraagID.
            Dim sSQL As String = " DELETE FROM tblPersoneelEigenVerlofAanvragenDatums" &
                                 " WHERE GekoppeldeAanvraagID=" & iAanvraagID & ""
            _database.ExecSQL(sSQL)

            sSQL = " DELETE FROM tblPersoneelEigenVerlofAanvragen" &
                   " WHERE AanvraagID=" & iAanvraagID & ""
            _database.ExecSQL(sSQL)

            ' Both the request list and the leave schedule are reloaded so the removed request
            ' disappears from both views.
            VulVerlofAanvraagLijst()

            VulVerlofSchema()

            ' The cursor is restored before the confirmation box is shown, so the dialog is not
            ' displayed under a busy cursor.
            Me.Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing

            PMmisc.msgBoxInfo("Uw verlofaanvraag is ingetrokken!", MessageBoxButton.OK, Me)

        Catch ex As Exception

            Me.Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing

            PMmisc.msgBoxError("Fout bij verwijderen van verlofaanvraag." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Cancels an approved request in three steps. For each leave date it finds the planning row
    ''' for that year, week, work code and person, and subtracts the request's hours from that
    ''' weekday's column. It then deletes planning rows whose seven day columns add up to 0. Finally
    ''' it deletes the request's date rows and the request itself.
    ''' </summary>
    Private Sub mnuPlanningAnnuleren_Click(sender As Object, e As RoutedEventArgs)

        If PMmisc.msgBoxInfo("Met deze actie wordt een reeds goedgekeurde verlofaanvraag teniet gedaan, waarbij tevens de vastgelegde planningsuren worden verwijderd." & Environment.NewLine & Environment.NewLine _
                           & "Weet u zeker dat u door wilt gaan?.", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        Dim iAanvraagID As Integer
        Dim sSQL As String

        Try

            iAanvraagID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "AanvraagID")

            ' Yields one row per date of the request. Because the WHERE filters on the joined
            ' GekoppeldeAanvraagID, a request without date rows returns nothing, and the loop
            ' below is then skipped.
            sSQL = " SELECT DatumVerlof, Werkcode, Uren" &
                    " FROM tblPersoneelEigenVerlofAanvragen" &
                    " LEFT JOIN tblPersoneelEigenVerlofAanvragenDatums" &
                    " ON (tblPersoneelEigenVerlofAanvragen.AanvraagID = tblPersoneelEigenVerlofAanvragenDatums.GekoppeldeAanvraagID)" &
                    " WHERE GekoppeldeAanvraagID=" & iAanvraagID & ""
            ' PersonnelTable is a form-level field shared with other handlers; it is replaced with
            ' a new table here so rows from an earlier query cannot mix in.
            PersonnelTable = New DataTable

            _database.GetData(sSQL, PersonnelTable)

            For Each oRow As DataRow In PersonnelTable.Rows

                Dim dVerlofDatum As Date = oRow.Item("DatumVerlof")
                ' DayOfWeek.ToString returns the enum member name, for example "Wednesday", which
                ' the chain below maps to "Plan3".
                Dim sDag As String = dVerlofDatum.DayOfWeek.ToString
                Dim sPlanWaar As String = ""
                ' Jaar and Week, together with Werkcode and PersoonID, form the filter used below
                ' to find the planning row for this date.
                Dim iWeek As Integer = PMfuncties.GetWeekNumber(_database, dVerlofDatum)
                Dim iJaar As Integer = PMfuncties.GetJaarNumber(_database, dVerlofDatum)
                Dim sWerkcode As String = oRow.Item("Werkcode").ToString

                ' Monday to Sunday map to columns Plan1 to Plan7; the chosen column name is used
                ' both to read the current hours and to write the new value.
                If sDag = "Maandag" OrElse sDag = "Monday" Then
                    sPlanWaar = "Plan1"
                ElseIf sDag = "Dinsdag" OrElse sDag = "Tuesday" Then
                    sPlanWaar = "Plan2"
                ElseIf sDag = "Woensdag" OrElse sDag = "Wednesday" Then
                    sPlanWaar = "Plan3"
                ElseIf sDag = "Donderdag" OrElse sDag = "Thursday" Then
                    sPlanWaar = "Plan4"
                ElseIf sDag = "Vrijdag" OrElse sDag = "Friday" Then
                    sPlanWaar = "Plan5"
                ElseIf sDag = "Zaterdag" OrElse sDag = "Saturday" Then
                    sPlanWaar = "Plan6"
                ElseIf sDag = "Zondag" OrElse sDag = "Sunday" Then
                    sPlanWaar = "Plan7"
                End If

                ' Single quotes in the work code are doubled so the value stays one SQL string
                ' literal; a returned ID of 0 is treated as having no planning row, and that date
                ' is then skipped.
                Dim iRecID As Integer = _database.GetValue("IDUrenPerDag", "tblUrenPlanningPerDag",
                                                      "Jaar=" & iJaar & " AND Week=" & iWeek & " AND Werkcode='" & sWerkcode.Replace("'", "''") & "' AND PersoonID=" & CInt(txtPersoonID.Text) & "")

                If iRecID <> 0 Then
                    ' Example: 8 planned hours minus a 3-hour request leaves 5; minus a 10-hour
                    ' request gives -2, which is clamped to 0 so a day column never goes negative.
                    Dim sngHuidigeUrenPlanning As Double = _database.GetValue(sPlanWaar & "", "tblUrenPlanningPerDag", "IDUrenPerDag=" & iRecID & "")
                    sngHuidigeUrenPlanning -= CDbl(oRow.Item("Uren"))
                    If sngHuidigeUrenPlanning < 0 Then sngHuidigeUrenPlanning = 0

                    ' The criteria hashtable limits the update to this one record, and the values
                    ' hashtable changes only the single weekday column chosen above.
                    Dim oCrit As New Hashtable
                    oCrit.Add("IDUrenPerDag", iRecID)

                    Dim oVals As New Hashtable
                    oVals.Add(sPlanWaar & "", sngHuidigeUrenPlanning)

                    _database.UpdateRecords("tblUrenPlanningPerDag", oVals, oCrit)

                    ' On a database error the handler stops at once. Planning rows already updated
                    ' for earlier dates stay changed, and the request and its dates are not
                    ' deleted.
                    If _database.ErrorCount > 0 Then

                        Me.Cursor = System.Windows.Input.Cursors.Arrow
                        System.Windows.Input.Mouse.OverrideCursor = Nothing

                        Dim sDbError As String = _database.GetErrorText(1)
                        PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van de plangegevens naar SQL Server!" & Environment.NewLine & Environment.NewLine &
                               "De gewijzigde gegevens zijn NIET opgeslagen. Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine &
                               "SQL Server foutmelding: " & sDbError, "", Me)
                        Exit Sub

                    End If

                End If

            Next

            ' Nu de lege records weggooien (alle dagurenvelden zijn 0)...
            sSQL = " DELETE FROM tblUrenPlanningPerDag WHERE [Plan1]+[Plan2]+[Plan3]+[Plan4]+[Plan5]+[Plan6]+[Plan7]=0"
            ' The filter is not limited to this person or request, so any all-zero planning row in
            ' the table is removed, including rows this loop has just brought to 0.
            _database.ExecSQL(sSQL)

            ' Ten slotte de aanvraag bij de goedgekeurde en geplande verlofaanvragen weghalen en de aanvraaggegevens verwijderen
            sSQL = " DELETE FROM tblPersoneelEigenVerlofAanvragenDatums" &
                                 " WHERE GekoppeldeAanvraagID=" & iAanvraagID & ""
            ' Request data is removed only after every planning update has succeeded, because the
            ' loop above exits the handler on a database error.
            _database.ExecSQL(sSQL)

            sSQL = " DELETE FROM tblPersoneelEigenVerlofAanvragen" &
                   " WHERE AanvraagID=" & iAanvraagID & ""
            _database.ExecSQL(sSQL)

            VulVerlofAanvraagLijst()
            ' GetVerlofGegevens is refreshed here as well, unlike in the plain delete handler,
            ' because planned hours have changed.
            GetVerlofGegevens()

            VulVerlofSchema()

            Me.Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing

            PMmisc.msgBoxInfo("Uw verlofaanvraag, alsmede de geplande uren, zijn verwijderd!", MessageBoxButton.OK, Me)

        Catch ex As Exception

            Me.Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing

            PMmisc.msgBoxError("Fout bij verwijderen van planuren en verlofaanvraag." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)

        End Try


    End Sub

    ''' <summary>
    ''' Builds one text message listing every date of the selected request, with its weekday, week
    ''' number and hours, and shows it in a single info box.
    ''' </summary>
    Private Sub mnuAanvraagBekijken_Click(sender As Object, e As RoutedEventArgs)

        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        Try

            Dim iAanvraagID As Integer = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwVerlofAanvragen), "AanvraagID")

            Dim sMessage As String = "Datum(s) en uren in deze aanvraag:" & Environment.NewLine & Environment.NewLine

            Dim sSQL As String = " SELECT DatumVerlof, Uren" &
                                 " FROM tblPersoneelEigenVerlofAanvragenDatums" &
                                 " WHERE GekoppeldeAanvraagID=" & iAanvraagID
            PersonnelTable = New DataTable

            _database.GetData(sSQL, PersonnelTable)
            ' A database error is rethrown as an exception so it reaches the same Catch and is
            ' shown as a retrieval error.
            If _database.ErrorCount > 0 Then Throw New Exception(_database.GetErrorText(1))

            For Each oRow As DataRow In PersonnelTable.Rows
                Dim dVerlofDatum As Date = oRow.Item("DatumVerlof")
                ' Example: a Wednesday row with 4 hours in week 12 becomes the line " - Woensdag
                ' dd-MM-yyyy  (week 12): 4 uur" followed by a blank line.
                Dim sDatumGewoon As String = dVerlofDatum.ToString("dd-MM-yyyy")
                Dim sDagnaam As String = dVerlofDatum.DayOfWeek.ToString
                Dim iWeek As Integer = PMfuncties.GetWeekNumber(_database, dVerlofDatum)
                Dim decUren As Decimal = oRow.Item("Uren")

                ' Translates the English enum name into a Dutch day name for display only; the
                ' date and the hours are taken unchanged from the row.
                If sDagnaam = "Monday" Then
                    sDagnaam = "Maandag"
                ElseIf sDagnaam = "Tuesday" Then
                    sDagnaam = "Dinsdag"
                ElseIf sDagnaam = "Wednesday" Then
                    sDagnaam = "Woensdag"
                ElseIf sDagnaam = "Thursday" Then
                    sDagnaam = "Donderdag"
                ElseIf sDagnaam = "Friday" Then
                    sDagnaam = "Vrijdag"
                ElseIf sDagnaam = "Saturday" Then
                    sDagnaam = "Zaterdag"
                ElseIf sDagnaam = "Sunday" Then
                    sDagnaam = "Zondag"
                End If

                sMessage &= " - " & sDagnaam & "  " & sDatumGewoon & "  (week " & iWeek.ToString & "): " & decUren & " uur" & Environment.NewLine & Environment.NewLine
            Next

            Me.Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing

            PMmisc.msgBoxInfo(sMessage, MessageBoxButton.OK, Me)

        Catch ex As Exception

            Me.Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing

            PMmisc.msgBoxError("Fout bij ophalen van verlofaanvraag." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)

        End Try

        ' Reached on success and after an error, so the wait cursor is always reset
        ' here.
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub
#End Region

#Region "XLS"
    ''' <summary>
    ''' Each radio button passes its own type code to PMverlof.GetVerlofOverzicht together with a
    ''' matching description line for the report. If no option is checked, tblResult stays the empty
    ''' new DataTable and the no-data message below is shown.
    ''' </summary>
    Private Sub cmdExcel_Click(sender As Object, e As RoutedEventArgs)

        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor

        ' The year is parsed from the text of the selected ComboBoxItem, so the combo items must
        ' hold plain year numbers.
        Dim iJaar As Integer = CInt((DirectCast(cmbJaren.SelectedItem, ComboBoxItem)).Content.ToString)
        Dim tblResult As New DataTable
        Dim sTitel As String = "Verlofoverzicht " & iJaar & " van " & txtNaamPersoneel.Text & ""
        Dim sSelection As String = ""

        If optAlleVerlofTypen.IsChecked = True Then
            ' Verlof per week met type uren
            tblResult = PMverlof.GetVerlofOverzicht(_database, CInt(txtPersoonID.Text), txtNaamPersoneel.Text, iJaar, "AlleVerloftypen")
            sSelection = "Rapport toont: alle verloftypen (incl. verzuimverlof)"
        ElseIf optVV.IsChecked = True Then
            ' Verlof per week met type uren
            tblResult = PMverlof.GetVerlofOverzicht(_database, CInt(txtPersoonID.Text), txtNaamPersoneel.Text, iJaar, "VV")
            sSelection = "Rapport toont: uitsluitend vakantieverlof"
        ElseIf optATV.IsChecked = True Then
            ' Verlof per week met type uren
            tblResult = PMverlof.GetVerlofOverzicht(_database, CInt(txtPersoonID.Text), txtNaamPersoneel.Text, iJaar, "ATV")
            sSelection = "Rapport toont: uitsluitend Overwerk/TvT"
        ElseIf optBV.IsChecked = True Then
            ' Verlof per week met type uren
            tblResult = PMverlof.GetVerlofOverzicht(_database, CInt(txtPersoonID.Text), txtNaamPersoneel.Text, iJaar, "BV")
            sSelection = "Rapport toont: uitsluitend bijzonder verlof"
        ElseIf optSV.IsChecked = True Then
            ' Verlof per week met type uren
            tblResult = PMverlof.GetVerlofOverzicht(_database, CInt(txtPersoonID.Text), txtNaamPersoneel.Text, iJaar, "SV")
            sSelection = "Rapport toont: uitsluitend studieverlof"
        ElseIf optZV.IsChecked = True Then
            ' Verlof per week met type uren
            tblResult = PMverlof.GetVerlofOverzicht(_database, CInt(txtPersoonID.Text), txtNaamPersoneel.Text, iJaar, "ZV")
            sSelection = "Rapport toont: uitsluitend verzuimverlof (ziekteverzuim)"
        End If

        ' An empty result restores the cursor, tells the user, and returns without opening the
        ' report.
        If tblResult.Rows.Count = 0 Then
            Me.Cursor = System.Windows.Input.Cursors.Arrow
            System.Windows.Input.Mouse.OverrideCursor = Nothing

            PMmisc.msgBoxInfo("Uw selectie heeft geen verlofgegevens opgeleverd! Het rapport wordt niet geopend.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        ' The table, dataset and report names, the title and the selection line all travel with
        ' the result table to the report window.
        FunctiesLocal.GenereerUrenRapportInFrmReport(_database, "tblVerlofPerWeek", "dsVerlofUrenStaat_tblVerlofPerWeek",
                                                     "rptVerlofOverzichtPerWeek", sTitel, sSelection, "", tblResult, False)

        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' When keyboard focus leaves the Excel button, tab index 5 of tbCtrl is selected and focus
    ''' moves to cmbVerlofVerantw.
    ''' </summary>
    Private Sub cmdExcel_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
        tbCtrl.SelectedIndex = 5
        cmbVerlofVerantw.Focus()
    End Sub
#End Region

#Region "Familieregister"
    ''' <summary>
    ''' TreeData resolves the item under the mouse. That item is stored in RightClickedItem and
    ''' selected, which triggers SelectedItemChanged so the metadata grid follows it. A right click
    ''' on no item clears RightClickedItem, so the context menu is suppressed.
    ''' </summary>
    Private Sub tvPersDossier_PreviewMouseRightButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

        If tvPersDossier.Items.Count = 0 Then Exit Sub

        TreeData.RightButtonDown(e)

        If TreeData.RightClickedItem IsNot Nothing Then
            RightClickedItem = TreeData.RightClickedItem
            RightClickedItem.IsSelected = True
            RightButtonClickedAt = TreeData.RightButtonClickedAt
        Else
            RightClickedItem = Nothing
        End If

    End Sub

    ''' <summary>
    ''' For a file node, the Tag holds its full path, and the folder path relative to pub_sPersDos
    ''' is found by cutting off the root's length. Example: root "C:\Root" (7 characters) and folder
    ''' "C:\Root\A\B" give "\A\B". Folder nodes clear the grid instead.
    ''' </summary>
    Private Sub tvPersDossier_SelectedItemChanged(sender As Object, e As RoutedPropertyChangedEventArgs(Of Object))

        If tvPersDossier.Items.Count = 0 Then Exit Sub

        Dim oTVI As TreeViewItem = tvPersDossier.SelectedItem

        If TreeData.isLeaf(oTVI) Then
            ' bestand
            Dim sDir As String = System.IO.Path.GetDirectoryName(oTVI.Tag.ToString)
            Dim sFile As String = oTVI.Header.ToString
            Dim iStartl As Integer = pub_sPersDos.Length
            Dim sRelDir As String = sDir.Substring(iStartl)

            ' Finds the document record in PMdtDocs by file name and relative folder, with quotes
            ' doubled for DataTable.Select syntax; the matching rows array becomes the grid's
            ' DataContext.
            Dim oRows() As DataRow = PMdtDocs.Select("BestandsNaam='" & sFile.Replace("'", "''") & "' AND BestandsPad='" & sRelDir.Replace("'", "''") & "'")
            grdDossier.DataContext = oRows
            If oRows.Length = 0 Then
                ' er is wel een TV-item dat een bestand vertegenwoordigt, maar geen corresponderend record in de db (dangling record)
                DisableMetaData()
            Else
                EnableMetaData()
            End If

        Else
            grdDossier.DataContext = Nothing
            DisableMetaData()
        End If

    End Sub

    ''' <summary>
    ''' Selects and scrolls to the node for a full path, falling back to the node of its folder when
    ''' no node exists for the full path. Any failure, including neither node being found, is
    ''' ignored.
    ''' </summary>
    Public Sub SelecteerBestandInTV(ByVal sBestandsPad As String, ByVal sBestandsNaam As String)

        Try
            Dim sFullPath As String = sBestandsPad & "\" & sBestandsNaam ' cq. directorynaam
            ' is het een bestand? dan eerst proberen de TV-Node van het bestand zelf op te halen
            Dim oTVI As TreeViewItem = TreeData.GetNodeByName(sFullPath)
            If oTVI Is Nothing Then
                oTVI = TreeData.GetNodeByName(sBestandsPad)
            End If

            oTVI.IsSelected = True
            oTVI.BringIntoView()

            PMmisc.DoEvents()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets each menu item's state from whether the clicked node is a file, then whether
    ''' pub_bBeheerder is set. Folder-only items are mnureferentieeldossier, maptoevoegen and
    ''' bestandtoevoegen. File-only items are mailverzenden, openinviewer, renamefile and
    ''' deletefile. Without pub_bBeheerder all of these except openinviewer end disabled, and
    ''' mailtoevoegen ends disabled in every case.
    ''' </summary>
    Private Sub tvPersDossier_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

        Dim oTVI As TreeViewItem = RightClickedItem
        If oTVI Is Nothing Then
            ' Marking the event handled stops the menu from opening when the right click did not
            ' land on a tree item.
            e.Handled = True ' => wegens geen rechterknopklik-item
            Exit Sub
        End If

        Dim oMenu As ContextMenu = tvPersDossier.ContextMenu

        For Each oItem In oMenu.Items
            If TypeOf (oItem) Is MenuItem Then
                Dim oMI As MenuItem = TryCast(oItem, MenuItem)
                Try
                    ' Names are compared in lower case, so the x:Name casing in the XAML menu does
                    ' not matter.
                    Select Case oMI.Name.ToLower
                        Case "mnureferentieeldossier"
                            If TreeData.isLeaf(oTVI) Then
                                oMI.IsEnabled = False
                            Else
                                oMI.IsEnabled = True
                            End If
                            If pub_bBeheerder Then
                                ' niets
                            Else
                                oMI.IsEnabled = False
                            End If
                        Case "maptoevoegen"
                            If TreeData.isLeaf(oTVI) Then
                                oMI.IsEnabled = False
                            Else
                                oMI.IsEnabled = True
                            End If
                            If pub_bBeheerder Then
                                ' niets
                            Else
                                oMI.IsEnabled = False
                            End If
                        Case "bestandtoevoegen"
                            If TreeData.isLeaf(oTVI) Then
                                oMI.IsEnabled = False
                            Else
                                oMI.IsEnabled = True
                            End If
                            If pub_bBeheerder Then
                                ' niets
                            Else
                                oMI.IsEnabled = False
                            End If
                        Case "mailtoevoegen"
                            If TreeData.isLeaf(oTVI) Then
                                oMI.IsEnabled = False
                            Else
                                oMI.IsEnabled = True
                            End If
                            oMI.IsEnabled = False
                        Case "mailverzenden"
                            If TreeData.isLeaf(oTVI) Then
                                oMI.IsEnabled = True
                            Else
                                oMI.IsEnabled = False
                            End If
                            If pub_bBeheerder Then
                                ' niets
                            Else
                                oMI.IsEnabled = False
                            End If
                        Case "openinviewer"
                            If TreeData.isLeaf(oTVI) Then
                                oMI.IsEnabled = True
                            Else
                                oMI.IsEnabled = False
                            End If
                        Case "renamefile"
                            If TreeData.isLeaf(oTVI) Then
                                oMI.IsEnabled = True
                            Else
                                oMI.IsEnabled = False
                            End If
                            If pub_bBeheerder Then
                                ' niets
                            Else
                                oMI.IsEnabled = False
                            End If
                        Case "deletefile"
                            If TreeData.isLeaf(oTVI) Then
                                oMI.IsEnabled = True
                            Else
                                oMI.IsEnabled = False
                            End If
                            ' Om te voorkomen dat iemand een ID-document verwijdert via een rechterklik, verwijderingsoptie disablen
                            Dim oTVI_Parent As TreeViewItem = TryCast((DirectCast(tvPersDossier.SelectedItem, TreeViewItem).Parent), TreeViewItem)
                            If oTVI_Parent IsNot Nothing AndAlso oTVI_Parent.Header.ToString = "ID-Bescheiden in PDF" Then
                                oMI.IsEnabled = False
                            End If
                            If pub_bBeheerder Then
                                ' niets
                            Else
                                oMI.IsEnabled = False
                            End If
                    End Select
                Catch ex As Exception

                End Try
            End If
        Next

        RightClickedItem = oTVI

    End Sub

    ''' <summary>
    ''' Opens the new-folder popup at the mouse position with an empty, focused name box; StaysOpen
    ''' False lets a click elsewhere close it.
    ''' </summary>
    Private Sub MapToevoegen_Click(sender As Object, e As RoutedEventArgs)


        txtMapNaam.Text = ""
        PopupNieuweMap.Placement = PlacementMode.Mouse
        PopupNieuweMap.IsOpen = True
        PopupNieuweMap.StaysOpen = False
        txtMapNaam.Focus()
        txtMapNaam.SelectAll()

    End Sub

    ''' <summary>
    ''' Validates the name, then creates the folder under the path in the selected node's Tag. It
    ''' reloads the tree and selects the new node. The popup closes only at the end, so after an
    ''' empty name, a rejected name or a missing selection it stays open for another try.
    ''' </summary>
    Private Sub cmdMapBevestigen_Click(sender As Object, e As RoutedEventArgs)
        ' tekstcontrole
        ' map toevoegen op plek geselecteerd in tvPersDossier
        Dim sMapnaam As String = txtMapNaam.Text
        If sMapnaam = "" Then Exit Sub
        If FunctiesLocal.ASCIIfout(sMapnaam) Then
            PMmisc.msgBoxError("Gebruik alleen 'normale' (alfa)numerieke karakters voor een mapnaam (en geen speciale tekens)!" & Environment.NewLine & Environment.NewLine &
                               "De applicatie heeft uw invoer afgekeurd. Probeert u het opnieuw.", "", Nothing)
            Exit Sub
        End If
        Dim sDossierMap As String = ""
        Try
            sDossierMap = DirectCast(tvPersDossier.SelectedItem, TreeViewItem).Tag.ToString
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            ' An already existing folder is not treated as an error; the tree is still reloaded
            ' and that folder is selected.
            If Directory.Exists(sDossierMap & "\" & sMapnaam) = False Then
                Directory.CreateDirectory(sDossierMap & "\" & sMapnaam)
            End If
        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van het dossier!" & Environment.NewLine & Environment.NewLine &
                               "Mogelijk heeft u via uw Windows-account geen rechten om mappen te genereren of te benaderen. Neem contact op met uw systeembeheerder of kies een andere locatie." &
                               Environment.NewLine & Environment.NewLine &
                               ".NET foutmelding: " & ex.Message, ex.Message, Me)
            Exit Sub
        End Try

        ' herlaad tvPersDossier
        Vul_tvPersDossier()
        ' scrollen naar nieuwe node & selecteren
        Try
            ' Vul_tvPersDossier rebuilds the tree, so the new node has to be looked up again by
            ' its full path; if it cannot be found, the error is ignored.
            Dim oNewNode As TreeViewItem = TreeData.GetNodeByName(sDossierMap & "\" & sMapnaam)
            oNewNode.IsSelected = True
            oNewNode.BringIntoView()
        Catch ex As Exception

        End Try

        PopupNieuweMap.IsOpen = False
    End Sub

    ''' <summary>
    ''' Starts the file through Process with only a FileName set, so which program opens it depends
    ''' on how Process resolves that file. Nothing happens for folders, missing files or when no
    ''' item was right-clicked.
    ''' </summary>
    Private Sub OpenInViewer_Click(sender As Object, e As RoutedEventArgs)
        ' openen bestand in corresponderend bestandsformaat, zoals in windows verkenner. Word-document => geopend in Word, etc.
        Dim oTVI As TreeViewItem = RightClickedItem

        If oTVI Is Nothing Then
            Exit Sub
        End If

        Dim fiBestand As New FileInfo(oTVI.Tag.ToString)

        If fiBestand.Exists Then
            If TreeData.isLeaf(oTVI) Then
                Dim p As New Process
                p.StartInfo.FileName = fiBestand.FullName ' Zet het startprogramma
                Try
                    p.Start() ' Start het programma
                Catch ex As Exception
                    PMmisc.msgBoxError("Fout bij openen van bestand." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' A double click first replays the right-button handler with the same mouse event so
    ''' RightClickedItem points at the item under the mouse; on a folder node the open step then
    ''' does nothing.
    ''' </summary>
    Private Sub tvPersDossier_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        ' ook beroep doen op TreeData.RightButtonDown() wegens eerst item selecteren

        tvPersDossier_PreviewMouseRightButtonDown(Nothing, e)

        OpenInViewer_Click(Nothing, Nothing)
    End Sub


#End Region

End Class
