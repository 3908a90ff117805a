' Loads the list of reports for the chosen year into lvwKlanten, opens the report picked there,
' and moves that report's data between the database, the XML-backed dataset PMdsXbrl and the form
' controls. Picking a row first resolves the open report, either by confirming it is sent or by
' asking to save it. It then reads the report's stored XML into the dataset and copies the tables
' into the grids and checkboxes. When no XML is stored yet, it builds the Krediet record, captures
' the form's default contents and writes them as the first XML. Saving runs the other way:
' controls into the tables, then a copy of the dataset as XML into tblXbrlRapportage together with
' two flags. The methods share state through fields, above all iActieveRapportage, where 0 means
' no report is open, plus bVerzonden, bVorigePeriode, bVorigePeriodeOpnemen, bGecontroleerd and
' the TordeLix period fields.
Imports FenriRaKrediet.PMmisc
Imports BRANODEX.PMmisc
Imports FenriRaKrediet.PMdb
Imports BRANODEX.PMdb
Imports System.Data.SqlClient
Imports BRANODEX.CustomTextBoxHigh
Imports BRANODEX.CustomTextBoxMedium
Imports BRANODEX.CustomTextBoxSmall
Imports BRANODEX.CustomNumericUpDown
Imports BRANODEX.CustomPanelHighMediumSmall
Imports BRANODEX.CustomPanelHighMedium
Imports BRANODEX.CustomPanelSmall
Imports BRANODEX.CustomDockPanelOpmerkingen
Imports System.Xml
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input


Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits Window


