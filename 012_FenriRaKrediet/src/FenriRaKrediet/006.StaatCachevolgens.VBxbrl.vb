' Reads ledger balances for report elements through PMacc, manages the client/report list, and
' moves report data between the form, the PMdsXbrl data set and the Data column of
' tblXbrlRapportage. Selecting a report reads its stored XML into the data set and then onto the
' form; if nothing was stored yet, it imports data and saves straight away. Saving runs the other
' way: form to data tables, data tables to XML, XML to the record. The methods share the window's
' state (iActieveRapportage, iActieveRelatieID, bVerzonden, bVorigePeriode), so the order of the
' setup steps in lvwKlanten_SelectionChanged matters.
Imports FenriRaKrediet.PMxbrlDeclaraties
Imports BRANODEX.Controls
Imports BRANODEX.Accountancy
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Controls
Imports System.IO
Imports BRANODEX.Teksten
Imports BRANODEX.DirectoriesNames
Imports FenriRaKrediet.CustomFunctions
Imports BRANODEX.Configuration

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window

#Region "Functies voor retrieval van 'PakBasisCache' van XBRL en het vullen van de velden/controls en/of datatables"
    ''' <summary>
    ''' Returns the rounded balance for one element as text, or "" when the element has no subcodes,
    ''' the period arguments are incomplete, or no balance could be read. It passes True to
    ''' HaalTordeLixArgs, so the previous year and period are used while bVorigePeriode is set.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixElement(sElement As String) As String
        Dim sSubcodes As String = HaalSubcodesVanElement(sElement)
        If sSubcodes = "" Then
            Return ""
        End If
        Dim iRelatieID, iJaar, iPeriode As Integer
        If Not HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, True) Then
            Return ""
        End If
        Dim sSaldo As String = ""
        Dim dSaldo As Double = 0
        Dim sSubcodesAftrekken As String = ""
        Dim iOmrekenfactor As Integer = 1
        Dim iSoortTelling As SoortTelling = Nothing
        ' Leaves the defaults in place when the element row is missing, so the factor stays 1 and
        ' SoortTelling stays Nothing.
        HaalSubcodeGegevensVanElement(sElement, sSubcodesAftrekken, iOmrekenfactor, iSoortTelling)
        ' A value such as "20410;30000" becomes two subcodes, and each is queried in the
        ' per-subcode branch below.
        Dim arrSubcodes() As String = Split(sSubcodes, ";")
        Dim arrSubcodesAftrekken() As String = Nothing
        If sSubcodesAftrekken <> "" Then
            arrSubcodesAftrekken = Split(sSubcodesAftrekken, ";")
        End If
        ' The enum is tested as a Boolean, so any nonzero SoortTelling takes the per-subcode path;
        ' the Nothing default (zero) takes the single combined call.
        If iSoortTelling Then
            ' Resets dtDetails so no table from an earlier call is left over before the
            ' per-subcode calls run.
            If Not PMacc.dtDetails Is Nothing Then
                PMacc.dtDetails.Dispose()
                PMacc.dtDetails = Nothing
            End If

            dSaldo = 0
            Dim iTeller As Integer = 0

            ' Each subcode is queried on its own. Only the listed subcodes pass the SoortTelling
            ' on; the rest pass Nothing. A failing subcode is skipped without stopping the loop.
            For Each Subcode As String In arrSubcodes
                Select Case Subcode
                    Case "20410", "20420", "20510", "20910", "20920", "20930", "20940", "20950", "20960", "300370", "20370"
                        Try
                            'Van deze grootboekrekeningen 'SoortTelling' toepassen op detailniveau.
                            dSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {Subcode}, arrSubcodesAftrekken, RBE.Real, True, 0, iSoortTelling, True)
                            iTeller += 1
                        Catch ne As NoDataException
                            'Doe niets
                        Catch ex As Exception
                            'Doe niets
                        End Try
                    Case Else
                        Try
                            dSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {Subcode}, arrSubcodesAftrekken, RBE.Real, True, 0, Nothing, True)
                            iTeller += 1
                        Catch ne As NoDataException
                            'Doe niets
                        Catch ex As Exception
                            'Doe niets
                        End Try
                End Select
            Next
            ' iTeller counts successful calls, so "" (no data) stays distinct from "0". Example:
            ' dSaldo 1234.56 with factor -1 gives Format(-1234.56, "0") = "-1235".
            If iTeller = 0 Then
                sSaldo = ""
            Else
                sSaldo = Format(dSaldo * iOmrekenfactor, "0")
            End If
        Else
            ' All subcodes go in one call with the last argument False; any failure turns the
            ' whole result into "".
            Try
                'Alle grootboekrekeningen centraal bij elkaar. Er wordt hier geen onderscheid gemaakt op detailniveau.
                dSaldo = PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, arrSubcodes, arrSubcodesAftrekken, RBE.Real, True, 0, Nothing, False)
                sSaldo = Format(dSaldo * iOmrekenfactor, "0")
            Catch ne As NoDataException
                sSaldo = ""
            Catch ex As Exception
                sSaldo = ""
            End Try
        End If

        Return sSaldo
    End Function
    ''' <summary>
    ''' Reads a balance for a raw subcode list rather than an element. It always uses the current
    ''' period (False) and applies no factor and no subtract codes.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixSubcodes(sSubcodes As String) As String
        If sSubcodes = "" Then
            Return ""
        End If
        Dim iRelatieID, iJaar, iPeriode As Integer
        If Not HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, False) Then
            Return ""
        End If
        Dim sSaldo As String = ""
        Dim arrSubcodes() As String = Split(sSubcodes, ";")
        Try
            sSaldo = Format(PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, arrSubcodes, True), "0")
        Catch ne As NoDataException
            sSaldo = ""
        Catch ex As Exception
            sSaldo = ""
        End Try

        Return sSaldo
    End Function
    ''' <summary>
    ''' Fills the three ByRef values from window state. The previous period is used only when the
    ''' caller asks for it and bVorigePeriode is set. Returns False if any value is 0, and callers
    ''' then return "".
    ''' </summary>
    Private Function HaalTordeLixArgs(ByRef iRelatieID As Integer, ByRef iJaar As Integer, ByRef iPeriode As Integer, Optional bExplicietVorigePeriodeIndienVorigePeriode As Boolean = False) As Boolean
        iRelatieID = iActieveRelatieID
        iJaar = iTordeLixJaar
        iPeriode = iTordeLixPeriode
        If bExplicietVorigePeriodeIndienVorigePeriode And bVorigePeriode Then
            iJaar = iTordeLixJaarVorig
            iPeriode = iTordeLixPeriodeVorig
        End If
        If iRelatieID = 0 Or iJaar = 0 Or iPeriode = 0 Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Looks up the element's row in PMdtElementen with a DataTable filter on ID. When there are
    ''' duplicates, the first row wins. An unknown element gives "".
    ''' </summary>
    Private Function HaalSubcodesVanElement(sElement As String) As String
        Dim drRows() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        If drRows.Count = 0 Then
            Return ""
        End If
        Return drRows.First.Item("Subcodes").ToString
    End Function
    ''' <summary>
    ''' Overwrites the ByRef values only when a row is found. An empty or non-numeric Omrekenfactor
    ''' leaves the caller's value unchanged (the exception is swallowed). Unknown SoortTelling text
    ''' also leaves it unchanged.
    ''' </summary>
    Private Sub HaalSubcodeGegevensVanElement(sElement As String, ByRef sSubcodesAf As String, ByRef iOmrekenfactor As Integer, ByRef iSoortTelling As SoortTelling)
        Dim drRows() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        If drRows.Count <> 0 Then
            Dim dr As DataRow = drRows.First
            sSubcodesAf = dr.Item("SubcodesNegeren").ToString
            Try
                iOmrekenfactor = CType(dr.Item("Omrekenfactor").ToString, Integer)
            Catch ex As Exception
            End Try
            Try
                Dim sSoortTelling As String = dr.Item("SoortTelling").ToString
                If sSoortTelling <> "" Then
                    Select Case sSoortTelling
                        Case "PositiefIndividueel"
                            iSoortTelling = SoortTelling.PositiefIndividueel
                        Case "PositiefGroep"
                            iSoortTelling = SoortTelling.PositiefGroep
                        Case "NegatiefIndividueel"
                            iSoortTelling = SoortTelling.NegatiefIndividueel
                        Case "NegatiefGroep"
                            iSoortTelling = SoortTelling.NegatiefGroep
                    End Select
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
#End Region
#Region "Afhandeling klantenlijst"
    ''' <summary>
    ''' Wanneer 'Toon alle' wordt aangevinkt
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub chkToonAlle_Click(sender As Object, e As RoutedEventArgs)
        ' Without an active report, the list is just refilled with the new filter.
        If iActieveRapportage <> 0 Then
            ' The handler is shared by the filter radio buttons, so sender is cast.
            ' bKeuzeVerzonden marks a click on the 'sent' option.
            Dim rb As RadioButton = CType(sender, RadioButton)
            Dim bKeuzeVerzonden As Boolean = False
            If rb.Name = chkToonVerzonden.Name Then bKeuzeVerzonden = True
            Try
                ' The 'all' option is off, the active report is sent, and the user picked 'not
                ' sent'. The report cannot stay visible, so it is closed without a save prompt.
                If chkToonAlle.IsChecked = False And bVerzonden And bKeuzeVerzonden = False Then
                    VulKlantenLijst(False, False)
                Else
                    ' And binds tighter than Or, so this reads (sent And chose sent) Or (not sent
                    ' And chose not sent): the report still matches the filter and is kept.
                    If bVerzonden And bKeuzeVerzonden Or Not bVerzonden And Not bKeuzeVerzonden Then
                        VulKlantenLijst(True, False)
                    Else
                        ' Otherwise the report falls outside the new filter and is closed after a
                        ' save prompt. On Cancel after choosing 'sent', the filter reverts to
                        ' 'all' and the report stays shown.
                        If Not VulKlantenLijst(False, True) Then 'Gebruiker annuleert
                            If bKeuzeVerzonden Then
                                chkToonAlle.IsChecked = True
                                VulKlantenLijst(True, False)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        Else
            VulKlantenLijst(False, False)
        End If
    End Sub
    ''' <summary>
    ''' With bRapportageTonen False, the active report is closed (optionally after a save prompt)
    ''' and the tabs are hidden. With True, the report stays and is reselected in the refreshed
    ''' list. Returns False only when the user cancels the prompt.
    ''' </summary>
    Private Function VulKlantenLijst(bRapportageTonen As Boolean, bOpslaanVraag As Boolean) As Boolean
        Dim bReturnValue As Boolean = True
        If bRapportageTonen = False Then
            If bOpslaanVraag Then
                If CheckOpslaan() = False Then
                    bReturnValue = False
                    ' Exit Function returns the function's implicit result, which is still its
                    ' default False; this is what tells the caller about the cancel.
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
        Dim sWhere As String = ""
        ' With neither 'sent' nor 'not sent' checked, no Verzonden condition is added and all
        ' reports for the year are listed.
        If chkToonVerzonden.IsChecked Then
            sWhere = " AND Verzonden=1"
        Else
            If chkToonNietVerzonden.IsChecked Then
                sWhere = " AND Verzonden=0"
            End If
        End If

        Dim sSql As String = PMfuncties.HaalSqlVullenKlantenLijst(iRapportageJaar, sBerichtsoort, sWhere)
        Dim dt As DataTable = New DataTable
        PMdb.GetData(sSql, dt)
        ' The handler is detached while the DataContext and selection change. Otherwise rebinding
        ' would raise SelectionChanged and start a load or a save prompt. It is reattached below.
        RemoveHandler lvwKlanten.SelectionChanged, AddressOf lvwKlanten_SelectionChanged
        lvwKlanten.DataContext = dt
        If bRapportageTonen = False Then
            lvwKlanten.SelectedIndex = -1
            bVerzonden = True
        Else
            Try
                bVerzonden = CheckVerzonden(True)
                PMmisc.SelectDataRowInListView(lvwKlanten, "RapportID", iActieveRapportage)
                ' If the report is not in the filtered list, SelectedIndex is -1 and Items.Item
                ' throws. The Catch swallows that and leaves nothing selected.
                lvwKlanten.ScrollIntoView(lvwKlanten.Items.Item(lvwKlanten.SelectedIndex))
            Catch ex As Exception
            End Try
        End If
        AddHandler lvwKlanten.SelectionChanged, AddressOf lvwKlanten_SelectionChanged
        ZichtbaarheidRapportageVerzenden()

        Return bReturnValue
    End Function
    Private Sub lvwKlanten_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' Clicking the report that is already active does nothing.
        If iActieveRapportage <> 0 Then
            Dim iRapportageIDnw As Integer = 0
            Try
                iRapportageIDnw = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RapportID"), Integer)
            Catch ex As Exception
            End Try
            If iRapportageIDnw = iActieveRapportage Then
                Exit Sub
            End If
        End If
        ' AndAlso makes CheckOpslaan (and its dialog) run only for unsent reports. A Cancel puts
        ' the previous selection back.
        If Not CheckVerzonden(True) AndAlso Not CheckOpslaan() Then
            'Oude waarde terughalen
            PMmisc.SelectDataRowInListView(lvwKlanten, "RapportID", iActieveRapportage)
            lvwKlanten.ScrollIntoView(lvwKlanten.Items.Item(lvwKlanten.SelectedIndex))
            Exit Sub
        End If
        Try
            iActieveRapportage = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RapportID"), Integer)
            iActieveRelatieID = CType(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RelatieID"), Integer)
            ' The flags are read from the database before the visibility helpers run, because
            ' those helpers and the checkbox below depend on them.
            bVorigePeriodeOpnemen = CType(PMdb.GetValue("VorigePeriodeOpnemen", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True), Boolean)
            bGecontroleerd = CType(PMdb.GetValue("Gecontroleerd", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False), Boolean)
            bVerzonden = CheckVerzonden()
            tbCtrl.Visibility = Visibility.Visible
            chkVorigePeriodeOpnemen.Visibility = Visibility.Visible
            txtInfoVorigePeriodeOpnemen.Visibility = Visibility.Visible
            ZichtbaarheidGrids()
            ' Each newly selected report starts on the current period. HaalTordeLixArgs and
            ' OpslaanDataVanFormulierInDataTables branch on this flag.
            bVorigePeriode = False
            chkBalansHuidige.IsChecked = True 'Altijd de huidige balans tonen wanneer een nieuwe rapportage wordt geselecteerd
            chkWenvHuidige.IsChecked = True 'Altijd de huidige W&V tonen wanneer een nieuwe rapportage wordt geselecteerd
            ZichtbaarheidTabbladenVorigePeriode()
            chkVorigePeriodeOpnemen.IsChecked = bVorigePeriodeOpnemen
            ZichtbaarheidStackpanelVorigePeriode()
            ZichtbaarheidRapportageVerzenden()
            ' Order matters. The stored XML is loaded into the data set and shown first. Only when
            ' no XML existed is data imported and immediately written back, so the record holds
            ' data the next time it is opened.
            Dim bDataAanwezig As Boolean = InlezenDataXML(iActieveRapportage)
            InlezenDataOpFormulierUitDataTables()
            If Not bDataAanwezig Then
                'BELANGRIJK!
                ImportRecordEnOfTordeLix(False)
                OpslaanDataVanFormulierInDataTables()
                OpslaanDataXML(iActieveRapportage)
            End If
            Try
                'ook de windowheader subtitle vullen met de bedrijfsnaam
                Dim sBedrijfsNaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "BedrijfsNaam").ToString
                Dim sKlantNr As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "KlantNr").ToString
                txtInfoBedrijf.Text = sBedrijfsNaam
                pmWindowHeader.SubTitle = sBedrijfsNaam & " - " & sKlantNr

            Catch ex As Exception
                txtInfoBedrijf.Text = ""
                pmWindowHeader.SubTitle = ""
            End Try
        Catch ex As Exception
            ' Clears any wait cursor left by the failed load and returns the window to the state
            ' with no report selected.
            Mouse.OverrideCursor = Nothing
            VulKlantenLijst(False, False)
            PMmisc.Information("De rapportage kon niet worden ingelezen." & Environment.NewLine & Environment.NewLine & ex.Message, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the sent flag from the selected list row, or from the database for the active report
    ''' when bDatabase is True. Any failure, including no selection, yields False.
    ''' </summary>
    Private Function CheckVerzonden(Optional bDatabase As Boolean = False) As Boolean
        Try
            If Not bDatabase Then
                Return PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "Verzonden")
            Else
                Return PMdb.GetValue("Verzonden", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True)
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' True means the caller may continue: Yes saves first, and No discards changes. Only Cancel
    ''' returns False. With no active report, nothing is asked.
    ''' </summary>
    Private Function CheckOpslaan() As Boolean
        Dim bResult As Boolean = True
        If iActieveRapportage <> 0 Then 'Alleen wanneer er een rapportage actief is
            'Opslaan vragen
            Dim buttons As MessageBoxButton = MessageBoxButton.YesNoCancel
            Dim sMsg As String = "Wilt u de huidige rapportage opslaan?" & Environment.NewLine & Environment.NewLine _
                & "Indien u voor 'Nee' kiest gaan alle gewijzigde gegevens, nadat u de laatste keer heeft opgeslagen, verloren."
            Dim answer As MessageBoxResult = PMmisc.Question(sMsg, buttons, Me)

            Select Case answer
                Case MessageBoxResult.Yes
                    'Opslaan
                    OpslaanDataVanFormulierInDataTables()
                    OpslaanDataXML(iActieveRapportage)
                Case MessageBoxResult.Cancel
                    bResult = False
            End Select
        End If
        Return bResult
    End Function
    ''' <summary>
    ''' The data set is cleared first so tables from the previous report do not remain. An empty
    ''' Data column returns False, which makes the caller import fresh data.
    ''' </summary>
    Private Function InlezenDataXML(iRapportID As Integer) As Boolean
        Dim bReturnValue As Boolean = True

        Dim sXml As String = CType(PMdb.GetValue("Data", "tblXbrlRapportage", "RapportID=" & iRapportID, ""), String)
        Mouse.OverrideCursor = Cursors.Wait
        OpschonenDataSet()
        If sXml <> "" Then
            Dim sr As New StringReader(sXml)
            ' With IgnoreSchema, only data that fits the data set's existing tables and columns is
            ' read; the rest of the XML is dropped.
            PMdsXbrl.ReadXml(sr, XmlReadMode.IgnoreSchema)
        Else
            bReturnValue = False
        End If
        PMmisc.DoEvents()
        Mouse.OverrideCursor = Nothing
        Return bReturnValue
    End Function
    Private Sub OpslaanDataXML(iRapportID As Integer)
        Mouse.OverrideCursor = Cursors.Wait
        ' Works on a copy, so removing columns here does not change the data set the form is
        ' using.
        Dim ds As DataSet = PMdsXbrl.Copy()
        'Opschonen kolommen
        Try
            For Each dt As DataTable In ds.Tables
                If dt.Columns.Contains("______") Then
                    dt.Columns.Remove("______")
                End If
            Next
        Catch ex As Exception
        End Try

        Dim sw As New StringWriter()
        ' Written without schema, matching the IgnoreSchema read in InlezenDataXML.
        ds.WriteXml(sw, XmlWriteMode.IgnoreSchema)
        Dim sXml As String = sw.ToString
        If Not ds Is Nothing Then
            ds.Dispose()
        End If
        Dim ht As New Hashtable
        Dim htWhere As New Hashtable
        htWhere.Add("RapportID", iRapportID)
        ht.Add("Data", sXml)
        'Overige velden
        ht.Add("VorigePeriodeOpnemen", bVorigePeriodeOpnemen)
        ht.Add("Gecontroleerd", bGecontroleerd)
        ' Data and both flags are written together into the single row for this RapportID.
        PMdb.UpdateRecords("tblXbrlRapportage", ht, htWhere)
        Mouse.OverrideCursor = Nothing
    End Sub
