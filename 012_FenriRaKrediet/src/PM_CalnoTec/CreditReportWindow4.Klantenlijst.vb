' Drives the customer list of the report window. The radio-button filters decide which reports the
' list shows, and picking a row loads that report into the form. The open report is held in shared
' fields: iActieveRapportage (0 means none is open), iActieveRelatieID and bVerzonden. Before the
' user leaves an open report, CheckOpslaan may ask whether to save it. Saving copies the form into
' the PMdsXbrl tables and writes them as XML into the Data column of tblXbrlRapportage. Opening a
' report reads that XML back, or builds and stores it at once when none exists.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow4
#Region " Klantenlijst "

  ''' <summary>
  ''' Handles the three filter buttons. The cases decide whether the open report stays selected,
  ''' depending on whether the new filter still lists it.
  ''' </summary>
  Private Sub chkToonAlle_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
    If iActieveRapportage = 0 Then
      VulKlantenLijst(False, False)
      Exit Sub
    End If

    Dim rb As RadioButton = CType(sender, RadioButton)
    ' True only when the "Verzonden" button was clicked.
    Dim bSelectieRapportageVerzonden = rb.Name = chkToonVerzonden.Name

    Try
      Select Case True
        ' A sent report would drop out of the "not sent" list, so the list is refilled with no
        ' report open and no save question.
        Case bVerzonden And Not bSelectieRapportageVerzonden And Not chkToonAlle.IsChecked
          VulKlantenLijst(False, False)
        ' Keeps the open report selected when the new filter still contains it: a sent report
        ' under "all" or "sent", or an unsent report under "all" or "not sent".
        Case bVerzonden And chkToonAlle.IsChecked.GetValueOrDefault(), bVerzonden And bSelectieRapportageVerzonden Or Not bVerzonden And Not bSelectieRapportageVerzonden
          VulKlantenLijst(True, False)
        ' Reached only for an unsent open report when "sent" is clicked. The user may save first;
        ' on Cancel the filter falls back to "all", so the report stays listed and selected.
        Case Else
          If Not VulKlantenLijst(False, True) Then
            'Reset het radiobuttonkeuzerondje weer op 'alle'
            If bSelectieRapportageVerzonden Then
              chkToonAlle.IsChecked = True
              VulKlantenLijst(True, False)
            End If
          End If
      End Select
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Returns False only when the save question is cancelled, and then leaves the list as it was.
  ''' With bRapportageTonen False the open report is closed; with True the list is refilled and the
  ''' open report is selected again.
  ''' </summary>
  Private Function VulKlantenLijst(ByVal bRapportageTonen As Boolean, ByVal bOpslaanVraag As Boolean) As Boolean
    VulKlantenLijst = True
    If bRapportageTonen = False Then
      If bOpslaanVraag Then
        If CheckOpslaan() = False Then
          VulKlantenLijst = False
          Exit Function
        End If
      End If

      OpschonenDataSet()
      iActieveRapportage = 0
      tbCtrl.Visibility = Visibility.Hidden
      pmWindowHeader.SubTitle = ""

      chkVorigePeriodeOpnemen.Visibility = Visibility.Hidden
      txtInfoVorigePeriodeOpnemen.Visibility = Visibility.Hidden

      bVerzonden = True
    End If

    ' With "all" checked no clause is added, so every report of the year and message type is
    ' listed.
    Dim sZichtbaarheidRapportsoort As String = ""
    If chkToonVerzonden.IsChecked = True Then
      sZichtbaarheidRapportsoort = " AND Verzonden=1"
    ElseIf chkToonNietVerzonden.IsChecked = True Then
      sZichtbaarheidRapportsoort = " AND Verzonden=0"
    End If

    'maken nieuwe methode voor vullen opgebouwd xbrl-klantenlijst. SQL voor vullen zit nu in methode haalsql in clsfuncties.xbrfunctieis
    'hetzelfde sql wordt gebruikt voor vullen vanuit PMxbrl, maar zonder weergave veld verzonden dus diverse aanpassingen in proc ook voor opbouw velden op klantenscherm
    Dim sSQL As String = PMfuncties.HaalSqlVullenKlantenLijst(iRapportageJaar, sBerichtsoort, sZichtbaarheidRapportsoort)

    Dim dt As New DataTable
    _database.GetData(sSQL, dt)

    ' The handler is detached while the list is rebound and reselected. This stops these changes
    ' made by the code from loading a report or raising the save question.
    RemoveHandler lvwKlanten.SelectionChanged, AddressOf Me.lvwKlanten_SelectionChanged
    lvwKlanten.DataContext = dt
    If bRapportageTonen = False Then
      lvwKlanten.SelectedIndex = -1
      bVerzonden = True
    Else
      ' Errors while reselecting or scrolling, for example when no row ends up selected, are
      ' ignored.
      Try
        bVerzonden = CheckVerzonden(True)
        PMmisc.SelectDataRowInListView(lvwKlanten, "RapportID", iActieveRapportage)
        lvwKlanten.ScrollIntoView(lvwKlanten.Items(lvwKlanten.SelectedIndex))
      Catch ex As Exception
      End Try
    End If
    AddHandler lvwKlanten.SelectionChanged, AddressOf Me.lvwKlanten_SelectionChanged

    ZichtbaarheidRapportageVerzenden()
  End Function

  Private Sub lvwKlanten_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
    ' A row whose RapportID equals the open report is a reselection, not a switch, so nothing is
    ' reloaded.
    If Not (iActieveRapportage = 0) Then
      Dim iActieveRapportageTemp As Integer = 0
      Try
        iActieveRapportageTemp = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RapportID"))
      Catch ex As Exception
      End Try
      If iActieveRapportageTemp = iActieveRapportage Then
        'Dit uitzoeken omdat geselecteerde klant vanuit menu 'klant' kan worden teruggeselecteerd
        Exit Sub
      End If
    End If

    ' Only an unsent report gets the save question. On Cancel the previous row is selected again
    ' and the new report is not loaded.
    If CheckVerzonden(True) = False AndAlso CheckOpslaan() = False Then
      PMmisc.SelectDataRowInListView(lvwKlanten, "RapportID", iActieveRapportage)
      lvwKlanten.ScrollIntoView(lvwKlanten.Items(lvwKlanten.SelectedIndex))
      Exit Sub
    End If

    Try
      iActieveRapportage = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RapportID"))
      iActieveRelatieID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RelatieID"))
      ' Both flags are read from tblXbrlRapportage and written back there by OpslaanDataXML.
      bVorigePeriodeOpnemen = CBool(_database.GetValue("VorigePeriodeOpnemen", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True))
      bGecontroleerd = CBool(_database.GetValue("Gecontroleerd", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False))
      bVerzonden = CheckVerzonden()

      tbCtrl.Visibility = Visibility.Visible
      chkVorigePeriodeOpnemen.Visibility = Visibility.Visible
      txtInfoVorigePeriodeOpnemen.Visibility = Visibility.Visible

      chkAlgemeenVestigingsAdres.IsChecked = True
      ZichtbaarheidGrids()

      ' The period is reset to the current one before the tabs are set up. HaalTordeLixArgs
      ' reads bVorigePeriode.
      bVorigePeriode = False
      chkBalansHuidige.IsChecked = True
      chkWenvHuidige.IsChecked = True
      ZichtbaarheidTabbladenVorigePeriode()

      chkVorigePeriodeOpnemen.IsChecked = bVorigePeriodeOpnemen
      ZichtbaarheidStackpanelVorigePeriode()

      ZichtbaarheidRapportageVerzenden()

      ' A report with no stored XML is filled by ImportRecordEnOfTordeLix and stored at once.
      ' The next time it is opened, it is read from XML.
      Dim bXmlGelezen As Boolean = InlezenDataXML(iActieveRapportage)
      InlezenDataOpFormulierUitDataTables()
      If bXmlGelezen = False Then
        ImportRecordEnOfTordeLix(False)
        OpslaanDataVanFormulierInDataTables()
        OpslaanDataXML(iActieveRapportage)
      End If

      Try
        Dim sBedrijfsNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "BedrijfsNaam").ToString
        Dim sKlantNr As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "KlantNr").ToString
        txtInfoBedrijf.Text = sBedrijfsNaam
        pmWindowHeader.SubTitle = sBedrijfsNaam & " - " & sKlantNr
      Catch ex As Exception
        txtInfoBedrijf.Text = ""
        pmWindowHeader.SubTitle = ""
      End Try
    Catch ex As Exception
      ' Any failure while loading clears the wait cursor, which InlezenDataXML may have left set.
      ' It then falls back to the list with no report open.
      Mouse.OverrideCursor = Nothing
      Try
        VulKlantenLijst(False, False)
      Catch
      End Try
    End Try
  End Sub

  ''' <summary>
  ''' By default reads the sent flag from the selected list row. With bDatabase True it reads the
  ''' flag for the open report from the database instead. Any error counts as not sent.
  ''' </summary>
  Private Function CheckVerzonden(Optional ByVal bDatabase As Boolean = False) As Boolean
    Try
      If Not bDatabase Then
        Return CBool(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "Verzonden"))
      Else
        Return CBool(_database.GetValue("Verzonden", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True))
      End If
    Catch ex As Exception
      Return False
    End Try
  End Function

  ''' <summary>
  ''' True means the pending action may go on. With no report open nothing is asked. Yes saves the
  ''' form and the XML first, No goes on and drops unsaved changes, and Cancel returns False.
  ''' </summary>
  Private Function CheckOpslaan() As Boolean
    'Return False --> Huidige reeks acties annuleren
    Dim bReeksActies As Boolean = True

    If iActieveRapportage = 0 Then
      Return bReeksActies
    End If

    Dim sMessage As String = "Wilt u de huidige rapportage opslaan?" + Environment.NewLine + Environment.NewLine + "Indien u voor 'Nee' kiest gaan alle gewijzigde gegevens, nadat u de laatste keer heeft opgeslagen, verloren."
    Dim bxMessageBoxButton As MessageBoxButton = MessageBoxButton.YesNoCancel
    Dim oResult As MessageBoxResult = PMmisc.Question(sMessage, bxMessageBoxButton, Me)
    Select Case oResult
      Case MessageBoxResult.No
        'Geen opslaan dus reeks acties = True
      Case MessageBoxResult.Yes
        ' The form has to be copied into the data tables before they are serialised, or the XML
        ' would miss the latest edits.
        OpslaanDataVanFormulierInDataTables()
        OpslaanDataXML(iActieveRapportage)
      Case MessageBoxResult.Cancel
        bReeksActies = False
    End Select

    Return bReeksActies
  End Function
#End Region

#Region "Gegevens opslaan en inlezen in xml"
  ''' <summary>
  ''' Returns False when the Data column is empty. The dataset has already been cleared by then, so
  ''' the caller must fill the form from another source.
  ''' </summary>
  Private Function InlezenDataXML(ByVal iRapportID As Integer) As Boolean
    InlezenDataXML = True
    Dim sData As String = CStr(_database.GetValue("Data", "tblXbrlRapportage", "RapportID=" & iRapportID, ""))

    'Zeer belangrijk voor schermverversing bij wisselen van klant
    Mouse.OverrideCursor = Cursors.Wait

    OpschonenDataSet()

    If Not (sData = "") Then
      Dim sr As StringReader = New StringReader(sData)
      ' The stored XML carries no schema, so it is read into the existing table layout of
      ' PMdsXbrl.
      PMdsXbrl.ReadXml(sr, XmlReadMode.IgnoreSchema)
    Else
      'Al aangemaakte xml bestaat niet of leeg
      InlezenDataXML = False
    End If
    PMmisc.DoEvents()

    Mouse.OverrideCursor = Nothing
  End Function

  Private Sub OpslaanDataXML(ByVal iRapportID As Integer)
    Mouse.OverrideCursor = Cursors.Wait

    ' The column is removed from a copy, so the live dataset keeps it while the stored XML leaves
    ' it out.
    Dim dsXML As DataSet = PMdsXbrl.Copy
    Try
      For Each dt As DataTable In dsXML.Tables
        If dt.Columns.Contains("______") Then dt.Columns.Remove("______")
      Next
    Catch ex As Exception
    End Try

    Dim sw As StringWriter = New StringWriter
    ' Written without a schema, to match the IgnoreSchema read in InlezenDataXML.
    dsXML.WriteXml(sw, XmlWriteMode.IgnoreSchema)

    Dim xmlIncomingData As String
    xmlIncomingData = sw.ToString

    If Not (dsXML Is Nothing) Then dsXML.Dispose()

    Dim Items As New Hashtable
    Dim Key As New Hashtable

    Key.Add("RapportID", iRapportID)
    Items.Add("Data", xmlIncomingData)
    Items.Add("VorigePeriodeOpnemen", bVorigePeriodeOpnemen)
    Items.Add("Gecontroleerd", bGecontroleerd)
    ' Updates the row for iRapportID with the XML and both flags. Those flags are reloaded from
    ' this row when the report is selected again.
    _database.UpdateRecords("tblXbrlRapportage", Items, Key)

    Mouse.OverrideCursor = Nothing
  End Sub
#End Region

End Class
End Namespace
