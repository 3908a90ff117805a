Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input

''' <summary>
''' The list of declarations (tblICP) of the year for the relation: filling, choosing, adding, deleting and marking
''' as sent, in the way VatReturnWindow handles its returns.
''' </summary>
Partial Public Class IcpDeclarationWindow
    Inherits Window

#Region "Lijst opgaven"

    ''' <summary>
    ''' Fills lvwOpgaven with the declarations of _opgaafYear. Without bHuidigeOpgaafTonen no declaration stays
    ''' active; otherwise the active one is selected again.
    ''' </summary>
    Private Sub VulOpgaafLijst(bHuidigeOpgaafTonen As Boolean)

        If bHuidigeOpgaafTonen = False Then
            iActieveOpgaaf = 0
        End If

        ' Verzenddatum and Naam stay empty while the declaration is not sent.
        Dim sSQL As String = "SELECT tblICP.ID, tblICP.Jaar, tblICP.Tijdvak, tblICP.Aangifteperiode, tblICP.Verzonden," &
                             " (CASE WHEN tblICP.Verzonden=0 THEN NULL ELSE tblICP.DatumVerzonden END) AS Verzenddatum," &
                             " (CASE WHEN tblICP.Verzonden=0 THEN '-' ELSE tblPersoneelEigen.NaamPersoneel END) AS Naam" &
                             " FROM tblICP LEFT JOIN tblPersoneelEigen ON tblICP.PersoonID = tblPersoneelEigen.PersoonID" &
                             " WHERE tblICP.Jaar=" & _opgaafYear & " AND tblICP.RelatieID=" & pub_iRelatieID &
                             " ORDER BY tblICP.Aangifteperiode ASC, tblICP.Tijdvak ASC"

        PMdtOpgaven = New DataTable
        PMdb.GetData(sSQL, PMdtOpgaven)
        PMdtOpgaven.Columns.Add("TijdvakOmschrijving")
        PMdtOpgaven.Columns.Add("Begindatum", GetType(Date))
        PMdtOpgaven.Columns.Add("Einddatum", GetType(Date))

        For Each oDataRow As DataRow In PMdtOpgaven.Rows
            Dim dBegin As Object = Nothing
            Dim dEind As Object = Nothing
            PMfuncties.HaalBeginEnEinddatumTijdvak(_opgaafYear, CInt(oDataRow("Aangifteperiode")), CInt(oDataRow("Tijdvak")), dBegin, dEind)
            oDataRow("TijdvakOmschrijving") = HaalTijdvakOmschrijving(CInt(oDataRow("Aangifteperiode")), CInt(oDataRow("Tijdvak")))
            If dBegin IsNot Nothing Then oDataRow("Begindatum") = dBegin
            If dEind IsNot Nothing Then oDataRow("Einddatum") = dEind
        Next

        ' Detached while the source and selection are replaced, so these changes don't reach
        ' lvwOpgaven_SelectionChanged.
        RemoveHandler lvwOpgaven.SelectionChanged, AddressOf lvwOpgaven_SelectionChanged
        viewOpgaven.Source = PMdtOpgaven
        If bHuidigeOpgaafTonen = False Then
            lvwOpgaven.SelectedIndex = -1
        Else
            Try
                PMmisc.SelectDataRowInListView(lvwOpgaven, "ID", iActieveOpgaaf)
                lvwOpgaven.ScrollIntoView(lvwOpgaven.Items(lvwOpgaven.SelectedIndex))
            Catch ex As Exception
            End Try
        End If
        AddHandler lvwOpgaven.SelectionChanged, AddressOf lvwOpgaven_SelectionChanged

    End Sub

    ''' <summary>
    ''' The name of the period: a month, quarter or two months from the lists, or the year itself. An unknown
    ''' period gives "".
    ''' </summary>
    Private Function HaalTijdvakOmschrijving(iAangifteperiode As Integer, iTijdvak As Integer) As String

        Dim sWaarden As String = ""
        Select Case iAangifteperiode
            Case PMspecials.Aangifteperiode.Maand
                sWaarden = sWaardenMaand
            Case PMspecials.Aangifteperiode.Kwartaal
                sWaarden = sWaardenKwartaal
            Case PMspecials.Aangifteperiode.Jaar
                sWaarden = _opgaafYear.ToString
            Case PMspecials.Aangifteperiode.TweeMaands
                sWaarden = sWaarden2Maands
        End Select

        Dim sSplit As String() = sWaarden.Split(";"c)
        If iTijdvak < 1 Or iTijdvak > sSplit.Length Then Return ""
        Return sSplit(iTijdvak - 1)

    End Function

    ''' <summary>
    ''' Adds an empty declaration for the period and returns its ID; 0 when the relation already has one for that
    ''' period (with a message when bMeldingBestaand) or when the insert fails.
    ''' </summary>
    Private Function AanmakenOpgaaf(iTijdvak As Integer, iAangifteperiode As Integer, bMeldingBestaand As Boolean) As Long

        Dim sCriteria As String = "RelatieID=" & pub_iRelatieID & " AND Jaar=" & _opgaafYear &
                                  " AND Tijdvak=" & iTijdvak & " AND Aangifteperiode=" & iAangifteperiode
        Dim sBestaand As String = ""
        Try
            sBestaand = PMdb.GetValue("ID", "tblICP", sCriteria, "").ToString
        Catch ex As Exception
        End Try
        If sBestaand <> "" Then
            If bMeldingBestaand Then PMmisc.Information("Er is al een opgaaf ICP voor deze periode.", Me)
            Return 0
        End If

        Dim htValues As New Hashtable
        htValues.Add("RelatieID", pub_iRelatieID)
        htValues.Add("Jaar", _opgaafYear)
        htValues.Add("Tijdvak", iTijdvak)
        htValues.Add("Aangifteperiode", iAangifteperiode)
        htValues.Add("Verzonden", False)
        Dim iID As Long = PMdb.InsertRecord("tblICP", htValues)
        If PMdb.ErrorCount > 0 Then
            PMdb.GetErrorMessages(True)
            Return 0
        End If
        Return iID

    End Function

    ''' <summary>
    ''' Whether the declaration is marked as sent: from the selected list row, or with bDatabase from the stored
    ''' row of iActieveOpgaaf. Any failure gives False.
    ''' </summary>
    Private Function CheckVerzonden(Optional bDatabase As Boolean = False) As Boolean
        Try
            If bDatabase = False Then
                Return CBool(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOpgaven), "Verzonden"))
            Else
                Return CBool(PMdb.GetValue("Verzonden", "tblICP", "ID=" & iActieveOpgaaf, True))
            End If
        Catch
            Return False
        End Try
    End Function

    Private Sub lvwOpgaven_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' Choosing the active declaration again changes nothing; this also ends the event raised by
        ' selecting it again below.
        If iActieveOpgaaf <> 0 Then
            Dim iGekozen As Integer = 0
            Try
                iGekozen = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwOpgaven), "ID"))
            Catch ex As Exception
            End Try
            If iGekozen = iActieveOpgaaf Then Exit Sub
        End If

        If Not CheckOpslaan() Then
            PMmisc.SelectDataRowInListView(lvwOpgaven, "ID", iActieveOpgaaf)
            Exit Sub
        End If

        ZettenEnInlezenNieuweOpgaaf()

    End Sub

    Private Sub lvwOpgaven_ContextMenuOpening(sender As Object, e As ContextMenuEventArgs)

        ' The items in order: add, delete, mark as sent.
        Dim cm As ContextMenu = CType(FindResource("lvwOpgavenContextMenu"), ContextMenu)
        Dim mnuVerwijderen As MenuItem = CType(cm.Items(1), MenuItem)
        Dim mnuVerzonden As MenuItem = CType(cm.Items(2), MenuItem)

        Dim bGekozen As Boolean = iActieveOpgaaf <> 0
        mnuVerwijderen.IsEnabled = bGekozen
        mnuVerzonden.IsEnabled = bGekozen
        ' For a sent declaration, delete takes back the mark instead.
        If bVerzonden Then
            mnuVerwijderen.Header = "Geselecteerde opgaaf markeren als 'SBR niet aangemaakt'"
            mnuVerzonden.Visibility = Windows.Visibility.Collapsed
        Else
            mnuVerwijderen.Header = "Geselecteerde opgaaf verwijderen"
            mnuVerzonden.Visibility = Windows.Visibility.Visible
        End If

    End Sub

    Private Sub mnuOpgaafToevoegen_Click(sender As Object, e As RoutedEventArgs)

        If CheckOpslaan() = False Then Exit Sub

        ' The period kind of the latest declaration of the year is offered; quarter without one.
        Dim iAangifteperiode As Integer = PMspecials.Aangifteperiode.Kwartaal
        Try
            Dim sSQL As String = "SELECT Aangifteperiode FROM tblICP AS a WHERE a.ID=(SELECT MAX(ID) FROM tblICP AS b WHERE b.Jaar=" & _opgaafYear & " AND b.RelatieID=" & pub_iRelatieID & ")"
            iAangifteperiode = CInt(PMdb.GetRecord(sSQL)("Aangifteperiode"))
        Catch ex As Exception
        End Try

        Dim chk As RadioButton = chkPopupNieuwKwartaal
        If iAangifteperiode = PMspecials.Aangifteperiode.Maand Then chk = chkPopupNieuwMaand
        If iAangifteperiode = PMspecials.Aangifteperiode.Jaar Then chk = chkPopupNieuwJaar
        If iAangifteperiode = PMspecials.Aangifteperiode.TweeMaands Then chk = chkPopupNieuw2Maands

        ' Cleared first, so Checked fires and the period list is filled again.
        If chk.IsChecked = True Then chk.IsChecked = False
        chk.IsChecked = True
        chkPopupNieuwAllePeriodes.IsChecked = False

        PopupNieuw.Placement = PlacementMode.Center
        PopupNieuw.IsOpen = True
        PopupNieuw.StaysOpen = False

    End Sub

    Private Sub mnuOpgaafVerwijderen_Click(sender As Object, e As RoutedEventArgs)

        If iActieveOpgaaf = 0 Then Exit Sub

        Dim htConditions As New Hashtable
        htConditions.Add("ID", iActieveOpgaaf)

        If bVerzonden Then
            ' A sent declaration is not deleted: its mark is taken back.
            Dim sMsg As String = "U staat op het punt de geselecteerde opgaaf ICP als 'SBR niet aangemaakt' aan te merken!" & Environment.NewLine & Environment.NewLine &
                "Mogelijk is de eerder aangemaakte SBR aanlevering nog niet in orde. Controleer dit goed om een dubbele opgaaf te voorkomen!" & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?"
            If PMmisc.Question(sMsg, MessageBoxButton.YesNo, Me) <> MessageBoxResult.Yes Then Exit Sub

            Dim htValues As New Hashtable
            htValues.Add("Verzonden", False)
            PMdb.UpdateRecords("tblICP", htValues, htConditions)
            VulOpgaafLijst(True)
            bVerzonden = False
        Else
            Dim sMsg As String = "U staat op het punt de geselecteerde opgaaf ICP te verwijderen. Hiermee worden alle gegevens met betrekking tot deze opgaaf definitief uit de database verwijderd!" & Environment.NewLine & Environment.NewLine &
                "U kunt deze handeling achteraf niet meer ongedaan maken." & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?"
            If PMmisc.Question(sMsg, MessageBoxButton.YesNo, Me) <> MessageBoxResult.Yes Then Exit Sub

            PMdb.DeleteRecords("tblICP", htConditions)
            ' The deleted declaration's lines are dropped unsaved.
            OpschonenDataSet()
            PMdsXbrl.AcceptChanges()
            VulOpgaafLijst(False)
        End If

        ZichtbaarheidOpgaafVerzenden()

    End Sub

    Private Sub mnuOpgaafVerzonden_Click(sender As Object, e As RoutedEventArgs)

        If iActieveOpgaaf = 0 Then Exit Sub
        If CheckOpslaan() = False Then Exit Sub

        Dim sMsg As String = "U staat op het punt de geselecteerde opgaaf ICP uit administratief oogpunt als 'SBR aangemaakt' aan te merken!" & Environment.NewLine & Environment.NewLine & "Weet u zeker dat u door wilt gaan?"
        If PMmisc.Question(sMsg, MessageBoxButton.YesNo, Me) <> MessageBoxResult.Yes Then Exit Sub

        Dim htValues As New Hashtable
        Dim htConditions As New Hashtable
        htConditions.Add("ID", iActieveOpgaaf)
        htValues.Add("Verzonden", True)
        htValues.Add("PersoonID", pub_iPersoonID)
        htValues.Add("DatumVerzonden", Now)
        PMdb.UpdateRecords("tblICP", htValues, htConditions)

        VulOpgaafLijst(True)
        bVerzonden = True
        ZichtbaarheidOpgaafVerzenden()

    End Sub

    Private Sub chkAangifteMaand_Checked(sender As Object, e As RoutedEventArgs)
        VulComboTijdvak()
    End Sub

    Private Sub cmbAnderJaar_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' Before the first year is set the selection is only the default being shown.
        If _opgaafYear = 0 Then Exit Sub

        Dim iNieuwJaar As Integer = _opgaafYear
        Try
            Dim item As ComboBoxItem = CType(cmbAnderJaar.SelectedItem, ComboBoxItem)
            If item IsNot Nothing Then iNieuwJaar = CInt(item.Content.ToString)
        Catch ex As Exception
        End Try
        If iNieuwJaar = _opgaafYear Then Exit Sub

        If Not CheckOpslaan() Then
            ZetComboItem(cmbAnderJaar, _opgaafYear.ToString)
            Exit Sub
        End If

        _opgaafYear = iNieuwJaar
        BepaalOfWijzigJaar()
        VulOpgaafLijst(False)
        ZichtbaarheidOpgaafVerzenden()

    End Sub

    Private Sub mnuSBRManager_Click(sender As Object, e As RoutedEventArgs)
        PMfuncties.OpstartenSBRManager(txtOpgaafKvknummer.Text.Trim(), sBerichtsoort, sBestandsnaamSBRManager)
    End Sub

    ''' <summary>
    ''' The report of the active declaration's lines; bMetAkkoord adds the client's approval lines.
    ''' </summary>
    Private Sub OpenrapportHuidig(bMetAkkoord As Boolean)

        If iActieveOpgaaf = 0 Then Exit Sub
        If CheckOpslaan() = False Then Exit Sub

        Dim sTijdvak As String = PMmisc.GetValueFromSelectedRow(currentOpgaafDataRow, "TijdvakOmschrijving").ToString
        Dim sCriteria As String = "Naam : " & pub_sBedrijfsNaam & Environment.NewLine &
                                  "OB-nummer : " & txtOpgaafOmzetbelastingnummer.Text & Environment.NewLine &
                                  "Periode : " & Format(txtOpgaafBegindatum.SelectedDate, "dd-MM-yyyy") & " t/m " & Format(txtOpgaafEinddatum.SelectedDate, "dd-MM-yyyy")

        Dim reportparams As New List(Of Microsoft.Reporting.WinForms.ReportParameter)
        reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Titel", "Opgaaf ICP " & _opgaafYear.ToString & " - " & sTijdvak.ToLower, False))
        reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("Aanmaakdatum", Today.ToString("dd-MM-yyyy"), False))
        reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("UserID", Application.PersoneelsID, False))
        reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("CriteriaString", sCriteria, False))
        reportparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("MetAkkoord", CStr(bMetAkkoord), False))

        PMfuncties.GenereerRapportInFrmReport(PMdb, "tblICP", "dsICP_tblICP", "rptICP", reportparams, WindowState.Normal, "", virtualPMdtICPMeervoudig)

    End Sub

#End Region

End Class
