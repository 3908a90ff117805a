' Drives what the credit report window shows: a modal zoom dialog with the detail rows behind a
' TordeLix balance, tooltips that show an element's value from the other period, and which tabs,
' grids and element controls are enabled, disabled or hidden. That control state comes from shared
' window fields: bVorigePeriode, bVorigePeriodeOpnemen, bGecontroleerd, bVerzonden,
' sActieveRechtsvorm and sActieveJaarrekeningType. Element controls are tied to rows of
' PMfuncties.PMdtElementen by name, a three-letter prefix such as "txt", "chk" or "cmb" followed
' by the row's ID, so renaming a control breaks that link. ZetToolTipEnOmschrijvingTordeLixElement
' fills the description and tooltip fields that ToonZoomTordeLixVenster reads later. The two Check
' functions answer whether an element or tuple applies to the active legal form and statement
' type.
Imports System.Xml.Serialization
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Forms.ListView
Imports System.Windows.Media.Effects
Imports System.Windows.Input
Imports System.Windows.Controls.Primitives
Imports BRANODEX.Domain

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
	Inherits System.Windows.Window

#Region "TordeLix"
	''' <summary>
	''' Opens the zoom dialog for the element behind myTextBox only when HaalSaldoUitTordeLixElement
	''' returns a non-empty balance and PMacc.dtDetails holds rows; otherwise nothing happens.
	''' </summary>
	Private Sub ToonZoomTordeLixVenster(ByVal myTextBox As Controls.TextBox)
		' The element ID is the control name without its three-letter prefix, e.g.
		' "txtShareCapital" gives "ShareCapital"; a name shorter than three characters makes
		' Substring throw.
		Dim sTordeLixElement As String = myTextBox.Name.Substring(3)
		Dim sTordeLixElementSaldo As String = HaalSaldoUitTordeLixElement(sTordeLixElement)
		If sTordeLixElementSaldo <> "" And Not PMacc.dtDetails Is Nothing AndAlso PMacc.dtDetails.Rows.Count <> 0 Then
			' Is Nothing when the text box is not inside a popup; each use below checks for that.
			Dim myParentPopup As Controls.Primitives.Popup = HaalParentPopup(myTextBox)
			Dim mouseLocation = Mouse.GetPosition(Me)
			Dim topLeftScreen As Point = Me.PointToScreen(mouseLocation)
			Dim myZoomTordeLix = New ZoomTordeLixWindow
			' Places the dialog up and to the left of the pointer: a pointer at screen point
			' (1000, 600) puts its top-left corner at (205, 300). Nothing here keeps the dialog on
			' screen.
			myZoomTordeLix.Left = topLeftScreen.X - 795
			myZoomTordeLix.Top = topLeftScreen.Y - 300
			' DataTable.Copy gives the dialog its own rows, so changes made through its list view
			' do not reach PMacc.dtDetails.
			Dim dt As DataTable = PMacc.dtDetails.Copy
			myZoomTordeLix.lvwZoomTordeLix.DataContext = dt

			Dim sCurrentClient As String = ""
			' Any failure to read the selected client leaves sCurrentClient empty, which only
			' drops the " van ..." part of the title.
			Try
				sCurrentClient = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwKlanten), "BedrijfsNaam").ToString
			Catch ex As Exception
			End Try
			Dim iJaar As Integer
			Dim iPeriode As Integer
			iJaar = iTordeLixJaar
			iPeriode = iTordeLixPeriode
			' While the previous period is shown, the dialog reports the previous year and period
			' instead of the current ones.
			If bVorigePeriode = True Then
				iJaar = iTordeLixJaarVorig
				iPeriode = iTordeLixPeriodeVorig
			End If
			' The figure currently displayed in the clicked box, compared below with the computed
			' balance.
			Dim sBalansWenV As String = myTextBox.Text
			myZoomTordeLix.Title = "TordeLix gegevens" & IIf(sCurrentClient <> "", " van " & sCurrentClient, "")

			myZoomTordeLix.txtInfoElement.Text = sOmschrijvingTordeLixElement

			myZoomTordeLix.txtInfoJaarPeriode.Text = iJaar.ToString & " - " & iPeriode.ToString
			myZoomTordeLix.txtZoomTordeLixTotaal.Text = sTordeLixElementSaldo
			myZoomTordeLix.txtZoomTordeLixTotaalBalansWenV.Text = sBalansWenV
			Dim bTotaalBalansWenV As Visibility = Visibility.Hidden
			' Plain string comparison: the Balans/WenV figure and its label appear only when its
			' text differs from the balance text, so "1.000" and "1000" count as different.
			If sTordeLixElementSaldo <> sBalansWenV Then
				bTotaalBalansWenV = Visibility.Visible
			End If

			myZoomTordeLix.txtZoomTordeLixTotaalBalansWenV.Visibility = bTotaalBalansWenV
			myZoomTordeLix.txtInfoZoomTordeLixTotaalBalansWenV.Visibility = bTotaalBalansWenV

			'ToolTip
			If sToolTipTordeLixElement <> "" Then
				' With an empty tooltip only the list's tooltip is cleared; txtZoomTordeLixTotaal
				' keeps the tooltip it was created with.
				myZoomTordeLix.lvwZoomTordeLix.ToolTip = sToolTipTordeLixElement
				myZoomTordeLix.txtZoomTordeLixTotaal.ToolTip = sToolTipTordeLixElement
			Else
				myZoomTordeLix.lvwZoomTordeLix.ToolTip = Nothing
			End If
			' StaysOpen keeps the parent popup from closing while the modal dialog has focus and
			' is reset once ShowDialog returns; the window is dimmed to 0.8 opacity for the same
			' span.
			If Not myParentPopup Is Nothing Then myParentPopup.StaysOpen = True
			Me.Opacity = 0.8
			myZoomTordeLix.ShowDialog()
			Me.Opacity = 1
			If Not myParentPopup Is Nothing Then myParentPopup.StaysOpen = False
		End If
	End Sub

	''' <summary>
	''' Sets the tooltip to the element's value from the other period: while the previous period is
	''' shown it reads the current-period table and labels it "Huidige periode", otherwise it reads
	''' the previous-period table and labels it "Vorige periode".
	''' </summary>
	Private Sub ZetToolTipTextBoxHuidigeOfVorigePeriode(ByVal myTextBox As Controls.TextBox)
		myTextBox.ToolTip = Nothing
		Dim dtToelichtingBalans As DataTable = Nothing
		' The source table depends on where the text box sits. A popup whose name contains
		' "balans" or "wenv" (case-insensitive) uses the note tables, and a text box directly in
		' grdBalans or grdWenv uses the statement tables. Anywhere else, the tooltip stays
		' cleared.
		Dim myParentPopup As Controls.Primitives.Popup = HaalParentPopup(myTextBox)
		If Not myParentPopup Is Nothing Then
			If myParentPopup.Name.ToLower.IndexOf("balans") <> -1 Then
				If bVorigePeriode = True Then
					dtToelichtingBalans = virtualPMdtToelichtingBalans
				Else
					dtToelichtingBalans = virtualPMdtToelichtingBalansVorigePeriode
				End If
			ElseIf myParentPopup.Name.ToLower.IndexOf("wenv") <> -1 Then
				If bVorigePeriode = True Then
					dtToelichtingBalans = virtualPMdtToelichtingWenv
				Else
					dtToelichtingBalans = virtualPMdtToelichtingWenvVorigePeriode
				End If
			Else
				Exit Sub
			End If
		Else
			Dim myParentGrid As Grid = HaalParentGrid(myTextBox)
			If Not myParentGrid Is Nothing Then
				If myParentGrid.Name = grdBalans.Name Then
					If bVorigePeriode = True Then
						dtToelichtingBalans = virtualPMdtBalans
					Else
						dtToelichtingBalans = virtualPMdtBalansVorigePeriode
					End If
				ElseIf myParentGrid.Name = grdWenv.Name Then
					If bVorigePeriode = True Then
						dtToelichtingBalans = virtualPMdtWenv
					Else
						dtToelichtingBalans = virtualPMdtWenvVorigePeriode
					End If
				Else
					Exit Sub
				End If
			Else
				Exit Sub
			End If
		End If

		' Only the first row is read, in the column named after the control without its prefix; a
		' table lacking that column makes the DataRow indexer throw. An empty value is shown as
		' "geen waarde".
		If Not dtToelichtingBalans Is Nothing Then
			If dtToelichtingBalans.Rows.Count > 0 Then
				Dim sElement As String
				sElement = myTextBox.Name.Substring(3)
				Dim sVorigeWaarde As String = dtToelichtingBalans.Rows(0)(sElement).ToString
				If sVorigeWaarde = "" Then
					sVorigeWaarde = "geen waarde"
				End If
				If bVorigePeriode = True Then
					sVorigeWaarde = "Huidige periode: " & sVorigeWaarde
				Else
					sVorigeWaarde = "Vorige periode: " & sVorigeWaarde
				End If
				myTextBox.ToolTip = sVorigeWaarde
			End If
		End If
	End Sub

	''' <summary>
	''' Fills sOmschrijvingTordeLixElement and sToolTipTordeLixElement, which
	''' ToonZoomTordeLixVenster reads afterwards. An empty sSubcodes clears both.
	''' </summary>
	Private Sub ZetToolTipEnOmschrijvingTordeLixElement(ByVal sSubcodes As String, ByVal sSubcodesNegeren As String, ByVal iOmrekenfactor As Integer,
														  ByVal iSoortTelling As BRANODEX.Accountancy.SoortTelling, ByVal sOmschrijving As String)
		' Example: sSubcodes "1000;1100", iOmrekenfactor -1 and SoortTelling.NVT give a tooltip
		' listing "1000 | 1100", type "credit" and telling "normaal". Any factor other than -1 is
		' reported as debet.
		Dim sToolTipText As String = ""
		sOmschrijvingTordeLixElement = ""
		If sSubcodes <> "" Then
			sOmschrijvingTordeLixElement = sOmschrijving
			sToolTipText = "Saldo '" & sOmschrijvingTordeLixElement & "' opgebouwd uit:" & Environment.NewLine & "Subcodegroep(en): " & sSubcodes.Replace(";", " | ")
			If sSubcodesNegeren <> "" Then sToolTipText = sToolTipText & Environment.NewLine & "Subcode(s) negeren: " & sSubcodesNegeren.Replace(";", " | ")
			sToolTipText = sToolTipText & Environment.NewLine & "Type: "
			If iOmrekenfactor = -1 Then
				sToolTipText = sToolTipText & "credit"
			Else
				sToolTipText = sToolTipText & "debet"
			End If
			sToolTipText = sToolTipText & Environment.NewLine & "Telling: "
			' A SoortTelling value not matched by these branches leaves "Telling: " with nothing
			' after it.
			If iSoortTelling = BRANODEX.Accountancy.SoortTelling.NVT Then
				sToolTipText = sToolTipText & "normaal"
			ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefIndividueel Then
				sToolTipText = sToolTipText & "afwijkend, alleen subcodes met debet bedragen"
			ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefGroep Then
				sToolTipText = sToolTipText & "afwijkend, bevat subcodegroep die als geheel debet is"
			ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefIndividueel Then
				sToolTipText = sToolTipText & "afwijkend, alleen subcodes met credit bedragen"
			ElseIf iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefGroep Then
				sToolTipText = sToolTipText & "afwijkend, bevat subcodegroep die als geheel credit is"
			End If
		End If
		sToolTipTordeLixElement = sToolTipText
	End Sub
#End Region

	''' <summary>
	''' Ignored while iActieveRapportage is 0; otherwise copies the checkbox state into
	''' bVorigePeriodeOpnemen and refreshes the period panels.
	''' </summary>
	Private Sub chkVorigePeriodeOpnemen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
		If iActieveRapportage <> 0 Then
			bVorigePeriodeOpnemen = chkVorigePeriodeOpnemen.IsChecked
			ZichtbaarheidStackpanelVorigePeriode()
		End If
	End Sub

	''' <summary>
	''' While the previous period is shown, the six tabs below are disabled. The checkbox follows
	''' the same state only when the report is neither sent nor checked; otherwise its enabled state
	''' is left as it was.
	''' </summary>
	Private Sub ZichtbaarheidTabbladenVorigePeriode()
		Dim bEnabled As Boolean = True
		If bVorigePeriode = True Then
			bEnabled = False
		End If
		tabAlgemeen.IsEnabled = bEnabled
		tabGrondslagen.IsEnabled = bEnabled
		tabToelichtingBalans.IsEnabled = bEnabled
		tabToelichtingWenv.IsEnabled = bEnabled
		tabOverigeToelichtingen.IsEnabled = bEnabled
		tabOverigeGegevens.IsEnabled = bEnabled
		If bVerzonden = False And bGecontroleerd = False Then chkVorigePeriodeOpnemen.IsEnabled = bEnabled
	End Sub

	''' <summary>
	''' A checked report (bGecontroleerd) locks all grids and refresh buttons. A sent report
	''' (bVerzonden) always locks the previous-period checkbox, even when it is not checked.
	''' </summary>
	Private Sub ZichtbaarheidGrids()
		Dim bEnabled As Boolean = True
		If bGecontroleerd = True Then
			bEnabled = False
		End If

		grdAlgemeen.IsEnabled = bEnabled
		grdBalans.IsEnabled = bEnabled
		grdWenv.IsEnabled = bEnabled
		grdGrondslagen.IsEnabled = bEnabled
		grdToelichtingBalans.IsEnabled = bEnabled
		grdToelichtingWenv.IsEnabled = bEnabled
		grdOverigeToelichtingen.IsEnabled = bEnabled
		grdOverigeGegevens.IsEnabled = bEnabled
		If bVerzonden = True Then
			chkVorigePeriodeOpnemen.IsEnabled = False
		Else
			chkVorigePeriodeOpnemen.IsEnabled = bEnabled
		End If

		cmdToelichtingBalansVervers.IsEnabled = bEnabled
		cmdToelichtingWenvVervers.IsEnabled = bEnabled
		cmdGrondslagenVervers.IsEnabled = bEnabled
	End Sub

	''' <summary>
	''' The period choice panels on both statement tabs are usable only while the previous period is
	''' included.
	''' </summary>
	Private Sub ZichtbaarheidStackpanelVorigePeriode()
		stpBalansPeriode.IsEnabled = bVorigePeriodeOpnemen
		stpWenvPeriode.IsEnabled = bVorigePeriodeOpnemen
	End Sub

	''' <summary>
	''' Hides the previous-year and previous-period inputs of the new-report popup when the previous
	''' period is not included, unless bToonAlles forces them visible.
	''' </summary>
	Private Sub ZichtbaarheidPopNieuwTordeLix(Optional bToonAlles As Boolean = False)
		Dim iZichtbaarheid As Visibility = Visibility.Visible
		If bToonAlles = False Then
			If bVorigePeriodeOpnemen = False Then
				iZichtbaarheid = Visibility.Hidden
			End If
		End If

		txtInfoPopupNieuwKlantVorig.Visibility = iZichtbaarheid
		cmbPopupNieuwKlantJaarVorig.Visibility = iZichtbaarheid
		cmbPopupNieuwKlantPeriodeVorig.Visibility = iZichtbaarheid
	End Sub

	''' <summary>
	''' BV and NV map to element legal-form code "R", and the four partnership forms map to "N". Any
	''' other value exits before any element control, total or grid is touched. Fixed buttons and
	''' captions are switched first, then each element row.
	''' </summary>
	Private Sub ZichtbaarheidRechtsvorm()
		Dim sElementID As String
		Dim sElementRechtsvorm As String = ""
		Dim sRechtsvormCode As String = ""
		sRechtsvormCode = sActieveRechtsvorm
		Select Case sRechtsvormCode
			Case "Besloten vennootschap", "Naamloze vennootschap"

				sElementRechtsvorm = "R"
				cmbFinancialStatementType.IsEnabled = True
				cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post overige reserves..."
				cmdBalansSpecificatieAandelenkapitaal.Visibility = Visibility.Visible
				cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Visibility.Hidden
				cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Visibility = Visibility.Visible
				cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Visibility.Visible
				cmdWenvNaarToelichtingBuitengewoonResultaat.Visibility = Visibility.Visible
				cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = False
				txtInfoToelichtingBalans1.Text = "Aandelenkapitaal, specificatie"
				cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Hidden
				cmdToelichtingBalansAandelenkapitaal.Visibility = Visibility.Visible
				expToelichtingWenvBuitengewoonResultaat.Visibility = Visibility.Visible
				txtInfoOverigeToelichtingen1.Text = "Bestuurders en commissarissen"
				cmdDirectorsSupervisoryDirectorsSpecification.Visibility = Visibility.Visible
				cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Visibility = Visibility.Visible
				cmdPartnersSpecification.Visibility = Visibility.Hidden
			Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap",
				"Vennootschap onder firma"

				sElementRechtsvorm = "N"
				cmbFinancialStatementType.IsEnabled = False
				cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post eigen vermogen onderneming natuurlijke personen..."
				cmdBalansSpecificatieAandelenkapitaal.Visibility = Visibility.Hidden
				cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen.Visibility = Visibility.Visible
				cmdWenvNaarToelichtingResultaatGewoneBedrijfsuitoefeningVoorBelastingen.Visibility = Visibility.Hidden
				cmdWenvNaarToelichtingResultaatAandeelDerden.Visibility = Visibility.Hidden
				cmdWenvNaarToelichtingBuitengewoonResultaat.Visibility = Visibility.Hidden
				cmdWenvNaarToelichtingPriveGebruikEigenBedrijf.IsEnabled = True
				txtInfoToelichtingBalans1.Text = "Eigen vermogen onderneming natuurlijke personen, specificatie"
				cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Visible
				cmdToelichtingBalansAandelenkapitaal.Visibility = Visibility.Hidden
				expToelichtingWenvBuitengewoonResultaat.Visibility = Visibility.Collapsed
				txtInfoOverigeToelichtingen1.Text = "Vennoten"
				cmdDirectorsSupervisoryDirectorsSpecification.Visibility = Visibility.Hidden
				cmdLoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification.Visibility = Visibility.Hidden
				cmdPartnersSpecification.Visibility = Visibility.Visible
			Case Else
				Exit Sub
		End Select

		' Rows with a non-empty RechtsvormID are matched to controls by trying "txt", "chk" and
		' then "cmb" plus the ID. Rows without such a control are skipped, and an exception on one
		' row is swallowed so the loop goes on.
		Dim dr2() As DataRow = PMfuncties.PMdtElementen.Select("RechtsvormID<>''")
		For Each dRow As DataRow In dr2
			sElementID = dRow("ID").ToString
			If dRow("ElementType").ToString = "E" Then
				Try
					Dim myChildElement As Object = FindName("txt" & sElementID)
					If myChildElement Is Nothing Then
						myChildElement = FindName("chk" & sElementID)
						If myChildElement Is Nothing Then
							myChildElement = FindName("cmb" & sElementID)
						End If
					End If
					If myChildElement Is Nothing Then
						Continue For
					Else
						' Elements whose code matches the active legal form stay visible and
						' enabled; all others are hidden or disabled.
						Dim bEnabled As Boolean = True
						Dim iZichtbaar As Visibility = Visibility.Visible
						Dim bVerberg As Boolean = False
						If dRow("RechtsvormID").ToString <> sElementRechtsvorm Then	'Rechtsvorm niet correct: Verberg omdat weergave off betekenisloos is.
							bVerberg = True

							bEnabled = False
							iZichtbaar = Visibility.Hidden
						End If
						' The listed text boxes are hidden entirely, together with their labels;
						' every other text box is only disabled, so it stays visible with its
						' contents.
						If TypeOf myChildElement Is Controls.TextBox Then
							Dim myCtrl As Controls.TextBox = myChildElement
							If myCtrl.Name = txtShareCapital.Name Or myCtrl.Name = txtEquityBusinessNaturalPersons.Name Or
								myCtrl.Name = txtNumberOfDirectorsInFTEs.Name Or myCtrl.Name = txtNumberOfPartnersInFTEs.Name Or
								myCtrl.Name = txtLoansAdvancesGuaranteesOnBehalfOfDirectorsDisclosure.Name Or
								myCtrl.Name = txtRemunerationManagingDirectorsCurrentFormer.Name Or
								myCtrl.Name = txtRemunerationSupervisoryDirectorsCurrentFormer.Name Or
								myCtrl.Name = txtRemunerationManagingSupervisoryDirectorsExemption.Name Or
								myCtrl.Name = txtResultBeforeTaxOrdinaryActivities.Name Or
								myCtrl.Name = txtIncomeTaxExpenseOrdinaryActivities.Name Or
								myCtrl.Name = txtResultOrdinaryActivities.Name Or
								myCtrl.Name = txtResultAfterTaxOrdinaryActivities.Name Or
								myCtrl.Name = txtResultExtraordinaryItems.Name Or
								myCtrl.Name = txtResultAfterTaxExtraordinaryItems.Name Or
								myCtrl.Name = txtIncomeTaxExpenseExtraordinaryItems.Name Or
								myCtrl.Name = txtTotalResult.Name Or
								myCtrl.Name = txtNetResultAfterTax.Name Or
								myCtrl.Name = txtResultBeforeTaxOrdinaryActivitiesDisclosure.Name Or
								myCtrl.Name = txtResultOrdinaryActivitiesDisclosure.Name Or
								myCtrl.Name = txtResultAfterTaxExtraordinaryItemsDisclosure.Name Or
								myCtrl.Name = txtNetResultAfterTaxDisclosure.Name Or
								myCtrl.Name = txtTotalResultDisclosure.Name Then
								myCtrl.Visibility = iZichtbaar
								' The label is looked up as "txtInfo" plus the element ID and may
								' be absent.
								Dim txtInfo As Controls.TextBlock = FindName("txtInfo" & sElementID)
								If Not txtInfo Is Nothing Then
									txtInfo.Visibility = iZichtbaar
								End If
							Else
								myCtrl.IsEnabled = bEnabled
							End If
							If bVerberg Then 'Tekst verwijderen uit tekstvelden als rechtsvorm element niet van toepassing is.
								Dim ssDataType As String = dRow("DataType").ToString
								If ssDataType <> "string" And ssDataType <> "date" And
								   ssDataType <> "integer" And ssDataType <> "decimal" Then
									myCtrl.Text = ""
								End If
							End If
						ElseIf TypeOf myChildElement Is Controls.CheckBox Then
							Dim myCtrl As Controls.CheckBox = myChildElement
							myCtrl.IsEnabled = bEnabled
						ElseIf TypeOf myChildElement Is Controls.ComboBox Then
							Dim myCtrl As Controls.ComboBox = myChildElement
							myCtrl.IsEnabled = bEnabled
						ElseIf TypeOf myChildElement Is BRANODEX.DatePicker Then
							Dim myCtrl As BRANODEX.DatePicker = myChildElement
							myCtrl.IsEnabled = bEnabled
						End If
					End If
				Catch ex As Exception
				End Try
			End If
		Next

		' Totals are recomputed after the visibility change. The editable grids are then
		' re-enabled unless the report has been checked.
		TotaalTellingBalans(True)
		ResultaatTellingWenV(True)
		If bGecontroleerd = False Then
			grdBalans.IsEnabled = True
			grdToelichtingBalans.IsEnabled = True
			grdWenv.IsEnabled = True
			grdToelichtingWenv.IsEnabled = True
			grdOverigeToelichtingen.IsEnabled = True
		End If
	End Sub

	''' <summary>
	''' "Geconsolideerd" and "Partieel geconsolideerd" map to code "C" and enable the consolidation
	''' buttons. Any other type leaves the code empty, so below, every element with a non-empty
	''' JaarrekeningTypeID is disabled or hidden.
	''' </summary>
	Private Sub ZichtbaarheidJaarrekeningType()
		Dim sElementID As String
		Dim sElementJaarrekeningType As String = ""
		Select Case sActieveJaarrekeningType
			Case "Geconsolideerd", "Partieel geconsolideerd"
				sElementJaarrekeningType = "C"
				cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = True
				cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = True
				cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = True
				cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = True
				cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = True
				cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Visible
			Case Else
				cmdAlgemeenSpecificatieConsolidatieVolledig.IsEnabled = False
				cmdAlgemeenSpecificatieConsolidatieDeels.IsEnabled = False
				cmdAlgemeenSpecificatieGeenConsolidatieDochtermaatschappijen.IsEnabled = False
				cmdAlgemeenSpecificatieGeenConsolidatieNettovermogenswaarde.IsEnabled = False
				cmdAlgemeenSpecificatieGeenConsolidatieMeerDan20Procent.IsEnabled = False
				cmdBalansNaarToelichtingGroepsvermogen.Visibility = Visibility.Hidden
		End Select

		'We zijn niet waterdicht: Stel dat een element ook een code heeft van een rechtsvorm die niet ter discussie is, dan gaat deze niet meer schuil
		Dim dr2() As DataRow = PMfuncties.PMdtElementen.Select("JaarrekeningTypeID<>''")
		' Uses the same control lookup as the legal-form pass; only txtEquityGroup is hidden
		' together with its label, and other controls are just disabled. Unlike
		' ZichtbaarheidRechtsvorm, no text is cleared and no totals are recomputed.
		For Each dRow As DataRow In dr2
			sElementID = dRow("ID").ToString
			If dRow("ElementType").ToString = "E" Then
				Try
					Dim myChildElement As Object = FindName("txt" & sElementID)
					If myChildElement Is Nothing Then
						myChildElement = FindName("chk" & sElementID)
						If myChildElement Is Nothing Then
							myChildElement = FindName("cmb" & sElementID)
						End If
					End If
					If myChildElement Is Nothing Then
						Continue For
					Else
						Dim bEnabled As Boolean = True
						Dim iZichtbaar As Visibility = Visibility.Visible
						If dRow("JaarrekeningTypeID").ToString <> sElementJaarrekeningType Then
							bEnabled = False
							iZichtbaar = Visibility.Hidden
						End If
						If TypeOf myChildElement Is Controls.TextBox Then
							Dim myCtrl As Controls.TextBox = myChildElement
							If myCtrl.Name = txtEquityGroup.Name Then
								myCtrl.Visibility = iZichtbaar
								Dim txtInfo As Controls.TextBlock = FindName("txtInfo" & sElementID)
								If Not txtInfo Is Nothing Then
									txtInfo.Visibility = iZichtbaar
								End If
							Else
								myCtrl.IsEnabled = bEnabled
							End If
						ElseIf TypeOf myChildElement Is Controls.CheckBox Then
							Dim myCtrl As Controls.CheckBox = myChildElement
							myCtrl.IsEnabled = bEnabled
						ElseIf TypeOf myChildElement Is Controls.ComboBox Then
							Dim myCtrl As Controls.ComboBox = myChildElement
							myCtrl.IsEnabled = bEnabled
						ElseIf TypeOf myChildElement Is BRANODEX.DatePicker Then
							Dim myCtrl As BRANODEX.DatePicker = myChildElement
							myCtrl.IsEnabled = bEnabled
						End If
					End If
				Catch ex As Exception
				End Try
			End If
		Next

	End Sub

	''' <summary>
	''' Returns False when sCode belongs to the other legal form: for BV or NV it searches elements
	''' coded "N", and for the partnership forms those coded "R". An unknown legal form returns
	''' False for every code.
	''' </summary>
	Private Function CheckRechtsvormEnConsolidatieCode(ByVal sCode As String) As Boolean
		Dim sElementRechtsvorm As String = ""
		Dim sRechtsvorm As String = ""
		sRechtsvorm = sActieveRechtsvorm
		Select Case sRechtsvorm
			Case "Besloten vennootschap", "Naamloze vennootschap"
				sElementRechtsvorm = "N"
			Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
				sElementRechtsvorm = "R"
			Case Else
				Return False
		End Select
		Dim dr2() As DataRow = PMfuncties.PMdtElementen.Select("RechtsvormID='" & sElementRechtsvorm & "'")
		For Each dRow As DataRow In dr2
			If dRow("ID").ToString = sCode Then
				Return False
			End If
		Next

		' For statement type "Vennootschappelijk", elements coded "C" are also rejected; any other
		' type skips this check, leaving True.
		sElementRechtsvorm = ""
		If sActieveJaarrekeningType = "Vennootschappelijk" Then
			sElementRechtsvorm = "C"
		End If
		If sElementRechtsvorm <> "" Then
			dr2 = PMfuncties.PMdtElementen.Select("JaarrekeningTypeID='" & sElementRechtsvorm & "'")
			For Each dRow As DataRow In dr2
				If dRow("ID").ToString = sCode Then
					Return False
				End If
			Next
		End If
		Return True
	End Function

	''' <summary>
	''' Checks a tuple by ID: the partner specification is rejected for BV and NV, and the directors
	''' specification for the partnership forms; an unknown legal form skips that step. Under
	''' "Vennootschappelijk" the five consolidation specifications are rejected, and every other
	''' case returns True.
	''' </summary>
	Private Function CheckRechtsvormEnConsolidatieTuple(ByVal sID As String) As Boolean
		Dim sRechtsvorm As String = ""
		sRechtsvorm = sActieveRechtsvorm
		Select Case sRechtsvorm
			Case "Besloten vennootschap", "Naamloze vennootschap"
				If sID = "PartnersSpecification" Then Return False
			Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"
				If sID = "DirectorsSupervisoryDirectorsSpecification" Then
					Return False
				End If
			Case Else
		End Select

		Select Case sActieveJaarrekeningType
			Case "Vennootschappelijk"
				If sID = "ConsolidationFullyIncludedSpecification" Or sID = "ConsolidationPartiallyIncludedSpecification" Or
					sID = "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification" Or
					sID = "NonConsolidationInterestAtNetAssetValueSpecification" Or
					sID = "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification" Then
					Return False
				Else
					Return True
				End If
			Case Else
				Return True
		End Select
	End Function

End Class
End Namespace
