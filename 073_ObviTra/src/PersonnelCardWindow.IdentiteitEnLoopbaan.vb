' Handles the identity and career part of the personnel card. Passport and identity-document PDFs
' are stored as paths per person, and their open icons are shown or hidden from those paths. The
' contract, course and function grids each have handlers that add, delete and attach PDFs to rows
' of a shared DataTable. A new row gets ID "0" and a TempID until it is saved, and deletion finds
' rows by one or the other. Linking a PDF needs a saved row, and after every delete Row_Changed is
' called with no arguments.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX

Partial Public Class PersonnelCardWindow
	Inherits Window

	'DB


	Private Sub ConfigureerPDFbutton(Optional sSelectOptionButton As String = "")
		' Reads both stored PDF paths for the current person into the shared pub_ fields, then
		' sets the icons. With no argument, each icon is visible when its path is non-empty and
		' hidden otherwise. With a column name, only the matching icon is made visible and nothing
		' is hidden. If txtPersoonID holds no number, CInt throws before any query and the catch
		' leaves both icons as they were.
		Try
			pub_sPadPDFpaspoort = _database.GetValue("PadPDFpaspoort", "tblPersoneelEigen", "PersoonID=" & CInt(Me.txtPersoonID.Text) & "").ToString
			pub_sPadPDFidentiteitsBewijs = _database.GetValue("PadPDFidentiteitsbewijs", "tblPersoneelEigen", "PersoonID=" & CInt(Me.txtPersoonID.Text) & "").ToString

			If sSelectOptionButton = "" Then
				If pub_sPadPDFpaspoort <> "" Then
					imgOpenPDFpaspoort.Visibility = Visibility.Visible
				Else
					' Hidden, unlike Collapsed, keeps the icon's layout space, so the surrounding
					' controls do not shift.
					imgOpenPDFpaspoort.Visibility = Visibility.Hidden
				End If
				If pub_sPadPDFidentiteitsBewijs <> "" Then
					imgOpenPDFid.Visibility = Visibility.Visible
				Else
					imgOpenPDFid.Visibility = Visibility.Hidden
				End If
			ElseIf sSelectOptionButton = "PadPDFpaspoort" Then
				imgOpenPDFpaspoort.Visibility = Visibility.Visible
			ElseIf sSelectOptionButton = "PadPDFidentiteitsbewijs" Then
				imgOpenPDFid.Visibility = Visibility.Visible
			End If

		Catch ex As Exception

		End Try

	End Sub


	''' <summary>
	''' Stores a chosen file through SavePDFfile, keyed on PersoonID in the person table; the person
	''' id is passed both as row key and as person. It then re-reads both paths to update the icons.
	''' For administrators it refills the dossier tree, but only while
	''' pub_bTabDossierEersteKeerGotFocus is False.
	''' </summary>
	Private Sub cmdZoekPDFpaspoort_Click(sender As Object, e As RoutedEventArgs)
		FunctiesLocal.SavePDFfile(_database, "PadPDFpaspoort", "PersoonID", "tblPersoneelEigen", CInt(Me.txtPersoonID.Text), CInt(Me.txtPersoonID.Text), sPersoneelsID)
		ConfigureerPDFbutton()
		If pub_bBeheerder Then
			If pub_bTabDossierEersteKeerGotFocus = False Then
				Me.Vul_tvPersDossier()
			End If
		End If
	End Sub
	''' <summary>
	''' Same flow as the passport handler, writing the identity-document column instead.
	''' </summary>
	Private Sub cmdZoekPDFid_Click(sender As Object, e As RoutedEventArgs)
		FunctiesLocal.SavePDFfile(_database, "PadPDFidentiteitsbewijs", "PersoonID", "tblPersoneelEigen", CInt(Me.txtPersoonID.Text), CInt(Me.txtPersoonID.Text), sPersoneelsID)
		ConfigureerPDFbutton()
		If pub_bBeheerder Then
			If pub_bTabDossierEersteKeerGotFocus = False Then
				Me.Vul_tvPersDossier()
			End If
		End If
	End Sub


	''' <summary>
	''' The path is read from the database at click time rather than taken from the cached field. It
	''' is stored relative to pub_sPersDos and joined to it with a backslash.
	''' </summary>
	Private Sub cmdOpenPDFpaspoort_Click(sender As Object, e As RoutedEventArgs)
		pub_sPadPDFpaspoort = _database.GetValue("PadPDFpaspoort", "tblPersoneelEigen", "PersoonID=" & CInt(Me.txtPersoonID.Text) & "").ToString
		FunctiesLocal.OpenPDFinExterneViewer(pub_sPersDos & "\" + pub_sPadPDFpaspoort)

	End Sub
	Private Sub cmdOpenPDFid_Click(sender As Object, e As RoutedEventArgs)
		pub_sPadPDFidentiteitsBewijs = _database.GetValue("PadPDFidentiteitsbewijs", "tblPersoneelEigen", "PersoonID=" & CInt(Me.txtPersoonID.Text) & "").ToString
		FunctiesLocal.OpenPDFinExterneViewer(pub_sPersDos & "\" + pub_sPadPDFidentiteitsBewijs)
	End Sub

	''' <summary>
	''' Leaving the expiry-date picker switches the tab control to index 2 and moves focus to the
	''' entity combo box.
	''' </summary>
	Private Sub dpExpDatumIdentiteitsbewijs_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
		tbCtrl.SelectedIndex = 2
		cmbEntiteitID.Focus()
	End Sub

#Region "Contractgegevens"


#Region "Contractgegevens Selectie en select changed"

	Private Sub dgContracten_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

	End Sub
	Private Sub dgContracten_SelectedCellsChanged(sender As Object, e As System.Windows.Controls.SelectedCellsChangedEventArgs)

	End Sub

#End Region


	''' <summary>
	''' Only administrators can link a contract PDF. The clicked image sits inside a grid row, so
	''' the code walks up the visual tree to the DataGridRow and reads the contract ID from its
	''' bound item. A row whose ID is still "0" is refused, because SavePDFfile is keyed on the
	''' database ID.
	''' </summary>
	Private Sub imgZoekPDFContract_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
		If pub_bBeheerder Then


			Try
				Dim depObj As DependencyObject = CType(sender, DependencyObject)
				' If no DataGridRow ancestor exists, depObj ends as Nothing and the Item access
				' below throws. The empty catch then ends the handler without changes.
				While depObj IsNot Nothing AndAlso TypeOf depObj IsNot DataGridRow
					depObj = VisualTreeHelper.GetParent(depObj)
				End While

				Dim sContractID As String = CType(depObj, DataGridRow).Item("ID").ToString()

				If sContractID = "0" Then
					Me.PMmisc.msgBoxInfo("Sla de nieuwe regel eerst op, s.v.p. Daarna kunt u een PDF koppelen.", MessageBoxButton.OK, Me)
					Exit Sub
				End If


				Dim aSelectedDataRows() As System.Data.DataRow
				' Normally one row matches the quoted ID. SavePDFfile runs once per match, so one
				' matching row means one file choice.
				aSelectedDataRows = PMdtContractgegevens.Select("ID='" & sContractID & "'")
				For Each oSelectedDataRow As DataRow In aSelectedDataRows
					Dim sPDFFileContract As String
					sPDFFileContract = FunctiesLocal.SavePDFfile(_database, "PadPDF", "ID", "tblPersoneelEigenContracten", CInt(sContractID), CInt(txtPersoonID.Text), sPersoneelsID)
					' An empty result from SavePDFfile leaves the row untouched.
					If sPDFFileContract <> "" Then
						' Example: an Unchanged row becomes Modified by the two assignments and is
						' set back to Unchanged. A row that was already Modified stays Modified,
						' with the new path included.
						Dim bZonderWijziging As Boolean = (oSelectedDataRow.RowState = DataRowState.Unchanged)
						oSelectedDataRow("PadPDF") = sPDFFileContract
						oSelectedDataRow("PDFJN") = "True"
						If bZonderWijziging Then oSelectedDataRow.AcceptChanges()
					End If
				Next

				If pub_bBeheerder Then
					If pub_bTabDossierEersteKeerGotFocus = False Then
						Me.Vul_tvPersDossier()
					End If
				End If

				' The PDF columns are committed only on rows that had no other pending change.
				' The save, restore and cancel buttons are disabled only when no pending change
				' remains in the table.
				If PMdtContractgegevens.GetChanges() Is Nothing Then
					cmdOpslaan.IsEnabled = False
					cmdOpslaanEnSluiten.IsEnabled = False
					cmdHerstellen.IsEnabled = False
					cmdAnnuleren.IsEnabled = False
				End If

			Catch ex As Exception
			End Try

		End If

	End Sub
	''' <summary>
	''' Opens the PDF of the clicked contract row, using its PadPDF relative to pub_sPersDos. Unlike
	''' linking, this has no administrator check.
	''' </summary>
	Private Sub imgToonPDFContract_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)

		Try
			Dim depObj As DependencyObject = CType(sender, DependencyObject)
			While depObj IsNot Nothing AndAlso TypeOf depObj IsNot DataGridRow
				depObj = VisualTreeHelper.GetParent(depObj)
			End While

			Dim sContractPDFFile As String = CType(depObj, DataGridRow).Item("PadPDF").ToString()
			FunctiesLocal.OpenPDFinExterneViewer(pub_sPersDos & "\" + sContractPDFFile)
		Catch ex As Exception

		End Try

	End Sub


	''' <summary>
	''' If the contract table is empty, the person's contract data is loaded first, using the
	''' PersoonID of the row selected in the personnel combo. Every open contract that began at
	''' least 24 hours ago then gets yesterday as its end date. Example: an open contract that began
	''' ten days ago ends yesterday, while one that began this morning stays open.
	''' </summary>
	Private Sub cmdNieuwContract_Click(sender As Object, e As RoutedEventArgs)
		If PMdtContractgegevens.Rows.Count = 0 Then
			Dim iPersoonID As Integer
			iPersoonID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbPersoneel), "PersoonID"))
			GetContractGegevens(iPersoonID, True)

		End If
		Try
			For Each oContractDataRow As DataRow In PMdtContractgegevens.Rows
				' Reading fields of a Deleted row throws, so those rows are skipped.
				If oContractDataRow.RowState = DataRowState.Deleted Then Continue For
				'Eerst het vorige contract aanpassen, als dat nodig is.
				If oContractDataRow("Einddatum") Is DBNull.Value Then
					' DataRow column lookup ignores case when there is no exact match, so
					' Einddatum and EindDatum reach the same column. A null BeginDatum makes CDate
					' throw, which abandons the loop, but the new row is still added because it is
					' in a separate Try.
					If CDate(oContractDataRow("BeginDatum")) <= Date.Now.AddDays(-1) Then
						oContractDataRow("EindDatum") = Date.Now.AddDays(-1)
					End If
				End If
			Next
		Catch ex As Exception
		End Try


		Try
			' When no entity is chosen, the first item is selected so that EntiteitID and Entiteit
			' on the new row get values.
			If Me.cmbEntiteitID.SelectedValue Is Nothing Then
				Me.cmbEntiteitID.SelectedIndex = 0
			End If


			Dim oNewPerDataRow As DataRow
			oNewPerDataRow = PMdtContractgegevens.NewRow
			oNewPerDataRow("ID") = "0"
			' TempID identifies an unsaved row for deletion, since all such rows have ID "0".
			' A generated unique key keeps two rows added in the same second apart.
			oNewPerDataRow("TempID") = Guid.NewGuid().ToString()
			oNewPerDataRow("PersoonID") = Me.txtPersoonID.Text
			oNewPerDataRow("PDFJN") = "False"
			oNewPerDataRow("PadPDF") = ""
			oNewPerDataRow("Opmerkingen") = ""
			oNewPerDataRow("ContractsoortID") = DBNull.Value
			oNewPerDataRow("MedewerkertypeID") = DBNull.Value
			oNewPerDataRow("EntiteitID") = Me.cmbEntiteitID.SelectedValue
			oNewPerDataRow("Entiteit") = Me.cmbEntiteitID.Text
			oNewPerDataRow("BeginDatum") = Date.Now

			PMdtContractgegevens.Rows.Add(oNewPerDataRow)

			' Sorting descending by BeginDatum puts the new row, which begins now, at the top, so
			' index 0 selects it. This holds only while no other row begins later.
			PMdtContractgegevens.DefaultView.Sort = "BeginDatum DESC"
			Me.dgContracten.SelectedIndex = 0
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Shares SetLaatsteEindDatumBijNieuweRegel with the function grid, passing the contract table.
	''' </summary>
	Private Sub dpBeginDatumContract_SelectedDateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
		SetLaatsteEindDatumBijNieuweRegel(PMdtContractgegevens)
	End Sub
	''' <summary>
	''' Deletes the selected contract. A saved row is found by its ID, and an unsaved one by TempID,
	''' because all unsaved rows share ID "0". Delete marks a saved row as Deleted, while an Added
	''' row is removed from the table outright. With no selection, oRowview is Nothing, the access
	''' throws, and nothing is deleted.
	''' </summary>
	Private Sub cmdVerwijderenContract_Click(sender As Object, e As RoutedEventArgs)
		Try
			Dim oRowview As DataRowView
			oRowview = CType(Me.dgContracten.SelectedItem, DataRowView)

			pub_sContractID = oRowview("ID").ToString

			Dim oSelectedDataRows() As DataRow
			If pub_sContractID <> "0" Then
				oSelectedDataRows = PMdtContractgegevens.Select("ID='" & pub_sContractID & "'")
				For Each oSelectedDataRow As DataRow In oSelectedDataRows
					oSelectedDataRow.Delete()
				Next
			Else
				Dim sTempID As String
				sTempID = oRowview("TempID").ToString

				oSelectedDataRows = PMdtContractgegevens.Select("TempID='" & sTempID & "'")

				For Each oSelectedDataRow As DataRow In oSelectedDataRows
					oSelectedDataRow.Delete()
				Next
			End If

			Row_Changed(Nothing, Nothing)

		Catch ex As Exception
		End Try
	End Sub

