' Handles three jobs for the report window: the list context menu that adds and removes rows keyed
' by a generated GUID, validation of all entered report data, and sending the report. Sending
' first validates the data, then saves it and builds the export XML, then runs an external program
' with a quoted argument line and waits for it to exit. A log file next to the export path after
' the run counts as failure and is opened in Notepad; otherwise the report record is marked as
' sent. Validation collects its findings in the shared sTekstCheckData string, and
' iTellerCheckData decides when a tab's name is written as a header.
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
	Inherits Window

#Region "Algemeen tabblad"
	''' <summary>
	''' Enables the second context menu item (removal) only when the list has a selected row with a
	''' non-empty GUID. Any exception while reading the selection leaves the GUID empty, so removal
	''' stays disabled.
	''' </summary>
	Private Sub ContextMenuOpen()
		Dim cm As ContextMenu = FindResource("lvwContextMenu")
		' With no items there is nothing to select, so removal is disabled before any selection
		' lookup is tried.
		If currentListView.Items.Count = 0 Then
			CType(cm.Items(1), MenuItem).IsEnabled = False
			Exit Sub
		End If

		Dim mnuVerwijderen As MenuItem = cm.Items(1)
		Dim sGUID As String = ""
		Try
			sGUID = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID").ToString
		Catch ex As Exception
		End Try

		If sGUID <> "" Then
			mnuVerwijderen.IsEnabled = True
			Exit Sub
		End If
		mnuVerwijderen.IsEnabled = False
	End Sub

	''' <summary>
	''' Adds a row tagged with the current ID, a fresh GUID and the previous-period flag, then
	''' selects that row by its GUID and scrolls to it. Errors while selecting or scrolling are
	''' swallowed, so the row is still added even if it cannot be shown.
	''' </summary>
	Private Sub mnuToevoegen_Click(sender As Object, e As RoutedEventArgs)
		Dim dr As DataRow = currentDataTable.NewRow
		Dim newID As String = Guid.NewGuid().ToString()

		dr("ID") = currentID
		dr("GUID") = newID
		dr("IsVorigePeriode") = bVorigePeriode
		currentDataTable.Rows.Add(dr)
		Try
			PMmisc.SelectDataRowInListView(currentListView, "GUID", newID)
			' SelectedIndex comes from the selection call above; if nothing was selected it is -1,
			' and the resulting exception is absorbed by the empty Catch.
			currentListView.ScrollIntoView(currentListView.Items(currentListView.SelectedIndex))
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Deletes every row in the current table whose GUID matches the selected row. Per DataRow
	''' semantics, Delete marks existing rows as deleted and removes rows that were only added. Any
	''' exception, including having no selection, is ignored.
	''' </summary>
	Private Sub mnuVerwijderen_Click(sender As Object, e As RoutedEventArgs)
		Dim bm As MenuItem = sender
		Try
			Dim sGUID As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(currentListView), "GUID")
			If sGUID <> "" Then
				For Each dr In currentDataTable.Select("GUID='" & sGUID & "'")
					dr.Delete()
				Next
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Acts only when a report is active (nonzero ID). The confirmation appears only on success,
	''' because each failure path in Controleren shows its own message.
	''' </summary>
	Private Sub cmdControleren_Click(sender As Object, e As RoutedEventArgs)
		If iActieveRapportage = 0 Then Exit Sub

		If Controleren() = True Then
			PMmisc.Information("De rapportage is gecontroleerd en goed bevonden. U kunt de rapportage nu eventueel verzenden middels de knop 'Verzenden'." & Environment.NewLine & Environment.NewLine & "Indien u toch nog wijzigingen wilt aanbrengen, dient u het betreffende tabblad vrij te geven middels de rechtermuisknop.", Me)
		End If
	End Sub

	''' <summary>
	''' Returns True at once when the data was already checked, so repeated calls skip validation.
	''' When the previous period is included, the balance table needs at least two rows (row 1 is
	''' the previous period, as CheckDataEnkelvoudig reads it), and no choice may have changed since
	''' the previous period was last visited. Each failure informs the user and focuses the balance
	''' tab.
	''' </summary>
	Private Function Controleren() As Boolean

		If bGecontroleerd = True Then
			Return True
		End If

		If bVorigePeriodeOpnemen = True Then
			If virtualPMdtBalans.Rows.Count < 2 Then
				PMmisc.Information("U heeft aangegeven dat u gegevens van de vorige periode wilt opnemen in deze rapportage. Van de " & sBalans.ToLower & " zijn echter nog geen gegevens bekend van de vorige periode." & Environment.NewLine & Environment.NewLine & "Wijzig dit eerst alvorens u verder kunt.", Me)
				tabBalans.Focus()
				Return False
			End If

			If bKeuzesGewijzigdMaarVorigePeriodeNogNiet = True Then
				PMmisc.Information("U heeft tussentijds mogelijk de rechtsvorm, het type jaarrekening of het type grondslag gewijzigd, maar u bent daarna nog niet in de vorige periode geweest. Dit is echter wel noodzakelijk om tot een juiste rapportage te komen." & Environment.NewLine & Environment.NewLine & "Ga eerst naar de vorige periode alvorens u verder kunt.", Me)
				tabBalans.Focus()
				Return False
			End If
		End If

		' The save has to come first because CheckDataDataTablesVoorExport reads only the data
		' tables, not the form controls, so unsaved input would otherwise go unchecked.
		OpslaanDataVanFormulierInDataTables()
		If CheckDataDataTablesVoorExport() = False Then
			Return False
		Else
			Return True
		End If
	End Function

	''' <summary>
	''' Order matters: check, store the active report, locate the external program, build the export
	''' XML, assemble the customer data and the schema choice, then run the program synchronously.
	''' </summary>
	Private Sub cmdVerzenden_Click(sender As Object, e As RoutedEventArgs)

		If iActieveRapportage = 0 Then Exit Sub

		If Controleren() = False Then Exit Sub
		OpslaanDataXML(iActieveRapportage)

		Dim sPad As String
		' The external program is looked up in the folder of the executing assembly, not in the
		' current working directory.
		sPad = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)

		Dim sVolledigPad As String
		sVolledigPad = sPad & "\" & sBestandsnaamSBRManager
		If File.Exists(sVolledigPad) = False Then
			PMmisc.Information("Het programma " & sBestandsnaamSBRManager & " kan niet worden gevonden in de map '" & sPad & "'." & Environment.NewLine & Environment.NewLine & "U kunt het programma installeren via BRANODEX-UpdateManager.", Me)
			Exit Sub
		End If

		If MaakExportXml() = False Then
			PMmisc.Information("Het aanmaken van de xml databestanden is niet gelukt." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk.", Me)
			Exit Sub
		End If

		Dim xbrlKlantData As String = XbrlKlantDataGenerate()

		Dim sInstanceXSD As String = ""
		' Any legal form other than the two named ones gets the N schema, whatever the statement
		' or basis type. For those two forms, a non-"Enkelvoudig" statement picks a CNS variant,
		' and a "Fiscaal" basis picks F rather than C. Example: "Naamloze vennootschap",
		' "Enkelvoudig", "Fiscaal" yields sInstanceXSD_R_F.
		If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
			sInstanceXSD = sInstanceXSD_N
		Else
			If sActieveJaarrekeningType <> "Enkelvoudig" Then
				If sActieveGrondslagType = "Fiscaal" Then
					sInstanceXSD = sInstanceXSD_R_F_CNS
				Else
					sInstanceXSD = sInstanceXSD_R_C_CNS
				End If
			Else
				If sActieveGrondslagType = "Fiscaal" Then
					sInstanceXSD = sInstanceXSD_R_F
				Else
					sInstanceXSD = sInstanceXSD_R_C
				End If
			End If
		End If

		Dim aProcessStartInfo As System.Diagnostics.Process = New System.Diagnostics.Process
		aProcessStartInfo.StartInfo.FileName = sVolledigPad
		' Each value goes through ZetChr34 so that paths and the pipe-separated customer data
		' containing spaces stay single arguments; -m receives an empty quoted value.
		aProcessStartInfo.StartInfo.Arguments = "-m " & ZetChr34("") & " -t " & ZetChr34(sInstanceXSD) & " -p " & ZetChr34(xbrlKlantData) & " -x " & ZetChr34(sVolledigPadExportXML) & " -b " & ZetChr34(sBerichtsoortSBRManager)
		' The wait cursor covers the blocking WaitForExit, during which the UI thread does not
		' respond until the external program exits.
		Mouse.OverrideCursor = Cursors.Wait
		aProcessStartInfo.Start()
		aProcessStartInfo.WaitForExit()

		Dim sMsg As String = ""
		Try
			' The export XML is deleted whatever the outcome. If that delete throws, the outer
			' Catch skips all status handling, so no message is shown and the report is not marked
			' as sent.
			File.Delete(sVolledigPadExportXML)
			Dim sVolledigPadXbrl As String
			sVolledigPadXbrl = sVolledigPadExportXML.Substring(0, sVolledigPadExportXML.Length - 3) & "xbrl"

			Dim sVolledigPadLog As String
			' The log path replaces the last three characters of the export path, e.g.
			' "C:\x\rapport.xml" becomes "C:\x\rapport.log". The existence of this file is what
			' marks the send as failed.
			sVolledigPadLog = sVolledigPadExportXML.Substring(0, sVolledigPadExportXML.Length - 3) & "log"
			If File.Exists(sVolledigPadLog) = True Then
				Dim aProcessStartLogInfo As Process = New Process

				' If Notepad cannot be started, the inner Catch leaves sMsg empty, so the failure
				' is not reported to the user.
				aProcessStartLogInfo.StartInfo = New ProcessStartInfo("notepad.exe", sVolledigPadLog)
				Try
					aProcessStartLogInfo.Start()
					sMsg = "Er is een fout opgetreden bij het verzenden van de gegevens. Het bestand met de foutmelding is geopend." & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
				Catch ex As Exception
				End Try
			Else
				Dim htParams As Hashtable
				Dim htCriteria As Hashtable
				htParams = New Hashtable
				htCriteria = New Hashtable
				' The criteria select the report record by the active report ID. The parameters
				' set the sent flag and the sender taken from Application.PersoonID.
				htCriteria.Add("RapportID", iActieveRapportage)
				htParams.Add("Verzonden", True)
				htParams.Add("VerzondenDoor", Application.PersoonID)
				' Records the sender and the send time in the report record. If this fails, the
				' report stays unsent and the user is told.
				htParams.Add("VerzendDatum", Now)
				Try
					PMdb.UpdateRecords("tblXbrlRapportage", htParams, htCriteria)
				Catch ex As Exception
					sMsg = "De gegevens zijn verzonden, maar de verzendstatus kon niet worden opgeslagen." & Environment.NewLine & Environment.NewLine & ex.Message & Environment.NewLine & Environment.NewLine & "Neem eventueel contact op met de afdeling Helpdesk."
				End Try
				' The local sent flag, the visibility update and CheckStatus500 run only after the
				' database update succeeded, so the window never shows a sent state that was not
				' stored.
				If sMsg = "" Then
					bVerzonden = True
					ZichtbaarheidRapportageVerzenden()

					CheckStatus500()
				End If
			End If
		Catch ex As Exception
		End Try

		' Every exception after the process start is caught, so this reset of the cursor is always
		' reached once the external program has run.
		Mouse.OverrideCursor = Nothing
		If sMsg <> "" Then
			PMmisc.Information(sMsg, Me)
		End If

	End Sub

	''' <summary>
	''' Wraps the text in double quotes and puts a backslash before each embedded quote, e.g. ab"c
	''' becomes "ab\"c".
	''' </summary>
	Private Function ZetChr34(sTekst As String) As String
		Dim sWaarde As String
		sWaarde = Chr(34) & Replace(sTekst, Chr(34), "\" & Chr(34)) & Chr(34)
		Return sWaarde
	End Function

	''' <summary>
	''' Builds a pipe-separated key=value string from the first row of the Algemeen table:
	''' registration number, SBI code, name, address parts, reporting year, the financial period
	''' dates and today's date, with dates formatted by sXbrlDatum. Every pair ends with "|",
	''' including the last. Rows(0) throws if the Krediet or Algemeen table is empty.
	''' </summary>
	Private Function XbrlKlantDataGenerate() As String
		Dim xbrlKlantData As String

		Dim pmRow As DataRow = virtualPMdtKrediet.Rows(0)
		Dim venjbw2iRow As DataRow = virtualPMdtAlgemeen.Rows(0)
		Dim kvkNummer As String = venjbw2iRow("venjbw2i_ChamberOfCommerceRegistrationNumber").ToString
		Dim kvkText As String = "KvKBedrijf=" & kvkNummer & "|"
		Dim sbicode As String = venjbw2iRow("SbiBusinessCode").ToString
		Dim sbiCodeText As String = "SbicodeBedrijf=" & sbicode & "|"
		Dim nameText As String = "NaamBedrijf=" & venjbw2iRow("venjbw2i_LegalEntityName").ToString & "|"

		Dim streetNameText As String = "AdresBedrijf="
		Dim houseNumberText As String = "HuisnummerBedrijf="
		Dim houseNumberAdditionText As String = "ToevoegingBedrijf="
		Dim postalCodeText As String = "PostcodeBedrijf="
		Dim placeOfResidenceText As String = "PlaatsBedrijf="
		Dim countryNameText As String = "LandBedrijf="

		' DBNull.ToString gives an empty string, so a missing address part still yields its key,
		' e.g. "ToevoegingBedrijf=|".
		streetNameText = streetNameText & venjbw2iRow("StreetNameNL").ToString & "|"
		houseNumberText = houseNumberText & venjbw2iRow("HouseNumberNL").ToString & "|"
		houseNumberAdditionText = houseNumberAdditionText & venjbw2iRow("HouseNumberAdditionNL").ToString & "|"
		postalCodeText = postalCodeText & venjbw2iRow("PostalCodeNL").ToString & "|"
		placeOfResidenceText = placeOfResidenceText & venjbw2iRow("PlaceOfResidenceNL").ToString & "|"
		countryNameText = countryNameText & venjbw2iRow("CountryNameNL").ToString & "|"

		Dim reportingYearText As String = "Verslagjaar=" & iRapportageJaar.ToString & "|"
		Dim periodStartDateText As String = "PeriodeStartDatum=" & Format(venjbw2iRow("StartDateForFinancialPeriod"), sXbrlDatum).ToString & "|"
		Dim periodEndDateText As String = "PeriodeEindDatum=" & Format(venjbw2iRow("EndDateForFinancialPeriod"), sXbrlDatum).ToString & "|"
		Dim todayText As String = "AanleverDatum=" & Format(Today, sXbrlDatum) & "|"
		xbrlKlantData = kvkText & sbiCodeText & nameText & streetNameText & houseNumberText & houseNumberAdditionText & postalCodeText & placeOfResidenceText & countryNameText & reportingYearText & periodStartDateText & periodEndDateText & todayText
		Return xbrlKlantData
	End Function

	''' <summary>
	''' Checks the tabs in a fixed order, and only those whose grid is still enabled, so tabs that
	''' passed in an earlier run are skipped. Each tab resets iTellerCheckData so its name appears
	''' once as a header before its first error. The first tab with errors jumps to LabelSluiten and
	''' stays focused and enabled; later tabs are not checked. DoEvents lets the progress dialog and
	''' the tab switch paint.
	''' </summary>
	Private Function CheckDataDataTablesVoorExport() As Boolean

		Dim bControleOK As Boolean = True
		' Cleared first so that errors from an earlier run do not leak into this result.
		sTekstCheckData = ""

		Mouse.OverrideCursor = Cursors.Wait
		Dim winDialog As New frmMsgBox
		winDialog.txtMsg.Text = "Controleren van ingevoerde data..."
		winDialog.txtProcedureInfo.Text = "De applicatie controleert alle ingevoerde data op basis van de specificaties van de Belastingdienst. Een ogenblik geduld s.v.p."
		winDialog.Show()
		PMmisc.DoEvents()

		If grdAlgemeen.IsEnabled = True Then
			winDialog.txtMsg.Text = "Controleren data " & sAlgemeen.ToLower & "..."
			tabAlgemeen.Focus()
			PMmisc.DoEvents()
			iTellerCheckData = 0
			CheckDataEnkelvoudig(virtualPMdtAlgemeen, sAlgemeen)
			If bVorigePeriodeOpnemen = True Then

				' The multi-row WenV explanation table is checked here for current-period rows,
				' with the last flag True. CheckDataRow passes that flag to
				' CheckToelichtingWenvMeervoudigCode when deciding which columns to validate on
				' this tab.
				CheckDataMeervoudig(virtualPMdtToelichtingWenvMeervoudig, sAlgemeen, False, True)

				' Six previous-period fields in the first Krediet row are validated one by one on
				' the general tab.
				CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "DividendExceptParticipatingInterestDividendVorigePeriode", sAlgemeen)
				CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "PrivateIntakesNaturalPersonsVorigePeriode", sAlgemeen)
				CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "PrivateDepositesNaturalPersonsVorigePeriode", sAlgemeen)
				CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesVorigePeriode", sAlgemeen)
				CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesNetherlandsVorigePeriode", sAlgemeen)
				CheckIndividueelDataElement(virtualPMdtKrediet, virtualPMdtKrediet.Rows(0), "AverageNumberEmployeesAbroadVorigePeriode", sAlgemeen)

			End If

			CheckDataConsistentie(sAlgemeen)
			PMmisc.DoEvents()
			If sTekstCheckData <> "" Then GoTo LabelSluiten
			' Disabling the grid locks the tab and records that it passed; the confirmation text
			' tells the user to release a tab with the right mouse button before editing it again.
			grdAlgemeen.IsEnabled = False
		End If

		If grdBalans.IsEnabled = True Then
			winDialog.txtMsg.Text = "Controleren data " & sBalans.ToLower & "..."
			tabBalans.Focus()
			PMmisc.DoEvents()
			iTellerCheckData = 0
			CheckDataEnkelvoudig(virtualPMdtBalans, sBalans)
			If bVorigePeriodeOpnemen = True Then
				CheckDataEnkelvoudig(virtualPMdtBalans, sBalans, True)
			End If
			CheckDataConsistentie(sBalans)
			PMmisc.DoEvents()
			If sTekstCheckData <> "" Then GoTo LabelSluiten
			grdBalans.IsEnabled = False
		End If

		If grdWenv.IsEnabled = True Then
			winDialog.txtMsg.Text = "Controleren data " & sWenv.ToLower & "..."
			tabWenv.Focus()
			PMmisc.DoEvents()
			iTellerCheckData = 0
			CheckDataEnkelvoudig(virtualPMdtWenv, sWenv)
			If bVorigePeriodeOpnemen = True Then
				CheckDataEnkelvoudig(virtualPMdtWenv, sWenv, True)
			End If
			CheckDataConsistentie(sWenv)
			PMmisc.DoEvents()
			If sTekstCheckData <> "" Then GoTo LabelSluiten
			grdWenv.IsEnabled = False
		End If

		If grdGrondslagen.IsEnabled = True Then
			winDialog.txtMsg.Text = "Controleren data " & sGrondslagen.ToLower & "..."
			tabGrondslagen.Focus()
			PMmisc.DoEvents()
			iTellerCheckData = 0
			CheckDataEnkelvoudig(virtualPMdtGrondslagen, sGrondslagen)
			CheckDataConsistentie(sGrondslagen)
			PMmisc.DoEvents()
			If sTekstCheckData <> "" Then GoTo LabelSluiten
			grdGrondslagen.IsEnabled = False
		End If

		If grdToelichtingBalans.IsEnabled = True Then
			winDialog.txtMsg.Text = "Controleren data " & sToelichtingBalans.ToLower & "..."
			tabToelichtingBalans.Focus()
			PMmisc.DoEvents()
			iTellerCheckData = 0
			CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, sToelichtingBalans)
			CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, sToelichtingBalans)
			CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, sToelichtingBalans)
			CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, sToelichtingBalans)
			CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, sToelichtingBalans)

			If bVorigePeriodeOpnemen = True Then

				CheckDataEnkelvoudig(virtualPMdtToelichtingBalans, sToelichtingBalans, True)
				CheckDataMeervoudig(virtualPMdtToelichtingBalansMeervoudig, sToelichtingBalans, True)
				CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, sToelichtingBalans, True)
				CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, sToelichtingBalans, True)
				CheckDataMeervoudig(virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, sToelichtingBalans, True)

			End If

			CheckDataConsistentie(sToelichtingBalans)
			PMmisc.DoEvents()
			If sTekstCheckData <> "" Then GoTo LabelSluiten
			grdToelichtingBalans.IsEnabled = False
		End If

		If grdToelichtingWenv.IsEnabled = True Then
			winDialog.txtMsg.Text = "Controleren data " & sToelichtingWenv.ToLower & "..."
			tabToelichtingWenv.Focus()
			PMmisc.DoEvents()
			iTellerCheckData = 0
			CheckDataEnkelvoudig(virtualPMdtToelichtingWenv, sToelichtingWenv)
			CheckDataMeervoudig(virtualPMdtToelichtingWenvMeervoudig, sToelichtingWenv)
			If bVorigePeriodeOpnemen = True Then
				CheckDataEnkelvoudig(virtualPMdtToelichtingWenv, sToelichtingWenv, True)
			End If
			CheckDataConsistentie(sToelichtingWenv)
			PMmisc.DoEvents()
			If sTekstCheckData <> "" Then GoTo LabelSluiten
			grdToelichtingWenv.IsEnabled = False
		End If

		If grdOverigeToelichtingen.IsEnabled = True Then
			winDialog.txtMsg.Text = "Controleren data " & sOverigeToelichtingen.ToLower & "..."
			tabOverigeToelichtingen.Focus()
			PMmisc.DoEvents()
			iTellerCheckData = 0
			CheckDataEnkelvoudig(virtualPMdtOverigeToelichtingen, sOverigeToelichtingen)
			CheckDataMeervoudig(virtualPMdtOverigeToelichtingenMeervoudig, sOverigeToelichtingen)
			CheckDataConsistentie(sOverigeToelichtingen)
			PMmisc.DoEvents()
			If sTekstCheckData <> "" Then GoTo LabelSluiten
			grdOverigeToelichtingen.IsEnabled = False
		End If

		If grdOverigeGegevens.IsEnabled = True Then
			winDialog.txtMsg.Text = "Controleren data " & sOverigeGegevens.ToLower & "..."
			tabOverigeGegevens.Focus()
			PMmisc.DoEvents()
			iTellerCheckData = 0
			CheckDataEnkelvoudig(virtualPMdtOverigeGegevens, sOverigeGegevens)
			CheckDataConsistentie(sOverigeGegevens)
			PMmisc.DoEvents()
			If sTekstCheckData <> "" Then GoTo LabelSluiten
			grdOverigeGegevens.IsEnabled = False
		End If

		' Reached only when every enabled tab passed. It sets the checked flag and locks the
		' previous-period checkbox, so the scope of the checked data cannot change afterwards.
		tabAlgemeen.Focus()
		bGecontroleerd = True
		chkVorigePeriodeOpnemen.IsEnabled = False

LabelSluiten:
		PMmisc.DoEvents()
		winDialog.Close()
		Mouse.OverrideCursor = Nothing

		' On errors the checked flag is reset and the text gets a header and footer. The text is
		' written to a temp file opened in Notepad and also shown in a message box. Failures
		' writing or opening the file are ignored, and the message box still appears.
		If sTekstCheckData <> "" Then
			bGecontroleerd = False
			bControleOK = False
			sTekstCheckData = "De volgende velden / waarden voldoen niet aan de juiste specificaties:" & Environment.NewLine & sTekstCheckData & Environment.NewLine & Environment.NewLine & "Wijzig eerst de waarden alvorens u deze rapportage kunt afronden. Het betreffende tabblad is geselecteerd."
			Try
				Dim sTempFile As String
				sTempFile = System.IO.Path.GetTempFileName
				Dim sw As New System.IO.StreamWriter(sTempFile)
				sw.WriteLine(sTekstCheckData)
				sw.Close()
				System.Diagnostics.Process.Start("notepad.exe", sTempFile)
			Catch ex As Exception
			End Try
			PMmisc.Information(sTekstCheckData, Me)
		End If

		Return bControleOK
	End Function

	''' <summary>
	''' Handles tables with one row per period: row 0 is the current period and row 1 the previous
	''' one. Empty tables are skipped, and so is a previous-period check on a table with only one
	''' row. The whole column range is checked.
	''' </summary>
	Private Sub CheckDataEnkelvoudig(ByRef dt As DataTable, ByVal sOnderdeel As String, Optional ByVal bBetreftVorigePeriode As Boolean = False)
		If dt.Rows.Count = 0 Then Exit Sub
		If bBetreftVorigePeriode = True And dt.Rows.Count = 1 Then Exit Sub

		Dim dRow As DataRow = Nothing
		If bBetreftVorigePeriode = True Then
			dRow = dt.Rows(1)
		Else
			dRow = dt.Rows(0)
		End If

		Dim iStartIndex As Integer = 0
		Dim iEindIndex As Integer = dt.Columns.Count - 1

		CheckDataRow(dt, dRow, iStartIndex, iEindIndex, sOnderdeel)
	End Sub

	''' <summary>
	''' Handles multi-row tables, filtering rows by IsVorigePeriode = 1 or 0. For two of the tables,
	''' tuples are first screened by CheckRechtsvormEnConsolidatieTuple. Each remaining row is
	''' checked only over the column range passed through HaalAfwijkendeStartEnEindIndex, and rows
	''' for which that call returns False are skipped.
	''' </summary>
	Private Sub CheckDataMeervoudig(ByRef dt As DataTable, ByVal sOnderdeel As String, Optional ByVal bBetreftVorigePeriode As Boolean = False, Optional ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean = False)
		If dt.Rows.Count = 0 Then Exit Sub

		Dim iStartIndex As Int32
		Dim iEindIndex As Int32
		Dim sTuple As String
		For Each dr In dt.Select("IsVorigePeriode=" & IIf(bBetreftVorigePeriode, "1", "0"))

			' The row's ID value identifies the tuple that drives the screening and the column
			' range.
			sTuple = dr("ID").ToString

			If dt.TableName = virtualPMdtOverigeToelichtingenMeervoudig.TableName Or dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
				If CheckRechtsvormEnConsolidatieTuple(sTuple) = False Then Continue For
			End If

			iStartIndex = 0
			iEindIndex = 0

			If HaalAfwijkendeStartEnEindIndex(sTuple, iStartIndex, iEindIndex) = False Then
				Continue For
			End If

			CheckDataRow(dt, dr, iStartIndex, iEindIndex, sOnderdeel, bBetreftVorigePeriodeMaarInHuidige)
		Next
	End Sub

	''' <summary>
	''' For each column in the range, dates are skipped and strings are trimmed. Empty values and
	''' values equal to the column default count as not entered. The rest pass several filters
	''' before the element's data type is looked up and the value is validated. Each failure appends
	''' a "description | value | type" line to sTekstCheckData.
	''' </summary>
	Private Sub CheckDataRow(ByVal dt As DataTable, ByVal dRow As DataRow, ByVal iStartIndex As Integer, iEindIndex As Integer, ByVal sOnderdeel As String, Optional ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean = False)
		For iIndex As Int32 = iStartIndex To iEindIndex
			'Werk datums nog niet uit
			If dt.Columns(iIndex).DataType Is GetType(DateTime) Then
				Continue For
			End If
			If dt.Columns(iIndex).DataType Is GetType(String) Then
				' Trimming writes back into the row, so stored data changes even when no error is
				' found.
				dRow(iIndex) = dRow(iIndex).ToString.Trim
			End If
			Dim sWaarde As String = dRow(iIndex).ToString
			If sWaarde <> "" Then
				Dim sDefaultValue As String = String.Format("{0}", dt.Columns(iIndex).DefaultValue)
				' Amount columns are recognised by a default value of "0,00". When the value has no
				' comma, dots become commas before parsing with nl-NL, and the value is written back with a comma, so
				' "1234.5" is stored as "1234,50" and then compared against the default. A value
				' that does not parse is kept as it is.
				If sDefaultValue = "0,00" And IsNumeric(sWaarde) = True Then
					'Waarde opmaken
					Dim dWaarde As Double = 0
					Dim ci As CultureInfo = CultureInfo.GetCultureInfo("nl-NL")
					If Double.TryParse(If(sWaarde.Contains(","), sWaarde, Replace(sWaarde, ".", ",", , , CompareMethod.Binary)), NumberStyles.Any, ci, dWaarde) Then
						sWaarde = Replace(Format(dWaarde, "0.00"), ".", ",", , , CompareMethod.Binary)
						dRow(iIndex) = sWaarde
					End If
				End If
				' A value equal to the default, such as "0,00" after normalising, is treated as
				' not entered and is not validated.
				If sWaarde <> sDefaultValue Then
					Dim sColumnName As String = dt.Columns(iIndex).ColumnName
					If dt.TableName <> virtualPMdtToelichtingWenvMeervoudig.TableName OrElse CheckToelichtingWenvMeervoudigCode(sColumnName, bBetreftVorigePeriodeMaarInHuidige) Then
						' E.g. "AverageNumberEmployeesVorigePeriode" becomes
						' "AverageNumberEmployees", so both periods are checked against the same
						' element definition.
						sColumnName = sColumnName.Replace("VorigePeriode", "")
						If CheckRechtsvormEnConsolidatieEnCommFiscCode(sColumnName) = True Then
							If dt.TableName = virtualPMdtAlgemeen.TableName Then
								If CheckAdresCode(sColumnName) = False Then
									Continue For
								End If
								If CheckVastgesteldEnAfwijkendePeriodeCode(sColumnName) = False Then
									Continue For
								End If
							ElseIf dt.TableName = virtualPMdtToelichtingBalansMeervoudig.TableName Then
								If CheckToelichtingBalansMeervoudigCode(sColumnName) = False Then
									Continue For
								End If
							End If

							Dim sDataType As String = PMfuncties.HaalDataTypeVanElement(sColumnName)
							' Columns with no known data type are not validated at all.
							If sDataType <> "" Then
								If CheckWaardeObvDataType(sWaarde, sDataType, False) = False Then
									Dim sOmschrijving As String = PMfuncties.HaalOmschrijvingVanElement(sColumnName)
									' The first error of a tab adds the tab name as a header line.
									' For example, two errors on the balance tab give one header
									' line followed by two detail lines.
									If iTellerCheckData = 0 Then
										sTekstCheckData += Environment.NewLine & sOnderdeel
									End If
									sTekstCheckData += Environment.NewLine & IIf(sOmschrijving <> "", sOmschrijving, sColumnName) & " | " & sWaarde & " | " & sDataType
									iTellerCheckData += 1
								End If
							End If
						End If
					End If
				End If
			End If
		Next
	End Sub

#End Region

End Class
End Namespace
