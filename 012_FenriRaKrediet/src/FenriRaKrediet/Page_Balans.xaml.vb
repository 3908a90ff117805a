' This partial window class handles the balance-sheet notes of a credit report, which are kept as
' rows in shared data tables. It aligns the people in the equity notes table with those in the
' other-notes table for both the current and the previous period. It also turns row flags into
' count and type texts for directors and for loans, advances and guarantees. ShowJuistePopup picks
' one of five list popups, stores its ID, list view and table in the shared current fields,
' filters the table and opens the popup at the mouse.
Imports System.Data
Imports System.ServiceModel
Imports System.Windows
Imports System.Windows.Automation.Peers
Imports System.Windows.Automation.Provider
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives

Namespace FenriRaKrediet
Partial Class CreditReportWindow3
	Inherits System.Windows.Window

#Region " Global Variables "

#End Region

#Region " Controls "

	Friend WithEvents cmdEquityBusinessNaturalPersonSpecification As System.Windows.Controls.Button
	''' <summary>
	''' Each popup has its own sortable list view and two title text blocks, which ShowJuistePopup
	''' fills from sTitel1 and sTitel2 when that popup is chosen.
	''' </summary>
	Friend WithEvents PopupToelichtingBalans As System.Windows.Controls.Primitives.Popup
	Friend WithEvents lvwToelichtingBalans As SortableWPFGridView.SortableListView
	Friend WithEvents txtInfoPopupToelichtingBalansTitel1 As System.Windows.Controls.TextBlock
	Friend WithEvents txtInfoPopupToelichtingBalansTitel2 As System.Windows.Controls.TextBlock
	Friend WithEvents PopupToelichtingBalansBancairRegistergoederen As System.Windows.Controls.Primitives.Popup
	Friend WithEvents lvwToelichtingBalansBancairRegistergoederen As SortableWPFGridView.SortableListView
	Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1 As System.Windows.Controls.TextBlock
	Friend WithEvents txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2 As System.Windows.Controls.TextBlock
	Friend WithEvents PopupToelichtingBalansBancairVorderingen As System.Windows.Controls.Primitives.Popup
	Friend WithEvents lvwToelichtingBalansBancairVorderingen As SortableWPFGridView.SortableListView
	Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel1 As System.Windows.Controls.TextBlock
	Friend WithEvents txtInfoPopupToelichtingBalansBancairVorderingenTitel2 As System.Windows.Controls.TextBlock
	Friend WithEvents PopupToelichtingBalansBancairVerplichtingen As System.Windows.Controls.Primitives.Popup
	Friend WithEvents lvwToelichtingBalansBancairVerplichtingen As SortableWPFGridView.SortableListView
	Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1 As System.Windows.Controls.TextBlock
	Friend WithEvents txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2 As System.Windows.Controls.TextBlock
	Friend WithEvents PopupOverigeToelichtingen As System.Windows.Controls.Primitives.Popup
	Friend WithEvents lvwOverigeToelichtingen As SortableWPFGridView.SortableListView
	Friend WithEvents txtInfoPopupOverigeToelichtingenTitel1 As System.Windows.Controls.TextBlock
	Friend WithEvents txtInfoPopupOverigeToelichtingenTitel2 As System.Windows.Controls.TextBlock

#End Region