#End Region
#Region "Afhandeling inlezen & opslaan data per veld/record"
    ''' <summary>
    ''' Pushes every data table onto its tab (False = read direction). DoEvents between steps lets
    ''' the progress window repaint its step text.
    ''' </summary>
    Private Sub InlezenDataOpFormulierUitDataTables()
        Mouse.OverrideCursor = Cursors.Wait
        Dim frmInfo As New frmMsgBox
        frmInfo.txtMsg.Text = "Ophalen van data..."
        frmInfo.txtProcedureInfo.Text = "De applicatie haalt alle data op van de geselecteerde rapportage. Een ogenblik geduld s.v.p."
        frmInfo.Show()
        PMmisc.DoEvents()
        DataAfhandelingKrediet(False)
        PMmisc.DoEvents()
        frmInfo.txtMsg.Text = "Ophalen data " & sAlgemeen.ToLower() & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdAlgemeen, False, False)
        PMmisc.DoEvents()
        frmInfo.txtMsg.Text = "Ophalen data " & sBalans.ToLower() & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans, False, False)
        PMmisc.DoEvents()
        frmInfo.txtMsg.Text = "Ophalen data " & sWenv.ToLower() & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv, False, False)
        PMmisc.DoEvents()
        frmInfo.txtMsg.Text = "Ophalen data " & sGrondslagen.ToLower() & "..."
        PMmisc.DoEvents()
        DataAfhandelingExpanderTabBladen(False, virtualPMdtGrondslagen, stpGrondslagen)
        PMmisc.DoEvents()
        frmInfo.txtMsg.Text = "Ophalen data " & sToelichtingBalans.ToLower() & "..."
        PMmisc.DoEvents()
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingBalans, stpToelichtingBalans)
        ' The balance notes table feeds both the expander panel and the two popup grids, so all
        ' three are filled from it.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansGestortEnOpgevraagdKapitaal, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAndereWettelijkeReserves, False, False)
        PMmisc.DoEvents()
        frmInfo.txtMsg.Text = "Ophalen data " & sToelichtingWenv.ToLower() & "..."
        PMmisc.DoEvents()
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        PMmisc.DoEvents()
        frmInfo.txtMsg.Text = "Ophalen data " & sOverigeToelichtingen.ToLower() & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, False, False)
        PMmisc.DoEvents()
        frmInfo.txtMsg.Text = "Ophalen data " & sOverigeGegevens.ToLower() & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeGegevens, grdOverigeGegevens, False, False)
        PMmisc.DoEvents()
        frmInfo.Close()
        Mouse.OverrideCursor = Nothing
    End Sub
    ''' <summary>
    ''' Mirror of the read routine (True = write direction), without per-step messages.
    ''' </summary>
    Private Sub OpslaanDataVanFormulierInDataTables()
        Mouse.OverrideCursor = Cursors.Wait
        Dim frmInfo As New frmMsgBox
        frmInfo.txtMsg.Text = "Opslaan van data..."
        frmInfo.txtProcedureInfo.Text = "De applicatie slaat alle data op van de betreffende rapportage. Een ogenblik geduld s.v.p."
        frmInfo.Show()
        PMmisc.DoEvents()
        DataAfhandelingKrediet(True)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdAlgemeen, False, False)
        ' The balance and W&V grids show either period. Their content goes into the
        ' previous-period tables while that period is shown, and into the current tables
        ' otherwise.
        If bVorigePeriode Then
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalansVorigePeriode, grdBalans, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenvVorigePeriode, grdWenv, False, False)
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, False, False)
        End If
        DataAfhandelingExpanderTabBladen(True, virtualPMdtGrondslagen, stpGrondslagen)
        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingBalans, stpToelichtingBalans)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansGestortEnOpgevraagdKapitaal, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAndereWettelijkeReserves, False, False)
        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeGegevens, grdOverigeGegevens, False, False)
        PMmisc.DoEvents()
        frmInfo.Close()
        Mouse.OverrideCursor = Nothing
    End Sub
#End Region
End Class
End Namespace