#End Region

#Region "Diplomagegevens"
	''' <summary>
	''' Links a diploma PDF in the same way as contracts, with three differences. There is no
	''' administrator check, pending course edits are saved first, and the dossier tree is not
	''' refreshed.
	''' </summary>
	Private Sub imgZoekPDFDiploma_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
		Try
			Dim depObj As DependencyObject = CType(sender, DependencyObject)
			While depObj IsNot Nothing AndAlso TypeOf depObj IsNot DataGridRow
				depObj = VisualTreeHelper.GetParent(depObj)
			End While

			Dim sOpleidingsID As String = CType(depObj, DataGridRow).Item("ID").ToString()

			If sOpleidingsID = "0" Then
				Me.PMmisc.msgBoxInfo("Sla de nieuwe regel eerst op, s.v.p. Daarna kunt u een PDF koppelen.", MessageBoxButton.OK, Me)
				Exit Sub
			End If

			Dim aSelectedDataRows() As System.Data.DataRow
			aSelectedDataRows = PMdtOpleidinggegevens.Select("ID='" & sOpleidingsID & "'")
			' The matching rows are selected before this save, and the PDF path is written to them
			' after it.
			OpslaanInDB_Opleidinggegevens()

			For Each oSelectedDataRow As DataRow In aSelectedDataRows
				Dim sDiplomaPDFFile As String
				sDiplomaPDFFile = FunctiesLocal.SavePDFfile(_database, "PadPDF", "ID", "tblPersoneelEigenOpleidingen", CInt(sOpleidingsID), CInt(txtPersoonID.Text), sPersoneelsID)
				If sDiplomaPDFFile <> "" Then
					Dim bZonderWijziging As Boolean = (oSelectedDataRow.RowState = DataRowState.Unchanged)
					oSelectedDataRow("PadPDF") = sDiplomaPDFFile
					oSelectedDataRow("PDFJN") = "True"
					If bZonderWijziging Then oSelectedDataRow.AcceptChanges()
				End If
			Next
			' As for contracts: the PDF columns are committed only on rows that had no other
			' pending change, so course changes whose save above was refused stay pending. The
			' buttons are disabled only when no pending change remains in the table.
			If PMdtOpleidinggegevens.GetChanges() Is Nothing Then
				cmdOpslaan.IsEnabled = False
				cmdOpslaanEnSluiten.IsEnabled = False
				cmdHerstellen.IsEnabled = False
				cmdAnnuleren.IsEnabled = False
			End If

		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Opens the clicked course row's PDF relative to pub_sPersDos, the same way as for contracts.
	''' </summary>
	Private Sub imgToonPDFDiploma_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)

		Try
			Dim depObj As DependencyObject = CType(sender, DependencyObject)
			While depObj IsNot Nothing AndAlso TypeOf depObj IsNot DataGridRow
				depObj = VisualTreeHelper.GetParent(depObj)
			End While

			Dim sDiplomaPDFFile As String = CType(depObj, DataGridRow).Item("PadPDF").ToString()
			FunctiesLocal.OpenPDFinExterneViewer(pub_sPersDos & "\" + sDiplomaPDFFile)
		Catch ex As Exception

		End Try

	End Sub
	''' <summary>
	''' Loads the person's course data when the table is empty. It then adds an unsaved row with no
	''' diploma, beginning now. Unlike contracts, earlier courses are not closed.
	''' </summary>
	Private Sub cmdNieuweOpleiding_Click(sender As Object, e As RoutedEventArgs)
		If PMdtOpleidinggegevens.Rows.Count = 0 Then
			Dim iPersoonID As Integer
			iPersoonID = CInt(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(Me.cmbPersoneel), "PersoonID"))
			GetOpleidingGegevens(iPersoonID, True)

		End If

		Try
			Dim oNewPerDataRow As DataRow
			oNewPerDataRow = PMdtOpleidinggegevens.NewRow
			oNewPerDataRow("ID") = "0"
			oNewPerDataRow("TempID") = Guid.NewGuid().ToString()
			oNewPerDataRow("PersoonID") = Me.txtPersoonID.Text
			oNewPerDataRow("PDFJN") = "False"
			oNewPerDataRow("PadPDF") = ""
			oNewPerDataRow("Opmerkingen") = ""
			oNewPerDataRow("Diploma") = False
			oNewPerDataRow("BeginDatum") = Date.Now
			PMdtOpleidinggegevens.Rows.Add(oNewPerDataRow)

			PMdtOpleidinggegevens.DefaultView.Sort = "BeginDatum DESC"
			Me.dgOpleidingen.SelectedIndex = 0
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Uses the same ID or TempID lookup as contract deletion, applied to the course table.
	''' </summary>
	Private Sub cmdVerwijderenOpleiding_Click(sender As Object, e As RoutedEventArgs)
		Try
			Dim oRowview As DataRowView
			oRowview = CType(Me.dgOpleidingen.SelectedItem, DataRowView)

			pub_sOpleidingsID = oRowview("ID").ToString

			Dim oSelectedDataRows() As DataRow
			If pub_sOpleidingsID <> "0" Then
				oSelectedDataRows = PMdtOpleidinggegevens.Select("ID='" & pub_sOpleidingsID & "'")
				For Each oSelectedDataRow As DataRow In oSelectedDataRows
					oSelectedDataRow.Delete()
				Next
			Else
				Dim sTempID As String
				sTempID = oRowview("TempID").ToString

				oSelectedDataRows = PMdtOpleidinggegevens.Select("TempID='" & sTempID & "'")

				For Each oSelectedDataRow As DataRow In oSelectedDataRows
					oSelectedDataRow.Delete()
				Next
			End If

			Row_Changed(Nothing, Nothing)

		Catch ex As Exception
		End Try
	End Sub

#End Region

#Region "Functiegegevens"
	''' <summary>
	''' Closes the current function period and starts a new one with the same even- and odd-week
	''' hours. The first open period found is closed and its hours are copied. Otherwise each closed
	''' period whose end date lies past the running begin date moves that date to its end plus one
	''' day and supplies the hours. The date 1-1-1900 marks that no period was found.
	''' </summary>
	Private Sub cmdNieuweFunctie_Click(sender As Object, e As RoutedEventArgs)
		Try
			Dim decMaEven As Decimal = 0D
			Dim decDiEven As Decimal = 0D
			Dim decWoEven As Decimal = 0D
			Dim decDoEven As Decimal = 0D
			Dim decVrEven As Decimal = 0D
			Dim decZaEven As Decimal = 0D
			Dim decZoEven As Decimal = 0D
			Dim decMaOneven As Decimal = 0D
			Dim decDiOneven As Decimal = 0D
			Dim decWoOneven As Decimal = 0D
			Dim decDoOneven As Decimal = 0D
			Dim decVrOneven As Decimal = 0D
			Dim decZaOneven As Decimal = 0D
			Dim decZoOneven As Decimal = 0D
			Dim dBeginDatumFunctie As Date = CDate("1-1-1900")

			'Lus: vorige functieperiode afsluiten en de uren overnemen, als dat nodig is.
			For Each oFunctieDataRow As DataRow In PMdtFunctiegegevens.Rows
				If oFunctieDataRow.RowState = DataRowState.Deleted Then Continue For
				'Eerst de vorige functie aanpassen, als dat nodig is.
				If oFunctieDataRow("Einddatum") Is DBNull.Value Then
					If Not oFunctieDataRow("Begindatum") Is DBNull.Value AndAlso CDate(oFunctieDataRow("Begindatum")) < Date.Now Then
						oFunctieDataRow("Einddatum") = Date.Now.AddDays(-1)
						dBeginDatumFunctie = Date.Now
					ElseIf Not oFunctieDataRow("Begindatum") Is DBNull.Value AndAlso CDate(oFunctieDataRow("Begindatum")) >= Date.Now Then
						oFunctieDataRow("Einddatum") = CDate(oFunctieDataRow("Begindatum"))
						dBeginDatumFunctie = CDate(oFunctieDataRow("Einddatum")).AddDays(1)
					Else
						oFunctieDataRow("Begindatum") = Date.Now.AddDays(-2)
						oFunctieDataRow("Einddatum") = Date.Now.AddDays(-1)
						dBeginDatumFunctie = Date.Now
					End If
					' A null hours value makes CDec throw, and the catch ends the handler with no
					' new row. Any end date already set above remains.
					decMaEven = CDec(oFunctieDataRow("MaEven"))
					decDiEven = CDec(oFunctieDataRow("DiEven"))
					decWoEven = CDec(oFunctieDataRow("WoEven"))
					decDoEven = CDec(oFunctieDataRow("DoEven"))
					decVrEven = CDec(oFunctieDataRow("VrEven"))
					decZaEven = CDec(oFunctieDataRow("ZaEven"))
					decZoEven = CDec(oFunctieDataRow("ZoEven"))
					decMaOneven = CDec(oFunctieDataRow("MaOneven"))
					decDiOneven = CDec(oFunctieDataRow("DiOneven"))
					decWoOneven = CDec(oFunctieDataRow("WoOneven"))
					decDoOneven = CDec(oFunctieDataRow("DoOneven"))
					decVrOneven = CDec(oFunctieDataRow("VrOneven"))
					decZaOneven = CDec(oFunctieDataRow("ZaOneven"))
					decZoOneven = CDec(oFunctieDataRow("ZoOneven"))
					Exit For
				Else
					If Not oFunctieDataRow("Einddatum") Is DBNull.Value AndAlso dBeginDatumFunctie < CDate(oFunctieDataRow("Einddatum")) Then
						dBeginDatumFunctie = CDate(oFunctieDataRow("Einddatum")).AddDays(1)
						decMaEven = CDec(oFunctieDataRow("MaEven"))
						decDiEven = CDec(oFunctieDataRow("DiEven"))
						decWoEven = CDec(oFunctieDataRow("WoEven"))
						decDoEven = CDec(oFunctieDataRow("DoEven"))
						decVrEven = CDec(oFunctieDataRow("VrEven"))
						decZaEven = CDec(oFunctieDataRow("ZaEven"))
						decZoEven = CDec(oFunctieDataRow("ZoEven"))
						decMaOneven = CDec(oFunctieDataRow("MaOneven"))
						decDiOneven = CDec(oFunctieDataRow("DiOneven"))
						decWoOneven = CDec(oFunctieDataRow("WoOneven"))
						decDoOneven = CDec(oFunctieDataRow("DoOneven"))
						decVrOneven = CDec(oFunctieDataRow("VrOneven"))
						decZaOneven = CDec(oFunctieDataRow("ZaOneven"))
						decZoOneven = CDec(oFunctieDataRow("ZoOneven"))
					End If
				End If
			Next
			'EINDE: vorige functieperiode afsluiten en de uren overnemen.

			If dBeginDatumFunctie = CDate("1-1-1900") Then
				If Me.dpDatumInDienst.SelectedDate.HasValue Then
					dBeginDatumFunctie = Me.dpDatumInDienst.SelectedDate.Value
				End If
			End If

			If Me.dpDatumUitDienst.SelectedDate.HasValue Then
				Dim dDatumUitDienst = Me.dpDatumUitDienst.SelectedDate.Value
				' A new period that would begin on or after the out-of-service date is refused. By
				' then the loop has already closed the previous period, and that change stays in
				' the table.
				If dBeginDatumFunctie >= dDatumUitDienst Then
					Me.PMmisc.msgBoxInfo("Let op: deze medewerker is reeds uit dienst op de begindatum van de nieuwe functieperiode! Controleer de gegevens en pas zonodig aan.", MessageBoxButton.OK, Me)
					Exit Sub
				End If
			End If

			Dim oNewPerDataRow As DataRow
			oNewPerDataRow = PMdtFunctiegegevens.NewRow
			oNewPerDataRow("ID") = "0"
			oNewPerDataRow("TempID") = Guid.NewGuid().ToString()
			oNewPerDataRow("PersoonID") = txtPersoonID.Text
			oNewPerDataRow("MaEven") = decMaEven
			oNewPerDataRow("DiEven") = decDiEven
			oNewPerDataRow("WoEven") = decWoEven
			oNewPerDataRow("DoEven") = decDoEven
			oNewPerDataRow("VrEven") = decVrEven
			oNewPerDataRow("ZaEven") = decZaEven
			oNewPerDataRow("ZoEven") = decZoEven
			' Example: hours of 8, 8, 8, 8, 4, 0 and 0 give TotaalEven 36.
			oNewPerDataRow("TotaalEven") = decMaEven + decDiEven + decWoEven + decDoEven + decVrEven + decZaEven + decZoEven
			oNewPerDataRow("MaOneven") = decMaOneven
			oNewPerDataRow("DiOneven") = decDiOneven
			oNewPerDataRow("WoOneven") = decWoOneven
			oNewPerDataRow("DoOneven") = decDoOneven
			oNewPerDataRow("VrOneven") = decVrOneven
			oNewPerDataRow("ZaOneven") = decZaOneven
			oNewPerDataRow("ZoOneven") = decZoOneven
			oNewPerDataRow("TotaalOneven") = decMaOneven + decDiOneven + decWoOneven + decDoOneven + decVrOneven + decZaOneven + decZoOneven
			oNewPerDataRow("BeginDatum") = dBeginDatumFunctie
			PMdtFunctiegegevens.Rows.Add(oNewPerDataRow)

			PMdtFunctiegegevens.DefaultView.Sort = "BeginDatum DESC"
			Me.dgFuncties.SelectedIndex = 0
		Catch ex As Exception
		End Try

	End Sub
	Private Sub dpBeginDatumFunctie_SelectedDateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
		SetLaatsteEindDatumBijNieuweRegel(PMdtFunctiegegevens)
	End Sub
	''' <summary>
	''' With exactly one current period the delete is refused. Otherwise the same ID or TempID
	''' lookup as contract deletion applies.
	''' </summary>
	Private Sub cmdVerwijderenFunctie_Click(sender As Object, e As RoutedEventArgs)

		Try
			' Select() returns only current rows, so rows marked Deleted are not counted.
			If PMdtFunctiegegevens.Select().Length = 1 Then
				Me.PMmisc.msgBoxInfo("Er dient minimaal 1 functieperiode te blijven bestaan! Pas evt. de gegevens aan.", MessageBoxButton.OK, Me)
				Exit Sub
			End If

			Dim oRowview As DataRowView
			oRowview = CType(Me.dgFuncties.SelectedItem, DataRowView)

			pub_sFunctieID = oRowview("ID").ToString

			Dim oSelectedDataRows() As DataRow
			If pub_sFunctieID <> "0" Then
				oSelectedDataRows = PMdtFunctiegegevens.Select("ID='" & pub_sFunctieID & "'")
				For Each oSelectedDataRow As DataRow In oSelectedDataRows
					oSelectedDataRow.Delete()
				Next
			Else
				Dim sTempID As String
				sTempID = oRowview("TempID").ToString

				oSelectedDataRows = PMdtFunctiegegevens.Select("TempID='" & sTempID & "'")

				For Each oSelectedDataRow As DataRow In oSelectedDataRows
					oSelectedDataRow.Delete()
				Next
			End If

			Row_Changed(Nothing, Nothing)

		Catch ex As Exception
		End Try
	End Sub

#End Region


End Class
