' Handles the context-menu actions of the document registration list and prepares the selection
' criteria on the first tab. The "handled" action reads PostNr, Doc_id and Type from the selected
' list row and updates the matching incoming or outgoing post record. It then re-queries that one
' document with the priv_strSQLSELECT and priv_strSQLFROM fragments and copies the fresh values
' into PMdtOverzicht, so the list changes without a full reload. Other menu items save, restore,
' reset or delete the list view's column layout, keyed by assembly name and window name.
' VulComboBoxenTab1 stores a date-range WHERE clause in priv_strWHEREtijdvak, enables only the
' controls of the chosen category and fills their combo boxes from grouped queries, reselecting
' values kept in the priv_sRemember fields.
Imports System.Windows
Imports FenriRaMailModule.PMmisc
Imports BRANODEX.Services.DatabaseHelper
Imports BRANODEX.Configuration.Classes.dv_MAIN
Imports BRANODEX.Configuration.Classes.dv_BDS_Dumpfolder
Imports FenriRaMailModule.PMlvwCustomizeColumns
Imports BRANODEX.File.Registration.Classes.PMregistration

Partial Public Class DocumentRegistrationOverview
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged

#Region "Event handlers listView menu items"
    ''' <summary>
    ''' Marks the selected row's post item as handled. A row of type "in" sets Voldaan in
    ''' tblPostInkomend, and every other type sets [Check] in tblPostUitgaand, both keyed on
    ''' PostNummer. Any exception, including a database error converted below, ends in the single
    ''' error message box at the bottom.
    ''' </summary>
    Private Sub mnuAfhandelen_Click(sender As Object, e As RoutedEventArgs)

        Try
            ' The three values are read through separate GetSelectedDataRowFromListView calls, so
            ' they depend on the selection staying the same between them. CInt and CLng throw on a
            ' non-numeric or DBNull value, which lands in the outer Catch.
            Dim iPostNummer As Integer = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOverzichtBestandsRegistraties), "PostNr"))
            Dim lngDockey As Long = CLng(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOverzichtBestandsRegistraties), "Doc_id"))
            Dim sType As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOverzichtBestandsRegistraties), "Type").ToString()
            Dim strSQL As String = ""
            ' The comparison ignores case, so "IN" or "In" also count as incoming post. Any other
            ' value, including an empty type, is treated as outgoing post.
            If sType.ToLower = "in" Then
                strSQL = " UPDATE tblPostInkomend SET Voldaan=1 WHERE PostNummer=" & iPostNummer
            Else
                strSQL = " UPDATE tblPostUitgaand SET [Check]=1 WHERE PostNummer=" & iPostNummer
            End If
            ' The SQL is built by concatenation, so PostNummer must be the integer read above.
            DatabaseHelper.ExecSQL(strSQL)
            ' The error count is checked right after the update, and a non-zero count becomes an
            ' exception carrying GetErrorText(1), so the failure shows up in the same message box
            ' as other errors.
            If DatabaseHelper.ErrorCount > 0 Then Throw New Exception(DatabaseHelper.GetErrorText(1))

            ' The row is refreshed only when DatabaseHelper.ErrorCount is zero after the update. Otherwise the
            ' list keeps showing the old status.
            If DatabaseHelper.ErrorCount = 0 Then
                'Huidige regel opnieuw instellen
                strSQL = priv_strSQLSELECT & priv_strSQLFROM & " AND tblDocs.Doc_id = " & lngDockey
                ' The Doc_id condition is appended with AND, so priv_strSQLFROM must already end
                ' in a WHERE clause. If GetRecord returns Nothing, the in-memory rows are left as
                ' they were.
                Dim dr As DataRow = DatabaseHelper.GetRecord(strSQL)
                If dr IsNot Nothing Then
                    ' Every overview row with this Doc_id is overwritten, so duplicate rows of one
                    ' document all show the new status.
                    Dim drObjects As DataRow() = PMdtOverzicht.Select("Doc_id='" & lngDockey & "'")
                    For Each drObject As DataRow In drObjects
                        For Each col As DataColumn In PMdtOverzicht.Columns
                            Select Case col.ColumnName
                                ' These two columns are skipped. Every other column of
                                ' PMdtOverzicht must exist in the re-queried record, because
                                ' DataRow.Item with an unknown column name throws.
                                Case "BestandGevondenInDossier", "PadGevondenInDossier"
                                    'Deze oudere velden niet meer gebruiken
                                Case Else
                                    drObject.Item(col.ColumnName & "") = dr.Item(col.ColumnName & "")
                            End Select
                        Next
                    Next
                    ' AcceptChanges marks the copied values as unchanged, so the refreshed rows
                    ' don't report a Modified row state afterwards.
                    PMdtOverzicht.AcceptChanges()
                End If
                Try
                    ' Reselects the document by Doc_id and scrolls to it. If no row ends up
                    ' selected, SelectedIndex is -1 and Items(-1) throws, which the empty Catch
                    ' absorbs, so the update still counts as done.
                    PMmisc.SelectDataRowInListView(lvwOverzichtBestandsRegistraties, "Doc_id", lngDockey.ToString)
                    lvwOverzichtBestandsRegistraties.ScrollIntoView(lvwOverzichtBestandsRegistraties.Items(lvwOverzichtBestandsRegistraties.SelectedIndex))
                Catch ex As Exception
                    ' Zie de betreffende melding in PMmisc 
                End Try
            End If
        Catch ex As Exception
            PMmisc.msgBoxError("Het item kon niet als afgehandeld worden gemarkeerd!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Only opens the delete-confirmation popup at the mouse position, and nothing is deleted in
    ''' this handler. With StaysOpen False, a click outside the popup closes it again.
    ''' </summary>
    Private Sub mnuDeleteFile_Click(sender As Object, e As RoutedEventArgs)
        PopupBestandVerwijderen.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
        PopupBestandVerwijderen.IsOpen = True
        PopupBestandVerwijderen.StaysOpen = False
    End Sub

    Private Sub mnuKlantGegevens_Click(sender As Object, e As RoutedEventArgs)
        Dim strZoekcode As String = ""
        ' An empty search code skips the customer lookup entirely.
        strZoekcode = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOverzichtBestandsRegistraties), "DossierZoekCode").ToString
        If strZoekcode <> "" Then
            getKlantGegevens(strZoekcode)
        End If
    End Sub

    Private Sub mnuSetCustomIndex_Click(sender As Object, e As RoutedEventArgs)

        ' The wait cursor is set both on the window and through Mouse.OverrideCursor, so it shows
        ' over every control while the column order is written. Both are restored after the call.
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
        ' Saves the current column order of the list under the assembly name and the window's
        ' Name.
        PMlvwCustomizeColumns.WegschrijvenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, Me.lvwOverzichtBestandsRegistraties)
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub mnuShowCustomizedIndex_Click(sender As Object, e As RoutedEventArgs)

        ' Restores the column order saved earlier under the same assembly and window keys.
        PMlvwCustomizeColumns.OphalenListViewCustomizedColumnOrder(My.Application.Info.AssemblyName, Me.Name, Me.lvwOverzichtBestandsRegistraties)
    End Sub

    Private Sub mnuShowDefaultIndex_Click(sender As Object, e As RoutedEventArgs)

        ' Puts the list back to its default column order for this window.
        PMlvwCustomizeColumns.OphalenListViewDefaultColumnOrder(My.Application.Info.AssemblyName, Me.Name, Me.lvwOverzichtBestandsRegistraties)
    End Sub

    Private Sub mnuCleanCustomizedIndexPersoneel_Click(sender As Object, e As RoutedEventArgs)

        ' The result is compared with the Windows Forms DialogResult.Yes. Only a Yes answer
        ' deletes the stored layouts and closes the window, as the warning text announces.
        If PMmisc.msgBoxInfo("Waarschuwing: bij verwijdering van alle kolomindelingen wordt de applicatie gesloten. U dient deze daarna weer zelf op te starten." & Environment.NewLine & Environment.NewLine & "Weet u zeker, dat u de huidige kolomindelingen wilt verwijderen?", MessageBoxButton.YesNo, Me) = System.Windows.Forms.DialogResult.Yes Then
            PMlvwCustomizeColumns.VerwijderenListViewColumnOrder(My.Application.Info.AssemblyName, Me.Name, Me.lvwOverzichtBestandsRegistraties, "ID")
            Me.Close()
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Clears the result list and disables all criteria controls of tab 1, unbinding their combo
    ''' boxes. The clear images are set to half opacity to look disabled. The date picker is cleared
    ''' only when the specific-date option is not checked, so a chosen date survives a reset.
    ''' </summary>
    Private Sub CleanSelectieCriteriaTab1()

        lvwOverzichtBestandsRegistraties.DataContext = Nothing
        Me.lvwOverzichtBestandsRegistraties.ToolTip = "Geen selectie"
        Me.lblZoekResultaat.Text = "-"

        ' IsChecked is a nullable Boolean. Not applied to Nothing gives Nothing, which If treats
        ' as False, so an indeterminate state also keeps the date.
        If Not optShowSpecDatum.IsChecked Then
            dpDatum.SelectedDate = Nothing
            dpDatum.IsEnabled = False
        End If
        ' The handled and unhandled options are unchecked here. VulComboBoxenTab1 then falls back
        ' to "all" for the in or out category it enables next.
        optAlleIn.IsChecked = False
        optAfgehandeldIn.IsChecked = False
        optOnafgehandeldIn.IsChecked = False
        optAlleIn.IsEnabled = False
        optAfgehandeldIn.IsEnabled = False
        optOnafgehandeldIn.IsEnabled = False
        cmbRegistrantAlle.DataContext = Nothing
        cmbRegistrantAlle.IsEnabled = False
        imgCleanRegistrantAlle.IsEnabled = False
        imgCleanRegistrantAlle.Opacity = 0.5
        cmbOntvangerPostIn.DataContext = Nothing
        cmbOntvangerPostIn.IsEnabled = False
        imgCleanOntvangerPostIn.IsEnabled = False
        imgCleanOntvangerPostIn.Opacity = 0.5
        cmbVanPostIn.DataContext = Nothing
        cmbVanPostIn.IsEnabled = False
        imgCleanVanPostIn.IsEnabled = False
        imgCleanVanPostIn.Opacity = 0.5

        cmbVerzenderPostUit.DataContext = Nothing
        cmbVerzenderPostUit.IsEnabled = False
        imgCleanVerzenderPostUit.IsEnabled = False
        imgCleanVerzenderPostUit.Opacity = 0.5
        cmbAanPostUit.DataContext = Nothing
        cmbAanPostUit.IsEnabled = False
        imgCleanAanPostUit.IsEnabled = False
        imgCleanAanPostUit.Opacity = 0.5
        optAlleUit.IsChecked = False
        optAfgehandeldUit.IsChecked = False
        optOnafgehandeldUit.IsChecked = False
        optAlleUit.IsEnabled = False
        optAfgehandeldUit.IsEnabled = False
        optOnafgehandeldUit.IsEnabled = False
        cmbGekoppeldeRelatie.DataContext = Nothing
        cmbGekoppeldeRelatie.IsEnabled = False

        cmbCP.DataContext = Nothing
        cmbCP.IsEnabled = False

        cmbMailcode.DataContext = Nothing
        cmbMailcode.IsEnabled = False

    End Sub

    ''' <summary>
    ''' Rebuilds the criteria for the chosen category and period. It computes priv_strWHEREtijdvak
    ''' first, because every combo query below appends it, and the status filters are appended after
    ''' it with AND.
    ''' </summary>
    Private Sub VulComboBoxenTab1()
        ' When a handled or unhandled filter is active, only the result list is cleared, so those
        ' radio buttons keep their state and feed strWHERE_Afhandeling. Otherwise everything is
        ' reset through CleanSelectieCriteriaTab1.
        If optAfgehandeldIn.IsChecked = True OrElse optOnafgehandeldIn.IsChecked = True OrElse optAfgehandeldUit.IsChecked = True OrElse optOnafgehandeldUit.IsChecked = True Then
            lvwOverzichtBestandsRegistraties.DataContext = Nothing
            Me.lvwOverzichtBestandsRegistraties.ToolTip = "Geen selectie"
            Me.lblZoekResultaat.Text = "-"
        Else
            CleanSelectieCriteriaTab1()
        End If

        Dim strSQL As String
        Dim strWHERE_Afhandeling As String
        strWHERE_Afhandeling = ""
        Me.Cursor = System.Windows.Input.Cursors.Wait
        System.Windows.Input.Mouse.OverrideCursor = Me.Cursor
        frm.txtProcedureInfo.Text = "Zoeken naar documentregistraties"
        frm.txtMsg.Text = "Bezig met ophalen van selectiegegevens. Een ogenblik geduld s.v.p..."
        frm.Show()
        ' PMmisc.DoEvents lets the progress window render before the queries below block the UI thread.
        PMmisc.DoEvents()

        'Bepaal tijdvak aan de hand van radio buttons
        Dim dtVanDatum As DateTime
        dtVanDatum = Date.Today
        ' A non-zero priv_iAantalDagenTerug overrides the radio buttons and is added to today's
        ' date. For example, -7 gives a lower bound seven days before today and no upper bound,
        ' while a positive value would point into the future.
        If priv_iAantalDagenTerug <> 0 Then
            dtVanDatum = dtVanDatum.AddDays(priv_iAantalDagenTerug)
            ' The date is written in the fixed yyyy-MM-dd form inside the SQL literal.
            priv_strWHEREtijdvak = String.Format(" WHERE DatumImport >= '{0}'", dtVanDatum.ToString("yyyy-MM-dd"))
        Else
            If optShowOnbeperkt.IsChecked = True Then
                ' The unlimited option only leaves out rows that have no import date.
                priv_strWHEREtijdvak = " WHERE (DatumImport IS NOT NULL)"
            Else
                ' Without a picked date, or with the specific-date option off, dtVanDatum stays
                ' today, so the default filter shows only today's imports.
                If optShowSpecDatum.IsChecked = True AndAlso dpDatum.SelectedDate IsNot Nothing Then
                    dtVanDatum = dpDatum.SelectedDate.Value
                End If
                ' The filter covers one calendar day, from midnight up to but not including
                ' midnight of the next day.
                priv_strWHEREtijdvak = String.Format(" WHERE (DatumImport >= '{0:yyyy-MM-dd} 00:00:00.000' AND DatumImport < '{1:yyyy-MM-dd} 00:00:00.000')", dtVanDatum, dtVanDatum.AddDays(1))
            End If
        End If

        ' Only one category branch runs: all categories, incoming post, outgoing post, or one of
        ' the linked relation, contact person or mail code options. Each branch enables and fills
        ' only its own controls.
        If optAlleCategorieen.IsChecked = True Then
            Me.cmbRegistrantAlle.IsEnabled = True
            Me.imgCleanRegistrantAlle.IsEnabled = True
            Me.imgCleanRegistrantAlle.Opacity = 1
            '================================================
            'Vul combobox "cmbRegistrantAlle"
            strSQL = " SELECT Registrant AS PersoonID, PersoneelsId FROM tblDocs INNER JOIN tblPersoneelEigen ON tblPersoneelEigen.PersoonID = tblDocs.Registrant" _
                     & priv_strWHEREtijdvak _
                     & " GROUP BY Registrant, PersoneelsId ORDER BY PersoneelsID"
            ' Lists the distinct registrants with documents in the period, shown by PersoneelsID
            ' and valued by PersoonID.
            VulComboBox_with_DT(cmbRegistrantAlle, strSQL, "PersoneelsID", "PersoonID")
            Try
                ' An empty remembered value selects the default entry; otherwise the row with the
                ' matching PersoneelsId is selected. Exceptions are ignored so that the remaining
                ' setup continues.
                If priv_sRememberRegistrantAlle = "" Then
                    SelectDefaultValueInComboBox(cmbRegistrantAlle)
                Else
                    PMmisc.SelectDataRowInComboBox(Me.cmbRegistrantAlle, "PersoneelsId", priv_sRememberRegistrantAlle)
                End If
            Catch ex As Exception
                ' Zie de betreffende melding in SelectDataRowInComboBox 
            End Try

        Else
            If optPostIn.IsChecked = True Then
                Me.cmbOntvangerPostIn.IsEnabled = True
                Me.imgCleanOntvangerPostIn.IsEnabled = True
                Me.imgCleanOntvangerPostIn.Opacity = 1
                Me.cmbVanPostIn.IsEnabled = True
                Me.imgCleanVanPostIn.IsEnabled = True
                Me.imgCleanVanPostIn.Opacity = 1
                optAlleIn.IsEnabled = True
                optAfgehandeldIn.IsEnabled = True
                optOnafgehandeldIn.IsEnabled = True

                ' Voldaan<>0 counts any non-zero value as handled. With neither status option
                ' checked, "all" is checked and no status condition is added.
                If optAfgehandeldIn.IsChecked = True Then
                    strWHERE_Afhandeling = " AND Voldaan<>0"
                ElseIf optOnafgehandeldIn.IsChecked = True Then
                    strWHERE_Afhandeling = " AND Voldaan=0"
                Else
                    optAlleIn.IsChecked = True
                End If

                '================================================
                'Vul combobox "cmbOntvangerPostIn"
                strSQL = " SELECT PersoonID, PersoneelsId FROM tblPostInkomend INNER JOIN tblDocs ON tblDocs.Doc_id = tblPostInkomend.GekoppeldeDocID INNER JOIN tblPersoneelEigen ON tblPersoneelEigen.PersoonID = tblPostInkomend.Voor" _
                     & priv_strWHEREtijdvak & strWHERE_Afhandeling _
                     & " GROUP BY PersoonID, PersoneelsId ORDER BY PersoneelsID"
                ' The status condition follows the period filter, so the recipient list only holds
                ' staff with matching incoming post in that period.
                VulComboBox_with_DT(cmbOntvangerPostIn, strSQL, "PersoneelsID", "PersoonID")
                Try
                    If priv_sRememberOntvangerPostIn = "" Then
                        SelectDefaultValueInComboBox(cmbOntvangerPostIn)
                    Else
                        PMmisc.SelectDataRowInComboBox(Me.cmbOntvangerPostIn, "PersoneelsId", priv_sRememberOntvangerPostIn)
                    End If
                Catch ex As Exception
                    ' Zie de betreffende melding in SelectDataRowInComboBox 
                End Try

                '================================================
                'Vul combobox "cmbVanPostIn"
                strSQL = " SELECT RelatieID, Zoekcode, BedrijfsNaam FROM tblPostInkomend INNER JOIN tblDocs ON tblDocs.Doc_id = tblPostInkomend.GekoppeldeDocID INNER JOIN tblNAW ON TblNAW.RelatieID = tblPostInkomend.Van" _
                     & priv_strWHEREtijdvak & strWHERE_Afhandeling _
                     & " GROUP BY RelatieID, Zoekcode, BedrijfsNaam ORDER BY Zoekcode"
                ' Senders are valued by RelatieID and the remembered sender is matched on
                ' Zoekcode. With nothing remembered, the combo is left without a selection instead
                ' of taking a default.
                VulComboBox_with_DT(cmbVanPostIn, strSQL, Nothing, "RelatieID")
                Try
                    If priv_sRememberAfzenderPostIn = "" Then
                        ' SelectedIndex -1 leaves the sender unselected, so no sender restriction
                        ' is preselected.
                        cmbVanPostIn.SelectedIndex = -1
                    Else
                        PMmisc.SelectDataRowInComboBox(Me.cmbVanPostIn, "Zoekcode", priv_sRememberAfzenderPostIn)
                    End If
                Catch ex As Exception
                    ' Zie de betreffende melding in SelectDataRowInComboBox 
                End Try

            Else
                '================================================
                'De radio buttons "Alles" en "Post uit" staan aan
                If optPostUit.IsChecked = True Then
                    Me.cmbVerzenderPostUit.IsEnabled = True
                    Me.imgCleanVerzenderPostUit.IsEnabled = True
                    Me.imgCleanVerzenderPostUit.Opacity = 1
                    Me.cmbAanPostUit.IsEnabled = True
                    Me.imgCleanAanPostUit.IsEnabled = True
                    Me.imgCleanAanPostUit.Opacity = 1
                    optAlleUit.IsEnabled = True
                    optAfgehandeldUit.IsEnabled = True
                    optOnafgehandeldUit.IsEnabled = True

                    If optAfgehandeldUit.IsChecked = True Then
                        ' Check is bracketed because CHECK is a reserved SQL keyword. As with
                        ' incoming post, any non-zero value counts as handled.
                        strWHERE_Afhandeling = " AND [Check]<>0"
                    ElseIf optOnafgehandeldUit.IsChecked = True Then
                        strWHERE_Afhandeling = " AND [Check]=0"
                    Else
                        optAlleUit.IsChecked = True
                    End If
                    '================================================
                    'Vul combobox "cmbVerzenderPostUit"
                    strSQL = " SELECT PersoonID, PersoneelsId FROM tblPostUitgaand INNER JOIN tblDocs ON tblDocs.Doc_id = tblPostUitgaand.GekoppeldeDocID INNER JOIN tblPersoneelEigen ON tblPersoneelEigen.PersoonID = tblPostUitgaand.Van" _
                             & priv_strWHEREtijdvak & strWHERE_Afhandeling _
                             & " GROUP BY PersoonID, PersoneelsId ORDER BY PersoneelsID"
                    ' Lists staff who sent outgoing post in the period, shown by PersoneelsID and
                    ' valued by PersoonID.
                    VulComboBox_with_DT(cmbVerzenderPostUit, strSQL, "PersoneelsID", "PersoonID")
                    Try
                        If priv_sRememberVerzenderPostuit = "" Then
                            SelectDefaultValueInComboBox(Me.cmbVerzenderPostUit)
                        Else
                            PMmisc.SelectDataRowInComboBox(Me.cmbVerzenderPostUit, "PersoneelsID", priv_sRememberVerzenderPostuit)
                        End If
                    Catch ex As Exception
                        ' Zie de betreffende melding in SelectDataRowInComboBox 
                    End Try

                    '================================================
                    'Vul combobox "cmbAanPostUit"
                    strSQL = " SELECT RelatieID, Zoekcode, BedrijfsNaam FROM tblPostUitgaand INNER JOIN tblDocs ON tblDocs.Doc_id = tblPostUitgaand.GekoppeldeDocID INNER JOIN tblNAW ON TblNAW.RelatieID = tblPostUitgaand.Aan" _
                             & priv_strWHEREtijdvak & strWHERE_Afhandeling _
                             & " GROUP BY RelatieID, Zoekcode, BedrijfsNaam ORDER BY Zoekcode"
                    ' Addressees are valued by RelatieID and reselected by Zoekcode, the same way
                    ' as senders of incoming post.
                    VulComboBox_with_DT(cmbAanPostUit, strSQL, Nothing, "RelatieID")
                    Try
                        If priv_sRememberGeadresseerdePostuit = "" Then
                            cmbAanPostUit.SelectedIndex = -1
                        Else
                            PMmisc.SelectDataRowInComboBox(Me.cmbAanPostUit, "Zoekcode", priv_sRememberGeadresseerdePostuit)
                        End If
                    Catch ex As Exception
                        ' Zie de betreffende melding in SelectDataRowInComboBox 
                    End Try
                Else
                    '================================================
                    'De radio buttons "Stuk uit combinatie" staan aan
                    If optGekoppeldeRelatie.IsChecked = True Then
                        Me.cmbGekoppeldeRelatie.IsEnabled = True

                        '================================================
                        'Vul combobox "cmbGekoppeldeRelatie"
                        strSQL = " SELECT RelatieID, Zoekcode, BedrijfsNaam FROM tblDocs INNER JOIN tblNAW ON TblNAW.RelatieID = tblDocs.Rel_id" _
                                 & priv_strWHEREtijdvak _
                                 & " GROUP BY RelatieID, Zoekcode, BedrijfsNaam ORDER BY Zoekcode"
                        ' Lists relations linked to documents in the period through Rel_id,
                        ' ordered by Zoekcode.
                        VulComboBox_with_DT(cmbGekoppeldeRelatie, strSQL, Nothing, "RelatieID")
                        Try
                            If priv_sRememberGekoppeldeRelatie = "" Then
                                cmbGekoppeldeRelatie.SelectedIndex = -1
                            Else
                                PMmisc.SelectDataRowInComboBox(Me.cmbGekoppeldeRelatie, "Zoekcode", priv_sRememberGekoppeldeRelatie)
                            End If
                        Catch ex As Exception
                            ' Zie de betreffende melding in SelectDataRowInComboBox 
                        End Try

                        '================================================
                        'Vul combobox "cmbCP"
                    ElseIf optGekoppeldeCP.IsChecked = True Then
                        Me.cmbCP.IsEnabled = True
                        ' Achternaam and Voorletters are added to GROUP BY so the query can sort
                        ' by them while selecting only ID and the full name, because a grouped
                        ' query can only order by grouped columns.
                        strSQL = " SELECT ID AS CPID, VolledigeNaam AS CPNaam FROM tblDocs INNER JOIN tblPersonen ON tblPersonen.ID = tblDocs.GekoppeldeCPID" _
                                 & priv_strWHEREtijdvak _
                                 & " GROUP BY ID, VolledigeNaam, Achternaam, Voorletters ORDER BY Achternaam, Voorletters"
                        ' The remembered contact person is matched on the displayed CPNaam, not on
                        ' the ID.
                        VulComboBox_with_DT(cmbCP, strSQL, "CPNaam", "CPID")
                        Try
                            If priv_sRememberGekoppeldeCP = "" Then
                                cmbCP.SelectedIndex = -1
                            Else
                                PMmisc.SelectDataRowInComboBox(Me.cmbCP, "CPNaam", priv_sRememberGekoppeldeCP)
                            End If
                        Catch ex As Exception
                            ' Zie de betreffende melding in SelectDataRowInComboBox 
                        End Try

                    ElseIf optGekoppeldeMailcode.IsChecked = True Then
                        Me.cmbMailcode.IsEnabled = True
                        ' Mail codes are ordered by their ID, and the remembered one is matched on
                        ' Omschrijving.
                        strSQL = " SELECT MailcodeID, Omschrijving FROM tblDocs INNER JOIN  tblMailcodes ON tblMailcodes.MailcodeID=tblDocs.GekoppeldeMailcode" _
                                 & priv_strWHEREtijdvak _
                                 & " GROUP BY MailcodeID, Omschrijving ORDER BY MailcodeID, Omschrijving"
                        VulComboBox_with_DT(cmbMailcode, strSQL, "Omschrijving", "MailcodeID")
                        Try
                            If priv_sRememberGekoppeldeMailcode = "" Then
                                Me.cmbMailcode.SelectedIndex = -1
                            Else
                                PMmisc.SelectDataRowInComboBox(Me.cmbMailcode, "Omschrijving", priv_sRememberGekoppeldeMailcode)
                            End If
                        Catch ex As Exception
                            ' Zie de betreffende melding in SelectDataRowInComboBox 
                        End Try

                    End If
                End If
            End If
        End If
        ' Reached at the end of every category branch, so the normal cursor is restored after any
        ' of them.
        frm.Hide()
        Me.Cursor = System.Windows.Input.Cursors.Arrow
        System.Windows.Input.Mouse.OverrideCursor = Nothing
    End Sub

End Class