#Region " Methodes "

	''' <summary>
	''' Makes the equity person rows match the other-notes person rows. It first deletes equity rows
	''' that have no matching person, then adds equity rows for people that are missing. A person
	''' matches on trimmed first name, trimmed family name and birth date.
	''' </summary>
	Private Sub GelijkTrekkenVennotenToelichtingBalans()

		' Both table IDs come from button names minus their first three characters, so
		' "cmdEquityBusinessNaturalPersonSpecification" gives
		' "EquityBusinessNaturalPersonSpecification".
		Dim sIDnlcd_FirstNameFullAddress As String = cmdBusinessPartnersSpecification.Name.Substring(3)
		Dim sIDEquity As String = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)

		Dim sFirstNameOverigeToelichting As String = ""
		Dim sFirstNameToelichting As String = ""

		Dim sFamilyNameOverigeToelichting As String = ""
		Dim sFamilyNameToelichting As String = ""

		Dim sDateOfBirthOverigeToelichting As String = ""
		Dim sDateOfBirthToelichting As String = ""

		Dim sGUID As String = ""

		Dim bGevondenRow As Boolean

		Dim bIsVorigePeriodeTemp As Boolean = False

		' Pass 1 works on the current-period rows (IsVorigePeriode=0) and pass 2 on the
		' previous-period rows (=1). The other-notes rows are not split by period, so both passes
		' compare against the same people.
		For iVorigePeriode As Integer = 1 To 2 Step 1

			If iVorigePeriode = 2 Then
				bIsVorigePeriodeTemp = True
			End If

			' Select returns an array of rows, so deleting a row inside this loop does not disturb
			' the loop. Deleted rows are left out of the later Select calls in the add phase.
			For Each row As DataRow In virtualPMdtToelichtingBalansMeervoudig.Select("ID='" & sIDEquity & "' AND IsVorigePeriode=" & IIf(bIsVorigePeriodeTemp, "1", "0"))

				bGevondenRow = False

				' Trimming is written back into the row, so the stored names stay normalised as
				' well as the compared ones.
				row("nlcd_FirstName") = row("nlcd_FirstName").ToString().Trim
				row("nlcd_FamilyName") = row("nlcd_FamilyName").ToString().Trim
				sFirstNameToelichting = row("nlcd_FirstName").ToString()
				sFamilyNameToelichting = row("nlcd_FamilyName").ToString()
				' Dates are compared as dd-MM-yyyy text, so the time of day is ignored. For
				' example, 5 March 1980 at 14:00 and 5 March 1980 at midnight both give
				' "05-03-1980", and a missing date compares as an empty string.
				If Not row("nlcd_DateOfBirth") Is System.DBNull.Value Then
					sDateOfBirthToelichting = Format(CDate(row("nlcd_DateOfBirth")), "dd-MM-yyyy")
				Else
					sDateOfBirthToelichting = ""
				End If

				For Each rowOverig As DataRow In virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & sIDnlcd_FirstNameFullAddress & "'")

					rowOverig("FirstName") = rowOverig("FirstName").ToString().Trim
					rowOverig("FamilyName") = rowOverig("FamilyName").ToString().Trim

					sFirstNameOverigeToelichting = rowOverig("FirstName").ToString()
					sFamilyNameOverigeToelichting = rowOverig("FamilyName").ToString()
					If Not rowOverig("DateOfBirth") Is System.DBNull.Value Then
						sDateOfBirthOverigeToelichting = Format(CDate(rowOverig("DateOfBirth")), "dd-MM-yyyy")
					Else
						sDateOfBirthOverigeToelichting = ""
					End If

					' All three fields must be equal. The first equal other-notes person ends the
					' search, and the equity row is then kept.
					If sFirstNameOverigeToelichting = sFirstNameToelichting And sFamilyNameOverigeToelichting = sFamilyNameToelichting And sDateOfBirthOverigeToelichting = sDateOfBirthToelichting Then

						bGevondenRow = True
						Exit For

					End If

				Next

				If Not bGevondenRow Then

					row.Delete()

				End If

			Next

			' Add phase: for each other-notes person, search this period's equity rows for a
			' match, using the same trimming and date rules.
			For Each rowOverig As DataRow In virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & sIDnlcd_FirstNameFullAddress & "'")

				bGevondenRow = False

				rowOverig("FirstName") = rowOverig("FirstName").ToString().Trim
				rowOverig("FamilyName") = rowOverig("FamilyName").ToString().Trim

				sFirstNameOverigeToelichting = rowOverig("FirstName").ToString()
				sFamilyNameOverigeToelichting = rowOverig("FamilyName").ToString()
				If Not rowOverig("DateOfBirth") Is System.DBNull.Value Then
					sDateOfBirthOverigeToelichting = Format(CDate(rowOverig("DateOfBirth")), "dd-MM-yyyy")
				Else
					sDateOfBirthOverigeToelichting = ""
				End If

				For Each row As DataRow In virtualPMdtToelichtingBalansMeervoudig.Select("ID='" & sIDEquity & "' AND IsVorigePeriode=" & IIf(bIsVorigePeriodeTemp, "1", "0"))

					row("nlcd_FirstName") = row("nlcd_FirstName").ToString().Trim
					row("nlcd_FamilyName") = row("nlcd_FamilyName").ToString().Trim

					sFirstNameToelichting = row("nlcd_FirstName").ToString()
					sFamilyNameToelichting = row("nlcd_FamilyName").ToString()
					If Not row("nlcd_DateOfBirth") Is System.DBNull.Value Then
						sDateOfBirthToelichting = Format(CDate(row("nlcd_DateOfBirth")), "dd-MM-yyyy")
					Else
						sDateOfBirthToelichting = ""
					End If

					If sFirstNameToelichting = sFirstNameOverigeToelichting And sFamilyNameToelichting = sFamilyNameOverigeToelichting And sDateOfBirthToelichting = sDateOfBirthOverigeToelichting Then

						bGevondenRow = True
						Exit For

					End If

				Next

				' People without a family name are never copied, so blank other-notes rows do not
				' create empty equity rows.
				If Not bGevondenRow And sFamilyNameOverigeToelichting <> "" Then

					Dim rNewToelichtingBalans As DataRow
					' The new row gets a fresh GUID and the flag for the current pass. The birth
					' date is copied as the original value only when one is present; otherwise the
					' column keeps its default.
					rNewToelichtingBalans = virtualPMdtToelichtingBalansMeervoudig.NewRow

					sGUID = Guid.NewGuid.ToString

					rNewToelichtingBalans("ID") = sIDEquity
					rNewToelichtingBalans("GUID") = sGUID
					rNewToelichtingBalans("IsVorigePeriode") = bIsVorigePeriodeTemp
					rNewToelichtingBalans("nlcd_FirstName") = sFirstNameOverigeToelichting
					rNewToelichtingBalans("nlcd_FamilyName") = sFamilyNameOverigeToelichting
					If sDateOfBirthOverigeToelichting <> "" Then
						rNewToelichtingBalans("nlcd_DateOfBirth") = rowOverig("DateOfBirth")
					End If

					virtualPMdtToelichtingBalansMeervoudig.Rows.Add(rNewToelichtingBalans)

				End If

			Next

		Next

	End Sub

	''' <summary>
	''' Fills the count boxes only when the active other-notes ID is the directors or the partners
	''' specification; any other ID changes nothing. Directors are counted twice with extra filter
	''' text: current non-supervisory directors and current supervisory directors. Former directors
	''' are left out of both counts. Partners are counted with no extra filter. Format "0" shows the
	''' whole number, for example 3 becomes "3".
	''' </summary>
	Private Sub ZetTotaalAantalOverigeToelichtingen()

		Select Case sOverigeToelichtingenMeervoudigID

			Case "ManagingSupervisoryDirectorsSpecification", "BusinessPartnersSpecification"

				' Hoeveelheden

				Dim iCount As Integer = 0

				Select Case sOverigeToelichtingenMeervoudigID

					Case "ManagingSupervisoryDirectorsSpecification"

						iCount = HaalAantalUitDataTable(Nothing, "", " AND IsCommissaris=0 AND IsVoormaligBestuurderOfCommissaris=0")
						txtNumberOfManagingDirectorsInFTEs.Text = Format(iCount, "0").ToString

						iCount = HaalAantalUitDataTable(Nothing, "", " AND IsCommissaris=1 AND IsVoormaligBestuurderOfCommissaris=0")
						txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(iCount, "0").ToString

					Case "BusinessPartnersSpecification"

						iCount = HaalAantalUitDataTable(Nothing, "", "")
						txtNumberOfBusinessPartnersInFTEs.Text = Format(iCount, "0").ToString

					Case Else

				End Select

		End Select

	End Sub

	''' <summary>
	''' Builds a type label from two flags on the selected row. For example, IsCommissaris=True and
	''' IsVoormaligBestuurderOfCommissaris=False give "Commissaris (huidig)". The same label is
	''' written to two columns so both list views show it.
	''' </summary>
	Private Sub ZetTypeBestuurderOfCommissaris()

		Try

			Dim sType As String = ""

			Dim rSelected As DataRow
			rSelected = PMmisc.GetSelectedDataRowFromListView(lvwOverigeToelichtingen)

			If CBool(rSelected("IsCommissaris")) Then

				sType = "Commissaris"

			Else

				sType = "Bestuurder"

			End If

			If CBool(rSelected("IsVoormaligBestuurderOfCommissaris")) Then

				sType &= " (voormalig)"

			Else

				sType &= " (huidig)"

			End If

			rSelected("DirectorType") = sType

			rSelected("LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeDirector") = sType

		Catch ex As Exception

		End Try

	End Sub

	''' <summary>
	''' Keeps the loan, advance and guarantee flags mutually exclusive. The checkbox that was
	''' clicked clears the other two flags and sets the type text; for example, chkIsVoorschot
	''' clears IsLening and IsGarantie and writes "Voorschot". Its own flag is not set here.
	''' </summary>
	Private Sub ZetSoortLeningVoorschotGarantie(myCheckBox As CheckBox)

		Try

			Dim sType As String = ""

			Dim rSelected As DataRow
			rSelected = PMmisc.GetSelectedDataRowFromListView(lvwOverigeToelichtingen)

			If myCheckBox.Name = "chkIsLening" Then

				sType = "Lening"

				rSelected("IsVoorschot") = False

				rSelected("IsGarantie") = False

			ElseIf myCheckBox.Name = "chkIsVoorschot" Then

				sType = "Voorschot"

				rSelected("IsLening") = False

				rSelected("IsGarantie") = False

			ElseIf myCheckBox.Name = "chkIsGarantie" Then

				sType = "Garantie"

				rSelected("IsLening") = False

				rSelected("IsVoorschot") = False

			End If

			' For a checkbox name outside the three handled names, an empty type is written here
			' without clearing any flag.
			rSelected("LoansAdvancesGuaranteesOnBehalfOfDirectorsTypeLoanAdvanceGuarantee") = sType

		Catch ex As Exception

		End Try

	End Sub

	''' <summary>
	''' Records the sender as the current text box before running the check for the other-data table
	''' and grid.
	''' </summary>
	Private Sub txtProvisionsArticlesAssociationProfitAppropriation_LostFocus(sender As Object, e As RoutedEventArgs)

		currentTextBox = sender
		CheckDataIndividueleTextBox(virtualPMdtOverigeGegevens, grdOverigeGegevens, Nothing, Nothing)

	End Sub

	Private Sub txtColOmschrijving_GotFocus(sender As Object, e As RoutedEventArgs)

		SelecteerActieveRij(sender)

	End Sub

	''' <summary>
	''' Chooses the popup by comparing control names. If no name matches, the current fields keep
	''' the values from the previous call.
	''' </summary>
	Private Sub ShowJuistePopup(ByVal sSender As String, pPopup As Popup)

		' HaalAlleKnopInfo runs first with the sender key; sTitel1 and sTitel2 are only read after
		' it returns.
		HaalAlleKnopInfo(sSender)

		If pPopup.Name = PopupToelichtingBalans.Name Then

			currentID = sToelichtingBalansMeervoudigID
			currentListView = lvwToelichtingBalans
			currentDataTable = virtualPMdtToelichtingBalansMeervoudig

			txtInfoPopupToelichtingBalansTitel1.Text = sTitel1
			txtInfoPopupToelichtingBalansTitel2.Text = sTitel2

		ElseIf pPopup.Name = PopupToelichtingBalansBancairRegistergoederen.Name Then

			currentID = sToelichtingBalansBancairRegistergoederenMeervoudigID
			currentListView = lvwToelichtingBalansBancairRegistergoederen
			currentDataTable = virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig

			txtInfoPopupToelichtingBalansBancairRegistergoederenTitel1.Text = sTitel1
			txtInfoPopupToelichtingBalansBancairRegistergoederenTitel2.Text = sTitel2

		ElseIf pPopup.Name = PopupToelichtingBalansBancairVorderingen.Name Then

			currentID = sToelichtingBalansBancairVorderingenMeervoudigID
			currentListView = lvwToelichtingBalansBancairVorderingen
			currentDataTable = virtualPMdtToelichtingBalansBancairVorderingenMeervoudig

			txtInfoPopupToelichtingBalansBancairVorderingenTitel1.Text = sTitel1
			txtInfoPopupToelichtingBalansBancairVorderingenTitel2.Text = sTitel2

		ElseIf pPopup.Name = PopupToelichtingBalansBancairVerplichtingen.Name Then

			currentID = sToelichtingBalansBancairVerplichtingenMeervoudigID
			currentListView = lvwToelichtingBalansBancairVerplichtingen
			currentDataTable = virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig

			txtInfoPopupToelichtingBalansBancairVerplichtingenTitel1.Text = sTitel1
			txtInfoPopupToelichtingBalansBancairVerplichtingenTitel2.Text = sTitel2

		ElseIf pPopup.Name = PopupOverigeToelichtingen.Name Then

			currentID = sOverigeToelichtingenMeervoudigID
			currentListView = lvwOverigeToelichtingen
			currentDataTable = virtualPMdtOverigeToelichtingenMeervoudig

			txtInfoPopupOverigeToelichtingenTitel1.Text = sTitel1
			txtInfoPopupOverigeToelichtingenTitel2.Text = sTitel2

		End If

		ZetKolommen(currentListView)
		' The filter shows one ID and one period. For example, ID "BusinessPartnersSpecification"
		' with bVorigePeriode False gives "ID='BusinessPartnersSpecification' AND
		' IsVorigePeriode=0".
		currentDataTable.DefaultView.RowFilter = "ID='" & currentID & "' AND IsVorigePeriode=" & IIf(bVorigePeriode, "1", "0")
		currentListView.DataContext = currentDataTable

		' The popup opens at the mouse pointer, and with StaysOpen False it closes when the user
		' clicks outside it.
		pPopup.Placement = Primitives.PlacementMode.MousePoint
		pPopup.StaysOpen = False
		pPopup.IsOpen = True

	End Sub

#End Region

End Class
End Namespace