#Region " Basis functies verblijf "

    ''' <summary>
    ''' Returns False only when the user cancels the save question, and in that case leaves the list
    ''' untouched. With bRapportageTonen False the list is loaded fresh and any open report is
    ''' closed first. With True the open report stays loaded, and its row is selected again after
    ''' the list is refilled.
    ''' </summary>
    Private Function VulKlantenLijst(bRapportageTonen As Boolean, bOpslaanVraag As Boolean) As Boolean

        VulKlantenLijst = True
        If Not bRapportageTonen Then
            If bOpslaanVraag Then
                ' CheckOpslaan asks nothing and returns True when no report is open, so the first
                ' load never shows the question.
                If Not CheckOpslaan() Then
                    VulKlantenLijst = False
                    Exit Function
                End If

            End If

            ' Closing the report clears the dataset and sets the id to 0. The next selection is
            ' then treated as a new report, and CheckOpslaan skips its question.
            OpschonenDataSet()

            iActieveRapportage = 0
            tbCtrl.Visibility = System.Windows.Visibility.Hidden
            pmWindowHeader.SubTitle = ""
            chkVorigePeriodeOpnemen.Visibility = System.Windows.Visibility.Hidden
            txtInfoVorigePeriodeOpnemen.Visibility = System.Windows.Visibility.Hidden

            ' No report is open at this point. The flag is set again after the refill at 73, so
            ' ZichtbaarheidRapportageVerzenden at the end sees the same value.
            bVerzonden = True


        End If


        ' SQL fragment for the list query: only sent reports, only unsent reports, or no filter
        ' when neither box is checked. If both boxes are checked, chkToonVerzonden wins because it
        ' is tested first.
        Dim sqlBerichtsoort As String = ""
        If chkToonVerzonden.IsChecked Then
            sqlBerichtsoort = " AND Verzonden=1"
        ElseIf chkToonNietVerzonden.IsChecked Then
            sqlBerichtsoort = " AND Verzonden=0"
        End If

        ' The list query is built from the report year, the message type field and the sent filter
        ' above.
        Dim sqlKlantLijst As String = PMfuncties.HaalSqlVullenKlantenLijst(iRapportageJaar, sBerichtsoort, sqlBerichtsoort)

        ' Data ophalen uit tabel
        Dim dtKlanten As New DataTable
        ' The result is bound as a fresh DataTable, so the previous rows and their selection are
        ' replaced.
        PMdb.GetData(sqlKlantLijst, dtKlanten)

        ' The handler is detached while the list is rebound and the selection is reset. Otherwise
        ' the rebinding would fire lvwKlanten_SelectionChanged, which could open a report or show
        ' the save question. It is attached again at 88, after the selection is settled.
        RemoveHandler lvwKlanten.SelectionChanged, AddressOf lvwKlanten_SelectionChanged
        lvwKlanten.DataContext = dtKlanten

        If bRapportageTonen = False Then        ' BIJ EERSTE INLADEN
            lvwKlanten.SelectedIndex = -1
            bVerzonden = True
        Else                                    ' NIET BIJ EERSTE INLADEN

            Try
                ' The sent flag is read from the database here, because the active row is not yet
                ' selected again in the new list and a read from the selected row would fail.
                bVerzonden = CheckVerzonden(True)

                ' Any exception in this block, for example when the active report is not in the
                ' filtered list, is swallowed. The handler below is still reattached.
                PMmisc.SelectDataRowInListView(lvwKlanten, "RapportID", CStr(iActieveRapportage))
                lvwKlanten.ScrollIntoView(lvwKlanten.Items(lvwKlanten.SelectedIndex))

            Catch ex As Exception

            End Try

        End If

        AddHandler lvwKlanten.SelectionChanged, AddressOf lvwKlanten_SelectionChanged


        ZichtbaarheidRapportageVerzenden()

    End Function

    ''' <summary>
    ''' Handles a new row choice. If the row already selected is the open report, the handler does
    ''' nothing. Otherwise the new report is opened, but only when the current report is sent or the
    ''' save question is not cancelled. On Cancel the open report's row is selected again. That
    ''' selection fires this handler a second time, and it exits at the id check.
    ''' </summary>
    Private Sub lvwKlanten_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)

        ' With no report open (id 0) the comparison is skipped and the chosen row is loaded
        ' directly.
        If iActieveRapportage <> 0 Then                                                                         ' BIJ NAVIGATIE NAAR ANDERE KLANT EEN GETOONDE KLANT OPNIEUW SELECTEREN ( NODIG BIJ OPSLAAN VRAAG)

            Dim iSelectedRapportId As Integer = 0

            Try
                ' When no row is selected the conversion throws and the id stays 0. Example:
                ' active id 12 and the selection cleared gives 0 ≠ 12, so the code goes on to the
                ' save check.
                iSelectedRapportId = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RapportID"))
            Catch ex As Exception

            End Try

            'Is de geselecteerde rij de actieve klant ?
            If iSelectedRapportId = iActieveRapportage Then Exit Sub

        End If


        ' CheckVerzonden(True) still looks up the report that is open now, because
        ' iActieveRapportage has not changed yet. Thanks to OrElse a sent report skips the save
        ' question, and CheckOpslaan runs only for an unsent one.
        If CheckVerzonden(True) OrElse CheckOpslaan() Then

            ' ------------------------------------------------
            ' NIEUWE KLANT INLADEN: vraag om informatie matrix:
            ' ------------------------------------------------


            Try

                ' The new id is set first because every later step keys on it. Any exception in
                ' this block resets the form to having no active report.
                iActieveRapportage = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RapportID"))
                ' The relation id comes from the same selected list row as the report id.
                iActieveRelatieID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "RelatieID"))

                ' Both flags are stored per report beside the XML, and OpslaanDataXML writes them
                ' back on every save.
                bVorigePeriodeOpnemen = CBool(PMdb.GetValue("VorigePeriodeOpnemen", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True))
                bGecontroleerd = CBool(PMdb.GetValue("Gecontroleerd", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, False))

                ' Without an argument the sent flag is read from the selected list row, which the
                ' list query filled.
                bVerzonden = CheckVerzonden()

                tbCtrl.Visibility = System.Windows.Visibility.Visible
                chkVorigePeriodeOpnemen.Visibility = System.Windows.Visibility.Visible
                txtInfoVorigePeriodeOpnemen.Visibility = System.Windows.Visibility.Visible

                ' The view is reset to the current period before loading. With bVorigePeriode
                ' False, OpslaanDataVanFormulierInDataTables writes the shared Balans and Wenv
                ' grids into the current-period tables.
                chkAlgemeenVestigingsAdres.IsChecked = True

                ZichtbaarheidGrids()

                bVorigePeriode = False

                chkBalansHuidige.IsChecked = True
                chkWenvHuidige.IsChecked = True
                ZichtbaarheidTabbladenVorigePeriode()

                ' The checkbox is set from the stored flag before its stack panel's visibility is
                ' worked out, so the panel matches the report being opened.
                chkVorigePeriodeOpnemen.IsChecked = bVorigePeriodeOpnemen
                ZichtbaarheidStackpanelVorigePeriode()

                ZichtbaarheidRapportageVerzenden()

                ' The dataset is emptied and refilled, even when no XML is stored. The form is
                ' filled next in both cases. With empty tables, each single-row tab gets a new
                ' default row.
                Dim bXMLOpgehaald As Boolean = InlezenDataXML(iActieveRapportage)
                InlezenDataOpFormulierUitDataTables()

                ' The order matters. The Krediet record must exist before the form contents are
                ' copied into the tables, and the tables must be filled before they are
                ' serialized. After this, the next opening finds XML and takes the other branch.
                If Not bXMLOpgehaald Then                                           ' Geen gegevens uit XML op kunnen halen ? (eerste keer rapportage opvragen, dan (nog) geen XML aanwezig)
                    ImportRecordEnOfTordeLix(False)                              ' Record in virtualPMdtKrediet aanmaken + kolom TordeLix vullen
                    OpslaanDataVanFormulierInDataTables()                           ' Gegevens van standaard formuliertekst in dataTable zetten
                    OpslaanDataXML(iActieveRapportage)                              ' Gegevens van dataTable omzetten naar XML
                End If

                Try
                    ' Name and number are for display only. A failure here blanks both texts but
                    ' keeps the report open.
                    Dim sBedrijfsnaam As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "BedrijfsNaam").ToString
                    Dim sKlantnummer As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "KlantNr").ToString

                    txtInfoBedrijf.Text = sBedrijfsnaam
                    pmWindowHeader.SubTitle = sBedrijfsnaam & " - " & sKlantnummer

                Catch ex As Exception
                    txtInfoBedrijf.Text = ""
                    pmWindowHeader.SubTitle = ""
                End Try

            Catch ex As Exception
                ' Every step the outer block calls can fail before it resets the wait cursor. The
                ' cursor is cleared here so the form does not stay busy, and the form returns to
                ' the state of no open report.
                Mouse.OverrideCursor = Nothing
                OpschonenDataSet()
                iActieveRapportage = 0
                tbCtrl.Visibility = System.Windows.Visibility.Hidden
                pmWindowHeader.SubTitle = ""
                chkVorigePeriodeOpnemen.Visibility = System.Windows.Visibility.Hidden
                txtInfoVorigePeriodeOpnemen.Visibility = System.Windows.Visibility.Hidden
            End Try


            Exit Sub

        Else

            ' reset voor klant met vraag om informatie matrix:
            ' ------------------------------------------------
            PMmisc.SelectDataRowInListView(lvwKlanten, "RapportID", CStr(iActieveRapportage))
            ' The selection on the line above fires this handler again. Because the selected id
            ' now equals iActieveRapportage, that second call exits at once.
            lvwKlanten.ScrollIntoView(lvwKlanten.Items(lvwKlanten.SelectedIndex))

        End If

    End Sub

    ''' <summary>
    ''' Reads the sent flag from the selected list row by default, or from tblXbrlRapportage for
    ''' iActieveRapportage when bDatabase is True. Any failure, such as no selection or a value that
    ''' cannot be converted, gives False. That counts as not sent, so the caller goes on to the save
    ''' question.
    ''' </summary>
    Private Function CheckVerzonden(Optional bDatabase As Boolean = False) As Boolean

        Dim bRet As Boolean

        Try

            If Not bDatabase Then
                bRet = CBool(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "Verzonden"))
            Else
                bRet = CBool(PMdb.GetValue("Verzonden", "tblXbrlRapportage", "RapportID=" & iActieveRapportage, True))
            End If

        Catch ex As Exception
            bRet = False
        End Try

        Return bRet

    End Function

    ''' <summary>
    ''' True lets the caller go on. Yes saves the form to the tables and then to the database. No
    ''' returns True without saving, so edits made since the last save are lost. Only Cancel returns
    ''' False.
    ''' </summary>
    Private Function CheckOpslaan() As Boolean

        CheckOpslaan = True

        If iActieveRapportage = 0 Then Exit Function     ' Enkel tijdens actieve relatie

        Dim msgbuttons As MessageBoxButton = MessageBoxButton.YesNoCancel
        Dim msg As String = "Wilt u de huidige rapportage opslaan?" & Environment.NewLine & Environment.NewLine & _
                            "Indien u voor 'Nee' kiest gaan alle gewijzigde gegevens, nadat u de laatste keer heeft opgeslagen, verloren."

        Select Case PMmisc.Question(msg, msgbuttons, Me)

            Case Windows.MessageBoxResult.Yes

                OpslaanDataVanFormulierInDataTables()
                OpslaanDataXML(iActieveRapportage)

            Case Windows.MessageBoxResult.No

            Case Windows.MessageBoxResult.Cancel
                Return False

        End Select

    End Function

    ''' <summary>
    ''' Returns False only when the stored Data column is empty. The dataset is cleared in both
    ''' cases, so False leaves empty tables. With IgnoreSchema, the XML is read into the tables and
    ''' columns PMdsXbrl already defines.
    ''' </summary>
    Private Function InlezenDataXML(iRapportID As Integer) As Boolean
        InlezenDataXML = True
        Dim strData As String = PMdb.GetValue("Data", "tblXbrlRapportage", "RapportID=" & iRapportID, "")

        Mouse.OverrideCursor = Cursors.Wait

        ' Dataset leegmaken
        OpschonenDataSet()

        If strData <> "" Then

            Dim stringReader As New StringReader(strData)
            PMdsXbrl.ReadXml(stringReader, XmlReadMode.IgnoreSchema)
        Else
            InlezenDataXML = False
        End If

        ' Lets the UI process pending messages before the wait cursor is removed.
        PMmisc.DoEvents()
        Mouse.OverrideCursor = Nothing
    End Function

    ''' <summary>
    ''' Serializes the dataset and writes it, together with the two report flags, to the
    ''' tblXbrlRapportage record whose RapportID equals iRapportID.
    ''' </summary>
    Private Sub OpslaanDataXML(iRapportID As Integer)

        Mouse.OverrideCursor = Cursors.Wait

        ' The work is done on a copy, so removing the column below never changes the live tables
        ' the form reads from.
        Dim __dsClone As DataSet = PMdsXbrl.Copy    ' Maak een kopie van de dataset
        Dim xmlWriter As StringWriter
        Dim Data As String

        Try
            ' Verwijder de kolom '______'
            For Each dt As DataTable In __dsClone.Tables
                ' The column is left out of the stored XML only. If removing it throws, the error
                ' is ignored and the XML is still written.
                If dt.Columns.Contains("______") Then dt.Columns.Remove("______")
            Next

        Catch ex As Exception
        End Try

        ' update de data
        xmlWriter = New StringWriter
        ' Writes data only, with no inline schema. This matches InlezenDataXML, which reads back
        ' against the dataset's existing schema.
        __dsClone.WriteXml(xmlWriter, XmlWriteMode.IgnoreSchema)
        Data = xmlWriter.ToString
        If __dsClone IsNot Nothing Then __dsClone.Dispose()

        Dim hshControleData As New Hashtable
        Dim hshRestrictions As New Hashtable

        hshRestrictions.Add("RapportID", iRapportID)                    ' Set record
        hshControleData.Add("Data", Data)                               ' Set data
        ' Saving the flags beside Data lets the selection handler read them without parsing the
        ' XML.
        hshControleData.Add("VorigePeriodeOpnemen", bVorigePeriodeOpnemen)
        hshControleData.Add("Gecontroleerd", bGecontroleerd)

        PMdb.UpdateRecords("tblXbrlRapportage", hshControleData, hshRestrictions)

        Mouse.OverrideCursor = Nothing

    End Sub

