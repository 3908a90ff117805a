' Handles the deadline dates and period bars of the progress window. Clearing a deadline writes a
' null into a tblProgress column for one record, and VerversVenster then copies that change into
' whichever in-memory list tables are active, matching rows by record ID and by a period/phase
' column name such as Per3Ontv. VulTijdBalkenFromTab1 works the other way: it reads the selected
' record's row from priv_PMdtMain, lays out the four phase grids through FormatteerTijdBalken and
' puts each stored period date on its button through VulTijdBalken. Between these steps the
' deadline button carries the state: its Name is the column name, its Tag the record ID and its
' Content the date shown.
Imports BRANODEX
Imports SortableWPFGridView
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Data
Imports System.Windows.Input
Imports System.Windows.Media

Partial Public Class ProgressWindow2
    Inherits Window
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Clears the date behind pub_SelectedDeadlineButton, first in tblProgress and then in the
    ''' window's cached lists. The button must already be selected, because its Name, Tag and
    ''' Content are read without checks.
    ''' </summary>
    Private Sub cmdDatumVerwijderen_Click(sender As Object, e As RoutedEventArgs)
        Dim sContent As String = ""
        Dim sFieldName As String = ""
        Dim iID As Integer = 0
        Dim dDate As Date = New DateTime()
        Dim sDate As String = "01-01-1900"

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' Content is kept so the button's text can be put back if the database update fails.
        sContent = pub_SelectedDeadlineButton.Content.ToString
        iID = pub_SelectedDeadlineButton.Tag
        sFieldName = pub_SelectedDeadlineButton.Name

        ' The caption is blanked before the write so the button already looks cleared. The error
        ' branch below restores it.
        pub_SelectedDeadlineButton.Content = ""
        '*******************************************************************************
        Dim htblWhere As New Hashtable
        ' The filter holds only the record ID, so exactly the rows with that ID are updated.
        htblWhere.Add("ID", iID)

        Dim htblFields As New Hashtable
        ' The button's Name is used directly as the column name. A value of Nothing writes a null
        ' into that column.
        htblFields.Add(sFieldName & "", Nothing)

        PMdb.UpdateRecords("tblProgress", htblFields, htblWhere)
        ' The database helper reports failure through ErrorCount instead of throwing, so the count
        ' has to be checked after every call.
        If PMdb.ErrorCount > 0 Then
            pub_SelectedDeadlineButton.Content = sContent
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            ' The first stored error text is shown both inside the message and as its second
            ' argument.
            PMmisc.msgBoxError("Er is een fout opgetreden bij het verwijderen van de afhandeldatum!" & Environment.NewLine & Environment.NewLine & _
                               "SQL Server foutmelding: " & PMdb.GetErrorText(1), PMdb.GetErrorText(1), Me)
            Return
        End If
        '*******************************************************************************
        Me.PopupDatePicker.IsOpen = False
        ' The popup is closed before the main table is reloaded and before the button's style is
        ' reset.
        PMmisc.DoEvents()
        ' The main data table is reloaded only while the week list is active, since only that view
        ' reads from it.
        If Me.chkActiveerDeactiveerWeeklijst.IsChecked Then
            VulMainDataTable()
        End If

        'Set desired Style.
        Dim SelectedStyle As Style = CType(Me.FindResource("PMPeriodeButton"), Style)
        'And apply it
        pub_SelectedDeadlineButton.Style = SelectedStyle

        '' ## Reset the foreground (zoals te zien was in de XAML)
        ' The local Foreground overrides any Foreground setter in the style just applied.
        pub_SelectedDeadlineButton.Foreground = New SolidColorBrush(Colors.White)

        ' dDate is left at its default and sDate is "01-01-1900", so VerversVenster treats this
        ' as a cleared deadline in the list tables.
        VerversVenster(sContent, dDate, sDate, iID, sFieldName)

        ' This is the cursor reset for the success path. The error branch resets the cursor on its
        ' own before it returns.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub
    ''' <summary>
    ''' Copies a changed deadline of record iID into each active cached list. sFieldName is the full
    ''' period/phase name (for example Per3Ontv). dDate and sDate carry the new date, or the default
    ''' Date together with "01-01-1900" when the date was cleared. sTxt is the button's caption and
    ''' is checked only for the overdue list.
    ''' </summary>
    Private Sub VerversVenster(sTxt As String, dDate As Date, sDate As String, iID As Integer, sFieldName As String)
        Me.Cursor = Cursors.Wait
        ' The window's own cursor is set to Wait while any override is cleared, so the window
        ' cursor is the one that shows.
        Mouse.OverrideCursor = Nothing

        ' When the week list is active, priv_PMdtMain and the week calendars are updated first.
        If Me.chkActiveerDeactiveerWeeklijst.IsChecked Then
            UpdatePMdtMain(sTxt, dDate, iID, sFieldName)
            VulWeekKalenders(priv_iWeekNummer, priv_iJaar)
        End If

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing

        ' The name is split into a period prefix and a phase suffix. "Per3Ontv" gives a suffix of
        ' "Ontv"; the character at position 4 is "O", so the Integer conversion throws, i stays 0
        ' and the prefix becomes "Per3".
        Dim sTmpFieldName As String = sFieldName.Substring(4)
        Dim i As Integer = 0
        Try
            ' For "Per12Ger" the character at position 4 is "2", so i = 2 and the name is handled
            ' as a two-digit period.
            i = sFieldName.Substring(4, 1)
            ' For "Per10Ontv" the character at position 4 is "0". Raising i to 1 keeps that name
            ' on the two-digit path even though the digit is zero.
            If i = 0 Then
                i = 1
            End If
        Catch ex As Exception
            'niets doen
        End Try
        ' Two-digit case: "Per12Ger" gives the suffix "2Ger", which is cut to "Ger", and the
        ' prefix "Per12". The columns used further on are the prefix, the prefix plus "Datum", and
        ' the prefix plus the suffix.
        If i <> 0 Then
            sTmpFieldName = sTmpFieldName.Substring(1)
            sFieldName = sFieldName.Remove(5)
        Else
            sFieldName = sFieldName.Remove(4)
        End If

        '== eerst LijstWerkzaamheden (ook voor tab OntvangenDatumWerkzaamheden.
        Dim sVolgordeBepaler As String = ""
        ' The phase suffix is mapped to the VolgordeBepaler value used in the list tables: Ontv =
        ' 1, Bespreken = 2, Ger = 3, Ver = 4. Any other suffix leaves the value empty, so the
        ' Select calls then match VolgordeBepaler = ''.
        If sTmpFieldName = "Ontv" Then
            sVolgordeBepaler = "1"
        ElseIf sTmpFieldName = "Bespreken" Then
            sVolgordeBepaler = "2"
        ElseIf sTmpFieldName = "Ger" Then
            sVolgordeBepaler = "3"
        ElseIf sTmpFieldName = "Ver" Then
            sVolgordeBepaler = "4"
        End If

        ' The indeterminate checkbox state passes this outer test. The rows are only changed
        ' inside, where IsChecked has to be True.
        If Me.chkActiveerKlantenlijst.IsChecked = True Or Me.chkActiveerKlantenlijst.IsChecked Is Nothing Then
            If Not priv_PMdtLijstWerkzaamheden Is Nothing Then
                If Me.chkActiveerKlantenlijst.IsChecked Then
                    Dim foundRows As DataRow()


                    Try
                        ' The ID is put in the filter as a number and VolgordeBepaler as a quoted
                        ' string, so one record's row for one phase is selected.
                        foundRows = priv_PMdtLijstWerkzaamheden.Select("ID=" & iID & " AND VolgordeBepaler='" & sVolgordeBepaler & "'")
                        For Each dr As DataRow In foundRows
                            ' Comparing with Nothing compares with the default Date, which is what
                            ' the clear path passes in. A real date sets the flag column to "y"
                            ' and the Datum column to text in dd-MM-yy form. The default date sets
                            ' "-" and empties the Datum column.
                            If dDate <> Nothing Then
                                dr(sFieldName & "") = "y"
                                dr(sFieldName & "Datum") = dDate.ToString("dd-MM-yy")
                            Else
                                dr(sFieldName & "") = "-"
                                dr(sFieldName & "Datum") = Nothing
                            End If
                        Next
                        ' Accepting the changes keeps the edited rows from being left as pending
                        ' modifications. Any exception in this block is swallowed and leaves the
                        ' table as it is.
                        priv_PMdtLijstWerkzaamheden.AcceptChanges()
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
        Dim sColVoortgang As String = ""
        Try
            ' Passes 1 to 3 update the tables behind the grouped CollectionViewSource resources of
            ' the three optional lists, each only when its checkbox is checked. Pass 4 always
            ' updates priv_PMdtLijstKlanten_Tab3. One Try covers the whole loop, so an exception
            ' in one pass skips all the passes after it.
            For teller As Integer = 1 To 4
                If teller = 1 Then
                    If Not Me.chkActiveerWerkzaamhedenlijst.IsChecked Then
                        Continue For
                    Else
                        sColVoortgang = "GroupSourceVoortgang"
                    End If
                ElseIf teller = 2 Then
                    If Not Me.chkActiveerUitvoerderslijst.IsChecked Then
                        Continue For
                    Else
                        sColVoortgang = "GroupSourceUitvoerders"
                    End If
                ElseIf teller = 3 Then
                    If Not Me.chkActiveerPlandatumlijst.IsChecked Then
                        Continue For
                    Else
                        sColVoortgang = "GroupSourcePlandatums"
                    End If
                End If

                Dim dtTmp As New DataTable
                If teller < 4 Then
                    Dim iSelectedIndex2 As Integer = Me.lvwWerkzaamhedenVoortgang.SelectedIndex
                    ' The resource key must name a CollectionViewSource whose Source is a
                    ' DataView. The update goes to the view's underlying table.
                    Dim colVoortGang As CollectionViewSource = CType(Me.Resources(sColVoortgang & ""), CollectionViewSource)
                    ' A view that has not been bound yet is skipped.
                    If colVoortGang.Source Is Nothing Then Continue For

                    dtTmp = CType(colVoortGang.Source, DataView).Table
                Else
                    dtTmp = priv_PMdtLijstKlanten_Tab3
                End If
                If dtTmp.Rows.Count = 0 Then Continue For

                Dim sFoundRows As DataRow()

                ' The matching and the y/- marking follow the same rules as for the work list
                ' above.
                sFoundRows = dtTmp.Select("ID=" & iID & " AND VolgordeBepaler='" & sVolgordeBepaler & "'")
                For Each dr As DataRow In sFoundRows
                    If dDate <> Nothing Then
                        dr(sFieldName & "") = "y"
                        dr(sFieldName & "Datum") = dDate.ToString("dd-MM-yy")
                    Else
                        dr(sFieldName & "") = "-"
                        dr(sFieldName & "Datum") = Nothing
                    End If
                Next
                dtTmp.AcceptChanges()
            Next
        Catch ex As Exception
        End Try

        '== dan priv_PMdtAantekeningen (zoeken naar aantekeningen)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing

        ' The notes list is handled only when its checkbox is True. The second test leaves out the
        ' indeterminate state.
        If Me.chkAantekeningenlijst.IsChecked = True Or Me.chkAantekeningenlijst.IsChecked Is Nothing Then
            If Not priv_PMdtAantekeningen Is Nothing AndAlso Me.chkAantekeningenlijst.IsChecked IsNot Nothing Then
                Dim iSelectedIndex As Integer = Me.lvwAantekeningenZoeken.SelectedIndex
                ' The selection is cleared before the rows are edited. It is put back only when
                ' the notes tab (index 5) is the one showing.
                Me.lvwAantekeningenZoeken.SelectedIndex = -1
                Dim foundRows As DataRow()
                foundRows = priv_PMdtAantekeningen.Select("ID=" & iID & "")
                For Each dr As DataRow In foundRows
                    ' In this table the full column name (for example Per12Ger) holds a real Date.
                    ' The sentinel string decides whether to store dDate or DBNull.
                    If sDate <> "01-01-1900" Then
                        dr(sFieldName & sTmpFieldName & "") = dDate
                    Else
                        dr(sFieldName & sTmpFieldName & "") = DBNull.Value
                    End If
                Next

                ' With these changes accepted, the restored index below points into the edited
                ' list.
                priv_PMdtAantekeningen.AcceptChanges()

                If Me.tbCtrl.SelectedIndex = 5 Then
                    If Me.lvwAantekeningenZoeken.Items.Count > 0 Then
                        Me.lvwAantekeningenZoeken.SelectedIndex = iSelectedIndex
                        If Me.lvwAantekeningenZoeken.SelectedIndex >= 0 Then Me.lvwAantekeningenZoeken.ScrollIntoView(Me.lvwAantekeningenZoeken.SelectedItem)
                    End If
                End If
            End If
        End If

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing
        '== dan AfgevinkteWerkzaamheden (priv_PMdtLijstAfgevinkt)
        If Me.chkToonAfgevinkt.IsChecked = True Or Me.chkToonAfgevinkt.IsChecked Is Nothing Then
            If Not priv_PMdtLijstAfgevinkt Is Nothing AndAlso Me.chkToonAfgevinkt.IsChecked IsNot Nothing Then
                ' The saved index stays 0 unless the checked-off tab (index 6) is showing, so
                ' other tabs fall back to the first item.
                Dim iSelectedIndex As Integer = 0
                If Me.tbCtrl.SelectedIndex = 6 Then
                    iSelectedIndex = Me.lvwWerkzaamhedenAfgevinkt.SelectedIndex
                End If
                ' The checked-off list is rebuilt for this record and column only when a date was
                ' set. A cleared date leaves the list as it is.
                If sDate <> "01-01-1900" Then
                    If Me.chkToonAfgevinkt.IsChecked Then
                        VulAfvinkLijstTab7(iID, sFieldName + sTmpFieldName)
                    End If
                End If

                If Me.tbCtrl.SelectedIndex = 6 Then
                    If Me.lvwWerkzaamhedenAfgevinkt.Items.Count > 0 Then
                        Me.lvwWerkzaamhedenAfgevinkt.SelectedIndex = iSelectedIndex
                        If Me.lvwWerkzaamhedenAfgevinkt.SelectedIndex >= 0 Then Me.lvwWerkzaamhedenAfgevinkt.ScrollIntoView(Me.lvwWerkzaamhedenAfgevinkt.SelectedItem)
                    End If
                End If
            End If
        End If

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Nothing
        '== dan priv_PMdtLijstAchterstallig
        If Me.chkAchterstalliglijst.IsChecked = True Or Me.chkAchterstalliglijst.IsChecked Is Nothing Then
            If Not priv_virtualPMdtAchterstallig Is Nothing AndAlso Me.chkAchterstalliglijst.IsChecked IsNot Nothing Then
                ' The overdue lists are touched only when the caption is "..." or empty.
                If sTxt = "..." Or sTxt = "" Then
                    Dim iSelectedIndex As Integer
                    ' iSelectedIndex keeps its default of 0 unless the overdue tab (index 7) is
                    ' showing.
                    If Me.tbCtrl.SelectedIndex = 7 Then
                        iSelectedIndex = Me.lvwAchterstallig.SelectedIndex
                    End If
                    Dim foundRows As DataRow()
                    ' In the virtual overdue table the ID is matched as a quoted string and Naam
                    ' holds the full column name, so each deadline row for that record and column
                    ' is deleted.
                    foundRows = priv_virtualPMdtAchterstallig.Select("ID='" + iID.ToString + "' AND Naam='" & sFieldName & sTmpFieldName & "'")
                    Dim i2 As Integer
                    For i2 = 0 To foundRows.Length - 1
                        foundRows(i2).Delete()
                    Next
                    priv_virtualPMdtAchterstallig.AcceptChanges()

                    ' The counter is rebuilt from the rows left after the deletion.
                    Me.txtInfoAchterstallig.Text = "Aantal achterstallige deadlines in lijst: " & priv_virtualPMdtAchterstallig.Rows.Count.ToString

                    If Me.tbCtrl.SelectedIndex = 7 Then
                        If Me.lvwAchterstallig.Items.Count > 0 Then
                            Me.lvwAchterstallig.SelectedIndex = iSelectedIndex
                            If Me.lvwAchterstallig.SelectedIndex >= 0 Then Me.lvwAchterstallig.ScrollIntoView(Me.lvwAchterstallig.SelectedItem)
                        End If
                    End If

                    Dim foundRows2 As DataRow()
                    ' The backing overdue table keeps the row and only gets its date column set or
                    ' nulled, following the same sentinel rule as the notes table.
                    foundRows2 = priv_PMdtLijstAchterstallig.Select("ID=" & iID & "")
                    For Each dr As DataRow In foundRows2
                        If sDate <> "01-01-1900" Then
                            dr(sFieldName & sTmpFieldName & "") = dDate
                        Else
                            dr(sFieldName & sTmpFieldName & "") = DBNull.Value
                        End If
                    Next
                    priv_PMdtLijstAchterstallig.AcceptChanges()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks for the button named btnName among the direct children of grd (buttons nested deeper
    ''' are not found), puts sContent on it and gives it the "done" style. If no name matches,
    ''' nothing changes.
    ''' </summary>
    Private Sub VulTijdBalken(grd As Grid, ByVal btnName As String, sContent As String)
        For Each obj As Object In grd.Children
            If TypeOf obj Is Button Then
                Dim btn As Button = DirectCast(obj, Button)

                If btn.Name = btnName Then
                    btn.Content = sContent

                    ' ## Changing the various look of the button by
                    '    applying a different Style.
                    Dim SelectedStyle As Style = CType(Me.FindResource("PMPeriodeButtonDone"), Style)
                    'And apply it
                    btn.Style = SelectedStyle

                    ' ## Reset the foreground (zoals te zien was in de XAML)
                    ' A local value outranks the style, so the caption stays white whatever the
                    ' new style sets.
                    btn.Foreground = New SolidColorBrush(Colors.White)

                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Fills the timeline panel for the item selected in lvw. Nothing happens when nothing is
    ''' selected.
    ''' </summary>
    Private Sub VulTijdBalkenFromTab1(lvw As ListView)
        Dim clastmp As ClsDummyObjectListView
        ' The selected item is assigned without a cast check, so it must be a
        ' ClsDummyObjectListView.
        clastmp = lvw.SelectedItem
        If Not clastmp Is Nothing Then
            Dim iID As Integer = clastmp.ID
            Dim sNaam As String = clastmp.Naam.ToString
            '== Update dataTable (first), so the combo for years will be correct
            Dim foundRows As DataRow()
            ' The ID from the list item is used to find the full record in priv_PMdtMain.
            foundRows = priv_PMdtMain.Select("ID=" & iID & "")
            For Each dr As DataRow In foundRows
                Dim bounOntvangen As Boolean = False
                Dim bounBespreken As Boolean = False
                Dim bounBehandelen As Boolean = False
                Dim bounVerzenden As Boolean = False

                Dim iLimietOntvangen As Integer = 0
                Dim iLimietBespreken As Integer = 0
                Dim iLimietBehandelen As Integer = 0
                Dim iLimietVerzenden As Integer = 0
                ' The four limits are read one after another inside one Try. If one read fails,
                ' that limit and the ones after it stay 0.
                Try
                    iLimietOntvangen = dr("LimietDatumOntvangen")
                    iLimietBespreken = dr("LimietDatumBespreken")
                    iLimietBehandelen = dr("LimietDatumBehandelen")
                    iLimietVerzenden = dr("LimietDatumVerzenden")
                Catch ex As Exception
                    'niets doen
                End Try

                ' A phase counts as in use when its limit is not 0. Only phases in use get their
                ' period dates shown below.
                If iLimietOntvangen <> Nothing Then
                    bounOntvangen = True
                End If
                If iLimietBespreken <> Nothing Then
                    bounBespreken = True
                End If
                If iLimietBehandelen <> Nothing Then
                    bounBehandelen = True
                End If
                If iLimietVerzenden <> Nothing Then
                    bounVerzenden = True
                End If

                ' An empty phase caption falls back to the phase's default name.
                Dim sCol1 As String = dr("tekstDatumOntvangen").ToString
                Dim sCol2 As String = dr("tekstDatumBespreken").ToString
                Dim sCol3 As String = dr("tekstDatumBehandelen").ToString
                Dim sCol4 As String = dr("tekstDatumVerzenden").ToString
                If sCol1 = "" Then
                    sCol1 = "Ontvangen"
                End If
                If sCol2 = "" Then
                    sCol2 = "Bespreken"
                End If
                If sCol3 = "" Then
                    sCol3 = "Behandelen"
                End If
                If sCol4 = "" Then
                    sCol4 = "Verzenden"
                End If
                ' The grids are laid out first: number of periods, which phases show, their
                ' captions and the record ID. After that the dates are put on the buttons.
                FormatteerTijdBalken(dr("Periodes"), bounOntvangen, bounBespreken, bounBehandelen, bounVerzenden, sCol1, sCol2, sCol3, sCol4, dr("ID"))

                '== dan de balken
                Dim iOuter As Integer = 0
                Dim iInner As Integer = 0
                Dim sFaseOmschr As String = ""
                Dim sField As String = ""
                Dim dDate As DateTime = New DateTime()
                Dim sDate As String = ""
                ' The phase suffixes Ontv, Bespreken, Ger and Ver build the same Per{n}{suffix}
                ' names that VerversVenster splits up, and phases 1 to 4 go to grdFase1 to
                ' grdFase4.
                For iOuter = 1 To 4
                    If iOuter = 1 Then
                        sFaseOmschr = "Ontv"
                        '== check if col in use
                        If bounOntvangen Then
                            ' Up to 13 periods are scanned per phase. Null or empty columns are
                            ' skipped, so their buttons keep whatever FormatteerTijdBalken gave
                            ' them.
                            For iInner = 1 To 13
                                sField = "Per" & iInner.ToString & sFaseOmschr
                                If dr(sField & "") IsNot DBNull.Value Then
                                    sDate = dr(sField & "").ToString
                                Else
                                    sDate = ""
                                End If
                                If sDate <> "" Then
                                    ' The stored value is parsed with CDate and shown again as a
                                    ' short date in the current culture. Text that cannot be
                                    ' parsed throws out of this method.
                                    dDate = CDate(sDate)
                                    sDate = dDate.ToShortDateString
                                    VulTijdBalken(grdFase1, sField, sDate)
                                End If
                            Next
                        End If
                    ElseIf iOuter = 2 Then
                        sFaseOmschr = "Bespreken"
                        If bounBespreken Then
                            For iInner = 1 To 13
                                sField = "Per" & iInner.ToString & sFaseOmschr
                                If dr(sField & "") IsNot DBNull.Value Then
                                    sDate = dr(sField & "").ToString
                                Else
                                    sDate = ""
                                End If
                                If sDate <> "" Then
                                    dDate = CDate(sDate)
                                    sDate = dDate.ToShortDateString
                                    VulTijdBalken(grdFase2, sField, sDate)
                                End If
                            Next
                        End If
                    ElseIf iOuter = 3 Then
                        sFaseOmschr = "Ger"
                        If bounBehandelen Then
                            For iInner = 1 To 13
                                sField = "Per" & iInner.ToString & sFaseOmschr
                                If dr(sField & "") IsNot DBNull.Value Then
                                    sDate = dr(sField & "").ToString
                                Else
                                    sDate = ""
                                End If
                                If sDate <> "" Then
                                    dDate = CDate(sDate)
                                    sDate = dDate.ToShortDateString
                                    VulTijdBalken(grdFase3, sField, sDate)
                                End If
                            Next
                        End If
                    ElseIf iOuter = 4 Then
                        sFaseOmschr = "Ver"
                        If bounVerzenden Then
                            For iInner = 1 To 13
                                sField = "Per" & iInner.ToString & sFaseOmschr
                                If dr(sField & "") IsNot DBNull.Value Then
                                    sDate = dr(sField & "").ToString
                                Else
                                    sDate = ""
                                End If
                                If sDate <> "" Then
                                    dDate = CDate(sDate)
                                    sDate = dDate.ToShortDateString
                                    VulTijdBalken(grdFase4, sField, sDate)
                                End If
                            Next
                        End If
                    End If
                Next
                ' After the bars are filled, the button that matches the item's Naam is selected.
                Call SelectButton(sNaam)

                Dim sWerkcode, sWerkOmsch, sWerkcategorie As String
                sWerkcode = dr("Werkcode").ToString
                sWerkOmsch = dr("Omschrijving").ToString
                sWerkcategorie = dr("Categorie").ToString
                ' The header shows the work code, description, lower-case category, client, search
                ' code and control year of the record.
                Me.lblKlant.Text = "Geselecteerd: werkzaamheid " & sWerkcode & " - " & sWerkOmsch & " (categorie " & sWerkcategorie.ToLower & ") t.b.v. klant " & dr("BedrijfsNaam").ToString & " (" & dr("Zoekcode").ToString & ") - controlejaar is " & dr("Jaar").ToString
                '==== staan er aantekeningen?
                If dr("Commentaar").ToString <> "" Then
                    ' A note makes the text clickable and shows the note icon, with a tooltip
                    ' built from the note text. Without a note, both are hidden.
                    Me.txtAantekening.IsHitTestVisible = True
                    Me.txtAantekening.Text = "Aantekening: " & dr("Commentaar").ToString
                    Me.txtAantekening.ToolTip = PMfuncties.SplitToolTip("Aantekening: " & dr("Commentaar").ToString)
                    Me.imgAantekening.Visibility = System.Windows.Visibility.Visible
                Else
                    Me.txtAantekening.Text = ""
                    Me.txtAantekening.IsHitTestVisible = False
                    Me.imgAantekening.Visibility = System.Windows.Visibility.Collapsed
                End If
                ' The record ID is shown, and the hours and notes commands are enabled once a
                ' record has been loaded.
                Me.txtID.Text = iID.ToString
                Me.cmdUren.IsEnabled = True
                Me.cmdCommentaar.IsEnabled = True
            Next
        End If
    End Sub
End Class
