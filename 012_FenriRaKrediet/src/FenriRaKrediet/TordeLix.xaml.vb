Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits Window

#Region "Variabelen"
    Private PMdb As BRANODEX.DataBase
    Private PMfuncties As clsFuncties

    Friend WithEvents tabBalans As TabItem
    Friend WithEvents expToelichtingBalansNubb As Expander

#End Region

#Region "Nieuwe klanten toevoegen"

    ''' <summary>
    ''' Walks the expanders under stp and copies between their grid controls and the first row of
    ''' dt. The direction depends on bOpslaan.
    ''' </summary>
    Private Sub DataAfhandelingExpanderTabBladen(bOpslaan As Boolean, dt As DataTable, stp As StackPanel)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Hulpsub die ook recursief wordt aangeroepen om de DataRow data te verwerken vanuit d'n datatable
        '- bOpslaan: bepaalt of alle data uit de DataRow in de usercontrols 'gezet' moet worden of de user-
        '           input uit de usercontols in de upda-table gezet moet worden
        '             - true: alle user-input uit de controls naar de upda-table
        '             - false: alles vanuit de refer-table in de controls zetten
        '- dt: de uit te lezen of uit te vullen datatable
        '- stp: De van waaruit het bladen begint. Meestal lvwKlantenGegevens, tenzij de recursieve call 
        '       plaatsvindt vanuit expToelichtingBalansNubb, dan is stp=stpToelichtingBalans

        Dim r As DataRow = Nothing
        Try                         'Nieuwe klant record genereren of bestaande ID ophalen
            ' Only the first row is ever read or written. An empty table makes this throw, and the
            ' Catch then creates and adds that row, so later calls, including the recursive ones
            ' below, find it in place.
            r = dt.Rows(0)
        Catch ex As Exception
            r = dt.NewRow
            dt.Rows.Add(r)          'Default waarden toekennen (0/0,00=leeg)
            For cNr = 0 To dt.Columns.Count - 1
                Select Case r(cNr).ToString
                    ' Defaults that render as "0" or "0,00" are blanked so a new record shows
                    ' empty fields instead of zeros.
                    Case "0", "0,00"
                        r(cNr) = ""
                End Select
            Next
        End Try

        For Each ctl As Object In stp.Children      'Alle controls overlopen in het betreffende tabblad
            If TypeOf ctl Is Expander Then          'En zoek naar expanders. Die hebben de data van hun child-controls
                For Each expCtl As Object In LogicalTreeHelper.GetChildren(ctl) 'Pak de container in de expander
                    If TypeOf expCtl Is Grid Or TypeOf expCtl Is StackPanel Then    'Die kan een grid of stackpanel zijn
                        If TypeOf expCtl Is Grid Then   'Is het een grid, dan de data-afhandeling doen
                            DataAfhandelingGrid(bOpslaan, expCtl, r)
                            'De expToelichtingBalansNubb-expander bevat een stackpanel gevuld met 
                            'tabbladen, waarvan elke tabblad één van de andere expanders bevat. Daar moet 
                            'dus recursief een nieuwe call gedaan worden. De stack-panel heeft de naam 
                            'stpToelichtingBalans
                            If CType(ctl, Expander).Name = expToelichtingBalansNubb.Name Then
                                For Each chCtl As Object In expCtl.Children         'stpToelichtingBalans
                                    If TypeOf chCtl Is StackPanel Then
                                        ' The recursive call passes the same table, so it works on
                                        ' the row already ensured above.
                                        DataAfhandelingExpanderTabBladen(bOpslaan, dt, CType(chCtl, StackPanel))
                                    End If
                                Next
                            End If
                        ElseIf TypeOf expCtl Is StackPanel Then  'Het is een stackpanel, dan door zoeken naar controls in dit stack panel
                            For Each stpCtl As Object In expCtl.Children
                                If TypeOf stpCtl Is Expander Then   'Is het een expander, dan is dit 'Additionele informatie' (met als content een stackpanel met controls)
                                    For Each obj As Object In LogicalTreeHelper.GetChildren(stpCtl)
                                        If TypeOf obj Is Grid Then  'Als stackpanel nu een grid bevat: data-afhandeling
                                            DataAfhandelingGrid(bOpslaan, obj, r)
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    End If
                Next
            End If

        Next

    End Sub

    ''' <summary>
    ''' Each control is handled in its own Try, so a failing field does not stop the rest of the
    ''' grid.
    ''' </summary>
    Private Sub DataAfhandelingGrid(bOpslaan As Boolean, grd As Grid, dRow As DataRow)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Hulpsub die opgeroepen wordt vanuit de Sub DataAfhandelingExpanderTabBladen
        'Let op: in de naamgeving van de controls wordt een maximale tekenomvang van
        '        50 (!) gehanteerd. Typ altijd een space tussen het prefix ("chk") en de
        '        tabelnaam.

        Dim sVanuit As String = ""
        For Each grdCtl As Object In grd.Children
            If TypeOf grdCtl Is TextBox _
            Or TypeOf grdCtl Is CheckBox _
            Or TypeOf grdCtl Is ComboBox _
            Or TypeOf grdCtl Is BRANODEX.DatePicker Then
                If TypeOf grdCtl Is TextBox Then
                    Dim txt As TextBox = grdCtl
                    ' The control name minus its first three characters must equal a column name.
                    ' If it does not, the Item access throws, the Catch ignores it, and this
                    ' control alone is skipped. The same applies to names shorter than three
                    ' characters.
                    sVanuit = txt.Name.Substring(3)
                    Try
                        If bOpslaan Then                        'Gegevens ophalen en terug zetten 
                            dRow.Item(sVanuit) = txt.Text.Trim
                        Else
                            txt.Text = dRow.Item(sVanuit).ToString
                        End If
                    Catch dEX As Exception
                    End Try
                ElseIf TypeOf grdCtl Is CheckBox Then
                    Dim chk As CheckBox = grdCtl
                    sVanuit = chk.Name.Substring(3)
                    Try
                        If bOpslaan Then
                            ' IsChecked is nullable, so an indeterminate checkbox writes Nothing
                            ' to the column.
                            dRow.Item(sVanuit) = chk.IsChecked       'Checkbox waarden worden integer van sql-record gehaald
                        Else
                            ' A DBNull or non-boolean value throws, and the checkbox keeps its
                            ' state.
                            chk.IsChecked = dRow.Item(sVanuit)
                        End If
                    Catch dEX As Exception
                    End Try
                ElseIf TypeOf grdCtl Is ComboBox Then
                    Dim cmb As ComboBox = grdCtl
                    sVanuit = cmb.Name.Substring(3)
                    Try
                        If bOpslaan Then
                            dRow.Item(sVanuit) = cmb.Text.Trim
                        Else
                            cmb.Text = dRow.Item(sVanuit).ToString
                        End If

                    Catch dEX As Exception
                    End Try
                ElseIf TypeOf grdCtl Is BRANODEX.DatePicker Then
                    Dim dat As BRANODEX.DatePicker = grdCtl
                    sVanuit = dat.Name.Substring(3)
                    Try
                        If bOpslaan Then
                            If dat.SelectedDate IsNot Nothing Then
                                ' Saving and reading must use the same layout.
                                dRow.Item(sVanuit) = Format(CDate(dat.SelectedDate), "dd-MM-yyyy")
                            Else
                                ' No date is stored as an empty string, which the read branch
                                ' turns back into no selection.
                                dRow.Item(sVanuit) = ""
                            End If
                        Else
                            Dim dateFromString As String = dRow.Item(sVanuit).ToString
                            If dateFromString = "" Then
                                dat.SelectedDate = Nothing
                            Else
                                ' The date is parsed by fixed positions (day at 0-1, month at 3-4,
                                ' year at 6-9), so the stored text must keep the "dd-MM-yyyy"
                                ' layout written above. A value of another shape throws, the error
                                ' is swallowed, and the picker keeps its previous date.
                                Dim dagYYYY As Integer = CInt(dateFromString.Substring(6, 4))
                                Dim dagmM As Integer = CInt(dateFromString.Substring(3, 2))
                                Dim dagDD As Integer = CInt(dateFromString.Substring(0, 2))
                                Dim mydate As Date = New DateTime(dagYYYY, dagmM, dagDD)
                                dat.SelectedDate = mydate
                            End If
                        End If
                    Catch dEX As Exception
                    End Try
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Re-evaluated on every opening, so enabled state and headers follow the current selection and
    ''' its sent status.
    ''' </summary>
    Private Sub lvwKlanten_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

        'Contextmenu (rechtermuis op item) rapportages in klantenoverzicht
        Dim lvw As ListView = lvwKlanten                                        'De listview
        ' Menu entries are taken by fixed index (1, 3, 5). Inserting or reordering items in
        ' lvwKlantenContextMenu changes which entry each variable holds. A non-MenuItem at one of
        ' these positions throws here, outside any Try.
        Dim cm As ContextMenu = CType(FindResource("lvwKlantenContextMenu"), ContextMenu)           'Het contextmenu
        Dim mnuVerwijderen As MenuItem = CType(cm.Items(1), MenuItem)           'Edit-option geselecteerde klant
        Dim mnuInladen As MenuItem = CType(cm.Items(3), MenuItem)               'Inladen financiële gegevens
        Dim mnuKlantGegevens As MenuItem = CType(cm.Items(5), MenuItem)         'Klantgegevens opvragen
        Dim KlantGegevensStatus As Boolean = False                              'Enabled/Disabled-status klantgegevens
        Dim InladenTekst As String = "Inlezen financiële gegevens"              'Header-tekst Inladen
        Dim VerwijderenStatus As Boolean = False                                'Enabled-/Disabled-status verwijderen
        Dim VerwijderenTekst As String = "Geselecteerde rapportage verwijderen" 'Header-tekst Verwijderen
        Dim sImageSource As String = "pack://application:,,,/PM.Images;component/Dark\Delete16.png"   'Plaatje Verwijderen
        Dim dOpacity As Double = 1.0                                            'Opacity-niveau Verwijderen

        If lvw.Items.Count > 0 Then                            'Wel of geen items?
            Dim sRID As String = ""
            Dim VerzondenStatus As Boolean = False
            Try
                sRID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RapportID").ToString
                VerzondenStatus = CheckVerzonden(False)
            Catch bcmEX As Exception
            End Try
            ' An empty ID, from no selection or a failed lookup above, leaves all three entries
            ' disabled with their default texts.
            If sRID <> "" Then                          'Geselecteerde regel
                KlantGegevensStatus = True              'Geselecteerd; popup mag dus settings uitlezen
                VerwijderenStatus = True                'Inladen ook disablen (zie verderop, bij VerzondenStatus)
                ' A sent report disables loading, but deleting stays enabled with a new header and
                ' icon. mnuKlantVerwijderen_Click branches on the same CheckVerzonden result and
                ' then marks the report unsent instead of deleting it.
                If VerzondenStatus = True Then          'Geselecteerde = verzonden? Dan kan alleen verwijderen
                    VerwijderenStatus = False           'Disable alleen Inladen
                    VerwijderenTekst = "Geselecteerde rapportage markeren als niet verzonden"
                    sImageSource = "pack://application:,,,/PM.Images;component/Dark\Incomplete16.png"
                    dOpacity = 0.9
                End If

                If bVorigePeriode Then
                    InladenTekst = InladenTekst & " vorige periode"
                End If
            End If
        End If

        mnuVerwijderen.IsEnabled = KlantGegevensStatus      'Mogelijkheid tot verwijderen
        mnuInladen.IsEnabled = VerwijderenStatus            'Input-settings via TordeLix
        mnuKlantGegevens.IsEnabled = KlantGegevensStatus    'Klantgegevens uit popup

        mnuVerwijderen.Header = VerwijderenTekst
        mnuInladen.Header = InladenTekst

        ' If the menu icon is not an Image, the swap fails silently and the old icon stays.
        Try
            'Een image plus text of een image alleen is mogelijk, ook worden de tekst boven/onder een 
            'image weergegeven. Text alleen is dus niet mogelijk
            Dim myImg As ImageSource = New BitmapImage(New Uri(sImageSource, UriKind.Absolute))
            Dim imgMnu As Image = CType(mnuVerwijderen.Icon, Image)
            imgMnu.Source = myImg
            imgMnu.Opacity = dOpacity
        Catch imgEx As Exception

        End Try

    End Sub

    Private Sub mnuKlantToevoegen_Click(sender As Object, e As RoutedEventArgs)

        If CheckVerzonden(False) OrElse CheckOpslaan() Then
            cmbPopupNieuwKlant.IsEnabled = True
            txtInfoPopupNieuwKlantKiesKlant.Text = "Kies een klant"
            VulPopupNieuwKlantCombo()
            LeegmakenTordeLixPerioden()
            ZichtbaarheidPopNieuwTordeLix(True)
            ' Centered for a new client; the period-only popup opens at the mouse instead.
            PopupNieuw.Placement = Primitives.PlacementMode.Center
            PopupNieuw.IsOpen = True
            ' Set after opening, so a click outside the popup closes it.
            PopupNieuw.StaysOpen = False
            cmbPopupNieuwKlant.Focus()
            cmbPopupNieuwKlant.IsDropDownOpen = True
        End If

    End Sub

    Private Sub mnuTordeLixPeriode_Click(sender As Object, e As RoutedEventArgs)

        ' Snapshot of the periods held before the combos below are filled and preselected.
        iJaarTemp = iTordeLixJaar
        iPeriodeTemp = iTordeLixPeriode
        iJaarVorigTemp = iTordeLixJaarVorig
        iPeriodeVorigTemp = iTordeLixPeriodeVorig

        cmbPopupNieuwKlant.IsEnabled = False
        txtInfoPopupNieuwKlantKiesKlant.Text = "Klant"

        Try
            'Hier was nog een asterisk voor cmbPopupNieuwKlant.Text. Verklaring: als de combo enabled is, wordt
            'na het keuzen van een item in de combo de selectie geplaatst in de texteditor van de combobox (als
            'let op: editable-combobox!). De combo is nooit enabled als alleen de periodes gewijzigd moeten worden
            cmbPopupNieuwKlant.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "ZoekCode").ToString
            VulComboosTordeLixJaren(iActieveRelatieID)
            ' Any failure here, such as no row or a DBNull value, only skips the preselection. The
            ' popup still opens below.
            Dim dRow As DataRow = virtualPMdtKrediet.Rows(0)
            Dim iJaar As Integer = CType(dRow.Item("TordeLixJaar"), Integer)
            Dim iPeriode As Integer = CType(dRow.Item("TordeLixPeriode"), Integer)
            Dim iJaarVorig As Integer = CType(dRow.Item("TordeLixJaarVorig"), Integer)
            Dim iPeriodeVorig As Integer = CType(dRow.Item("TordeLixPeriodeVorig"), Integer)
            ' A year of 0 means no period was stored, so the combos keep what
            ' VulComboosTordeLixJaren left. The period is set only together with its year.
            If iJaar <> 0 Then
                ZetComboItem(cmbPopupNieuwKlantJaarHuidig, iJaar.ToString)
                ZetComboItem(cmbPopupNieuwKlantPeriodeHuidig, iPeriode.ToString)
            End If
            If iJaarVorig <> 0 Then
                ZetComboItem(cmbPopupNieuwKlantJaarVorig, iJaarVorig.ToString)
                ZetComboItem(cmbPopupNieuwKlantPeriodeVorig, iPeriodeVorig.ToString)
            End If
        Catch ex As Exception
        End Try
        ' The client fields are hidden here, so only the period combos are shown.
        ZichtbaarheidPopNieuwTordeLix(False)
        PopupNieuw.Placement = Primitives.PlacementMode.MousePoint
        PopupNieuw.IsOpen = True
        PopupNieuw.StaysOpen = False

    End Sub

    Private Sub ZetComboItem(cmb As ComboBox, sWaarde As String)
        ' Items must be ComboBoxItem, or the loop cast throws. The match is on exact Content text,
        ' and with no match the selection is left unchanged.
        For Each cmbItem As ComboBoxItem In cmb.Items
            If cmbItem.Content.ToString = sWaarde Then
                cmb.SelectedItem = cmbItem
                Exit For
            End If
        Next
    End Sub

    Private Sub mnuKlantVerwijderen_Click(sender As Object, e As RoutedEventArgs)

        ' Both branches act on iActieveRapportage rather than the row read from the list, so that
        ' field must match the selected report.
        If CheckVerzonden(False) Then               'Is de gekozen regel verzonden?
            If PMmisc.msgBoxInfo("U staat op het punt de geselecteerde rapportage als niet verzonden aan te merken!" &
                                 System.Environment.NewLine & System.Environment.NewLine &
                                 "Mogelijk is de eerder verzonden rapportage nog niet in orde." &
                                 System.Environment.NewLine & System.Environment.NewLine &
                                 "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> System.Windows.Forms.DialogResult.No Then
                Dim colWhereDelete As New Hashtable
                Dim colValueUpdate As New Hashtable
                colWhereDelete.Add("RapportID", iActieveRapportage)
                colValueUpdate.Add("Verzonden", False)
                PMdb.UpdateRecords("tblXbrlRapportage", colValueUpdate, colWhereDelete)
                ' Switches to the full list so the report, now unsent, stays visible after the
                ' refresh.
                If chkToonVerzonden.IsChecked = True Then chkToonAlle.IsChecked = True
                VulKlantenLijst(True, False)
            End If

        Else                                        'Verwijderen dan maar...
            If PMmisc.msgBoxInfo("U staat op het punt de rapportage voor het jaar " & iRapportageJaar.ToString &
                                " van de geselecteerde klant te verwijderen. Hiermee worden alle gegevens met betrekking tot deze rapportage " &
                                "definitief uit de database verwijderd!" & System.Environment.NewLine & System.Environment.NewLine &
                                "U kunt deze handeling achteraf niet meer ongedaan maken." & System.Environment.NewLine & System.Environment.NewLine &
                                "Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, Me) <> System.Windows.Forms.DialogResult.No Then
                ' The Try catches failures, so the cursor is always restored below.
                Mouse.OverrideCursor = Cursors.Wait     'Busy-cursor
                Try
                    Dim iRapportID As Long = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RapportID")
                    Dim colWhereDelete As New Hashtable
                    colWhereDelete.Add("RapportID", iActieveRapportage)
                    ' DeleteRecords reports a database failure by returning -1, not by throwing.
                    If PMdb.DeleteRecords("tblXbrlRapportage", colWhereDelete) < 0 Then Throw New Exception(PMdb.GetErrorMessages())
                    VulKlantenLijst(False, False)
                Catch ex As Exception
                    Mouse.OverrideCursor = Nothing
                    PMmisc.Information("De geselecteerde rapportage kon niet worden verwijderd of de lijst kon niet worden vernieuwd." &
                                       System.Environment.NewLine & System.Environment.NewLine & ex.Message, Me)
                End Try
                Mouse.OverrideCursor = Nothing          'Gewone cursor
            End If
        End If

    End Sub

    Private Sub mnuKlantTordeLix_Click(sender As Object, e As RoutedEventArgs)

        'Context-menu 'Financiële inlezen' via TordeLix
        If ((bVorigePeriode = False And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) Or
            (bVorigePeriode = True And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0)) Then

#Region "Inladen Excelgegevens; gecontroleerd status opheffen"

            If bGecontroleerd Then  'Inladen bij status 'Gecontroleerd' alleen na bevestiging
                Dim msgCap As MessageBoxButton = MessageBoxButton.YesNo
                Dim msgTxt As String = "Weet u zeker dat u financiële gegevens wilt inlezen? De huidige rapportage heeft namelijk de status " &
                                       "'Gecontroleerd'." &
                                       System.Environment.NewLine & System.Environment.NewLine &
                                       "Indien u voor 'Ja' kiest wordt de gecontroleerde status opgeheven en worden de betreffende tabbladen " &
                                       "weer vrijgegeven."
                ' Declining leaves the 'Gecontroleerd' status and the data untouched.
                If PMmisc.Question(msgTxt, msgCap, Me) = MessageBoxResult.No Then
                    Exit Sub
                End If
            End If

            ImportRecordEnOfTordeLix(True)
            tabBalans.Focus()
        Else
            PMmisc.Information("Er is nog niet bekend welke gegevens uit TordeLix gebruikt moeten worden." &
                               System.Environment.NewLine & System.Environment.NewLine &
                               "Geef dit eerst aan via 'Menu / Wijzigen periodegegevens TordeLix', alvorens u deze " &
                               "optie kunt gebruiken. ", Me)

#End Region

        End If

    End Sub

    Private Sub mnuKlantGegevens_Click(sender As Object, e As RoutedEventArgs)

        Try
            Dim iRID As Long = 0
            iRID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RelatieID").ToString
            ' A RelatieID of 0 shows nothing.
            If iRID <> 0 Then
                Dim sKlantInfo As String = PMfuncties.VulKlantenInfo(PMdb, "", iRID)
                ' The name runs up to the first "@", and the details start three characters after
                ' it. Text without "@" gives -1, Substring then throws, and the Catch leaves the
                ' popup closed.
                Dim iTeken As Integer = sKlantInfo.IndexOf("@")
                Dim sKlantNaam As String = sKlantInfo.Substring(0, iTeken)
                txtKlantNaam.Text = "Relatiegegevens van '" & sKlantNaam
                txtKlantInfo.Text = sKlantInfo.Substring(iTeken + 3)
                PopupKlantGegevens.Placement = Primitives.PlacementMode.Mouse
                PopupKlantGegevens.IsOpen = True
                PopupKlantGegevens.StaysOpen = False
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub VulPopupNieuwKlantCombo()

        Dim sSql As String = PMfuncties.HaalSqlVulPopupNieuwKlantCombo(iRapportageJaar, sBerichtsoort)
        Dim Klantdata As New DataTable
        PMdb.GetData(sSql, Klantdata)
        ' The handler is detached while the source is rebound and the selection reset to -1, so
        ' those changes do not run cmbPopupNieuwKlant_SelectionChanged. It is re-attached after
        ' the Try, so this happens even when binding fails.
        RemoveHandler cmbPopupNieuwKlant.SelectionChanged, AddressOf cmbPopupNieuwKlant_SelectionChanged
        Try
            cmbPopupNieuwKlant.DataContext = Klantdata      'ZoekCode + " - " + NaamOrganisatie
            ' DataColumn.ToString yields the column name, so SelectedValue becomes the RelatieID
            ' of the chosen row. A missing column gives Nothing here, and the resulting exception
            ' is swallowed.
            cmbPopupNieuwKlant.SelectedValuePath = Klantdata.Columns("RelatieID").ToString
            cmbPopupNieuwKlant.SelectedIndex = -1
        Catch ex As Exception

        End Try
        AddHandler cmbPopupNieuwKlant.SelectionChanged, AddressOf cmbPopupNieuwKlant_SelectionChanged

    End Sub

#End Region

End Class
End Namespace