#End Region


#Region " Opslaan of inlezen van data uit en in de dataTables "


    ''' <summary>
    ''' Krediet is loaded first because it sets the iTordeLix fields from the stored row. The
    ''' DoEvents calls let the message window repaint between steps. Balans, Wenv and the popup
    ''' notes are always read from the current-period tables here.
    ''' </summary>
    Private Sub InlezenDataOpFormulierUitDataTables()

        ' The message window is shown without blocking. The DoEvents calls between steps let it
        ' repaint its changing text while this method keeps running on the UI thread.
        Mouse.OverrideCursor = Cursors.Wait

        Dim msg As New frmMsgBox
        msg.txtMsg.Text = "Ophalen van data..."
        msg.txtProcedureInfo.Text = "De applicatie haalt alle data op van de geselecteerde rapportage. Een ogenblik geduld s.v.p."
        msg.Show()
        PMmisc.DoEvents()

        ' Every call below passes False as the last argument, so loading never rebuilds
        ' TordeLix from this method.
        DataAfhandelingKrediet(False)                                                                                                                               ' Basiskrediet gegevens (TordeLix)

        PMmisc.DoEvents()
        ' The section labels are lowercased into the progress text.
        msg.txtMsg.Text = "Ophalen data " & sAlgemeen.ToLower & "..."
        PMmisc.DoEvents()
        ' One first row of virtualPMdtAlgemeen feeds both the main grid and the popup grid, so
        ' that row holds the fields of both.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdAlgemeen, False, False)                                                                 ' Algemeen
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtAlgemeen, grdPopupAlgemeenJaarverslag, False, False)                                                 ' Algemeen Popups

        PMmisc.DoEvents()
        msg.txtMsg.Text = "Ophalen data " & sBalans.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtBalans, grdBalans, False, False)                                                                     ' Balans

        PMmisc.DoEvents()
        msg.txtMsg.Text = "Ophalen data " & sWenv.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtWenv, grdWenv, False, False)                                                                         ' WENV

        PMmisc.DoEvents()
        msg.txtMsg.Text = "Ophalen data " & sGrondslagen.ToLower & "..."
        PMmisc.DoEvents()
        ' Expander tabs are filled from their StackPanel by a separate routine, not from a single
        ' grid.
        DataAfhandelingExpanderTabBladen(False, virtualPMdtGrondslagen, stpGrondslagen)                                                                             ' Grondslagen

        PMmisc.DoEvents()
        msg.txtMsg.Text = "Ophalen data " & sToelichtingBalans.ToLower & "..."
        PMmisc.DoEvents()
        ' The balance notes table feeds its expander panel and four popup grids. The same pattern
        ' follows for the profit and loss notes with nine popups.
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingBalans, stpToelichtingBalans)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, False, False)

        PMmisc.DoEvents()
        msg.txtMsg.Text = "Ophalen data " & sToelichtingWenv.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingExpanderTabBladen(False, virtualPMdtToelichtingWenv, stpToelichtingWenv)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVLonenEnSalarissen, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVRentebaten, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVRentelasten, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAandeelResultaatDeelnemingen, False, False)


        PMmisc.DoEvents()
        msg.txtMsg.Text = "Ophalen data " & sOverigeToelichtingen.ToLower & "..."
        PMmisc.DoEvents()
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, False, False)

        PMmisc.DoEvents()
        msg.txtMsg.Text = "Ophalen data " & sOverigeGegevens.ToLower & "..."
        PMmisc.DoEvents()
        ' The other-data table also feeds the popup grid with the statement, so both grids read
        ' from one row.
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeGegevens, grdOverigeGegevens, False, False)
        DataAfhandelingEnkelvoudigeTabBladen(False, virtualPMdtOverigeGegevens, grdPopupOverigeGegevensVerklaring, False, False)

        PMmisc.DoEvents()
        msg.Close()
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Mirrors InlezenDataOpFormulierUitDataTables in the save direction, with no progress updates
    ''' between steps. Unlike the load, the Balans and Wenv grids and the notes popups are written
    ''' to the previous-period tables when bVorigePeriode is True, because those grids are shared
    ''' between both periods.
    ''' </summary>
    Private Sub OpslaanDataVanFormulierInDataTables()

        Mouse.OverrideCursor = Cursors.Wait

        Dim msg As New frmMsgBox
        msg.txtMsg.Text = "Opslaan van data..."
        msg.txtProcedureInfo.Text = "De applicatie slaat alle data op van de betreffende rapportage. Een ogenblik geduld s.v.p."
        msg.Show()
        PMmisc.DoEvents()

        ' Krediet is stored first, which also writes the current TordeLix fields into its row.
        DataAfhandelingKrediet(True)                                                                                                                                ' Basiskrediet gegevens (TordeLix)

        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdAlgemeen, False, False)                                                                  ' Algemeen
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtAlgemeen, grdPopupAlgemeenJaarverslag, False, False)

        ' bVorigePeriode decides which set of tables receives the shared grids' values. Choosing
        ' wrong here would write one period's figures over the other's.
        If bVorigePeriode Then
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalansVorigePeriode, grdBalans, False, False)                                                      ' Balans
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenvVorigePeriode, grdWenv, False, False)                                                          ' WENV
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtBalans, grdBalans, False, False)                                                                   ' Balans
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtWenv, grdWenv, False, False)                                                                       ' WENV
        End If
        DataAfhandelingExpanderTabBladen(True, virtualPMdtGrondslagen, stpGrondslagen)                                                                              ' Grondslagen

        ' The expander panels always save to the current-period tables, whatever period is shown.
        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingBalans, stpToelichtingBalans)                                                                  ' Toelichtingen
        If bVorigePeriode Then
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalansVorigePeriode, grdPopupToelichtingBalansOverigeEffecten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalansVorigePeriode, grdPopupToelichtingBalansHandelsvorderingen, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalansVorigePeriode, grdPopupToelichtingBalansAandelenkapitaal, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalansVorigePeriode, grdPopupToelichtingBalansHandelscrediteuren, False, False)
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansOverigeEffecten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelsvorderingen, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansAandelenkapitaal, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingBalans, grdPopupToelichtingBalansHandelscrediteuren, False, False)
        End If

        DataAfhandelingExpanderTabBladen(True, virtualPMdtToelichtingWenv, stpToelichtingWenv)                                                                      ' Toelichtingen
        If bVorigePeriode Then
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVKostenUitbesteedWerk, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVLonenEnSalarissen, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVAfschrijvingenIvaMva, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVOverigeBedrijfskosten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVRentebaten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVRentelasten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenvVorigePeriode, grdPopupToelichtingWenVAandeelResultaatDeelnemingen, False, False)
        Else
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfsopbrengsten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVKostenUitbesteedWerk, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVLonenEnSalarissen, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAfschrijvingenIvaMva, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVOverigeBedrijfskosten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVRentebaten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVRentelasten, False, False)
            DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtToelichtingWenv, grdPopupToelichtingWenVAandeelResultaatDeelnemingen, False, False)
        End If

        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeToelichtingen, grdOverigeToelichtingen, False, False)                                          ' Overige toelichtingen

        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeGegevens, grdOverigeGegevens, False, False)                                                    ' Overige gegevens
        DataAfhandelingEnkelvoudigeTabBladen(True, virtualPMdtOverigeGegevens, grdPopupOverigeGegevensVerklaring, False, False)

        PMmisc.DoEvents()
        msg.Close()
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Moves the single Krediet row to or from the form. bSave True copies controls and TordeLix
    ''' fields into the row, and False copies them back. If any field step throws, the outer catch
    ''' ends the transfer there and later fields stay as they were.
    ''' </summary>
    Private Sub DataAfhandelingKrediet(bSave As Boolean)

        Dim dr As DataRow = Nothing

        Try
            ' Rows(0) throws on an empty table. That exception is the signal to create the row.
            dr = virtualPMdtKrediet.Rows(0)
        Catch ex As Exception
            dr = virtualPMdtKrediet.NewRow          ' Record toevoegen
            virtualPMdtKrediet.Rows.Add(dr)         ' Record toevoegen

            ' A new row is seeded with the current TordeLix values, so a load straight after
            ' reads them back instead of empty fields.
            dr("TordeLixJaar") = iTordeLixJaar.ToString
            dr("TordeLixPeriode") = iTordeLixPeriode.ToString
            dr("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
            dr("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString

        End Try

        Try
            If bSave Then ' Save

                ' IsChecked is a nullable Boolean and is stored as it stands.
                dr("AlgemeenBuitenlandsAdres") = chkAlgemeenBuitenlandsAdres.IsChecked
                ' The KvK number is trimmed only on save. Loading shows the stored text as it is.
                dr("AlgemeenKvknummer") = txtAlgemeenKvknummer.Text.Trim
                dr("GrondslagenGoodwillMeerDan5Jaar") = chkGrondslagenGoodwillMeerDan5Jaar.IsChecked
                dr("GrondslagenMvaWilleKeurigeAfschrijving") = chkGrondslagenMvaWilleKeurigeAfschrijving.IsChecked
                dr("OverigeGegevensVerklaring") = chkOverigeGegevensVerklaring.IsChecked

                ' The TordeLix values are stored as text and converted back by LeesIntUitRij on
                ' load. For example "12" comes back as 12.
                dr("TordeLixJaar") = iTordeLixJaar.ToString
                dr("TordeLixPeriode") = iTordeLixPeriode.ToString
                dr("TordeLixJaarVorig") = iTordeLixJaarVorig.ToString
                dr("TordeLixPeriodeVorig") = iTordeLixPeriodeVorig.ToString

                dr("RechtsvormGewijzigdVorigePeriodeNogNiet") = bRechtsvormGewijzigdVorigePeriodeNogNiet

            Else ' Load

                ' Each field is read on its own. A boolean that cannot be converted, for
                ' example DBNull, reads as False. A TordeLix field that cannot be converted
                ' reads as 0 (no period chosen), not as the value of the report shown before.
                If LeesBoolUitRij(dr, "AlgemeenBuitenlandsAdres") Then
                    chkAlgemeenBuitenlandsAdres.IsChecked = True
                Else
                    chkAlgemeenBuitenlandsAdres.IsChecked = False
                End If

                ' ToString turns DBNull into an empty string, so a missing number shows as an
                ' empty box.
                txtAlgemeenKvknummer.Text = dr("AlgemeenKvknummer").ToString
                chkGrondslagenGoodwillMeerDan5Jaar.IsChecked = LeesBoolUitRij(dr, "GrondslagenGoodwillMeerDan5Jaar")
                chkGrondslagenMvaWilleKeurigeAfschrijving.IsChecked = LeesBoolUitRij(dr, "GrondslagenMvaWilleKeurigeAfschrijving")
                chkOverigeGegevensVerklaring.IsChecked = LeesBoolUitRij(dr, "OverigeGegevensVerklaring")

                iTordeLixJaar = LeesIntUitRij(dr, "TordeLixJaar")
                iTordeLixPeriode = LeesIntUitRij(dr, "TordeLixPeriode")
                iTordeLixJaarVorig = LeesIntUitRij(dr, "TordeLixJaarVorig")
                iTordeLixPeriodeVorig = LeesIntUitRij(dr, "TordeLixPeriodeVorig")

                ' Read the same tolerant way as the checkboxes, so a missing value gives False.
                bRechtsvormGewijzigdVorigePeriodeNogNiet = LeesBoolUitRij(dr, "RechtsvormGewijzigdVorigePeriodeNogNiet")

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Converts with CBool and returns False on any failure. Examples: "True" gives True, while
    ''' DBNull, a missing column or other text gives False.
    ''' </summary>
    Private Shared Function LeesBoolUitRij(dr As DataRow, sKolom As String) As Boolean
        Try
            Return CBool(dr(sKolom))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Converts with CInt and returns 0 on any failure. Examples: "12" gives 12, while "" or DBNull
    ''' gives 0.
    ''' </summary>
    Private Shared Function LeesIntUitRij(dr As DataRow, sKolom As String) As Integer
        Try
            Return CInt(dr(sKolom))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Copies between a grid and the first row of dt, in the direction set by bOpslaan. The same
    ''' table may back several grids, and each call works on the same first row. An empty table gets
    ''' a new row first.
    ''' </summary>
    Private Sub DataAfhandelingEnkelvoudigeTabBladen(bOpslaan As Boolean, dt As DataTable, grd As Grid,
                                                     Optional bSkipCheckBox As Boolean = False, Optional bVorigePeriodeTordeLix As Boolean = False)

        Dim dr As DataRow = Nothing
        Dim bNewRow As Boolean = False

        Try
            dr = dt.Rows(0)

        Catch ex As Exception

            dr = dt.NewRow          ' Record toevoegen
            dt.Rows.Add(dr)         ' Record toevoegen

            Dim sCompValue As String

            ' A new row holds the columns' default values. Any value that renders as "0" or "0,00"
            ' is blanked, so new fields start empty instead of showing zero.
            For i As Integer = 0 To dt.Columns.Count - 1
                sCompValue = dr(i).ToString

                If sCompValue = "0" Or sCompValue = "0,00" Then
                    dr(i) = ""
                End If
            Next

            bNewRow = True          ' Dit om te voorkomen dat bij nieuwe klant ... ImportRecordEnOfTordeLix(True) ... al wordt uitgevoerd

        End Try

        ' DataAfhandelingGrid does the actual transfer. After it, ImportRecordEnOfTordeLix(True)
        ' runs only when the grid's Name matches grdWenv, bVorigePeriodeTordeLix is True and the
        ' row was created in this call.
        DataAfhandelingGrid(bOpslaan, grd, dr)

        ' TordeLix gegevens opnieuw opbouwen na inladen tabblad Wenv ?
        ' ----------------------------------------------------------------
        If grd.Name = grdWenv.Name AndAlso (bVorigePeriodeTordeLix And bNewRow) Then ImportRecordEnOfTordeLix(True)


    End Sub

#End Region


End Class
End Namespace
