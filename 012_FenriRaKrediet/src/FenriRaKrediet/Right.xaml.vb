' Part of a credit report window that decides which field codes apply, maps specification ids to
' index ranges, and runs the import of report data. Four check functions decide whether a code
' applies, based on flags in the first row of the credit or general table or on a caller's flag.
' ImportRecordEnOfTordeLix is the entry point. It shows a progress window, imports fixed data,
' then TordeLix financial data when the chosen year/period pair is set, then grondslagen and
' notes. It can then load last year's stored report XML and hand it to
' ImportBancaireToelichtingVorigJaar. That method copies blocks of specification rows into the
' current tables and resets currentID and currentDataTable.
Imports System.Windows
Imports System.Windows.Input
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits System.Windows.Window
    Implements System.ComponentModel.INotifyPropertyChanged

#Region " Public Declarations "

#End Region

#Region " Protected Declarations "

#End Region

#Region " Private Declarations "

	''' <summary>
	''' Supplies DoEvents, the Yes/No question and the error box used during the import.
	''' </summary>
	Private PMmisc As Miscelaneous
	''' <summary>
	''' Replaced with a new instance on every call to ImportRecordEnOfTordeLix.
	''' </summary>
	Private PMacc As Accountancy
	Private _database As DataBase

	''' <summary>
	''' A value of zero skips the lookup of last year's report.
	''' </summary>
	Private pub_iRelatieID As Long
	''' <summary>
	''' The lookup of last year's report uses this value minus one.
	''' </summary>
	Private iRapportageJaar As Integer

	''' <summary>
	''' Selects which year/period pair must be set before financial data is imported.
	''' </summary>
	Private bVorigePeriode As Boolean
	''' <summary>
	''' Set back to False whenever new financial data is imported.
	''' </summary>
	Private bGecontroleerd As Boolean

	''' <summary>
	''' A zero year or period in the selected pair means no financial import takes place.
	''' </summary>
	Private iTordeLixJaar As Integer
	Private iTordeLixPeriode As Integer
	Private iTordeLixJaarVorig As Integer
	Private iTordeLixPeriodeVorig As Integer


	''' <summary>
	''' Together with currentDataTable, set after a previous-year copy to the rent contracts
	''' specification in the balance notes table.
	''' </summary>
	Private currentID As String
	Private currentDataTable As DataTable
	''' <summary>
	''' Used as the message-type filter when looking up last year's report, with single quotes
	''' doubled.
	''' </summary>
	Private sBerichtsoort As String

	''' <summary>
	''' Both grids are enabled whenever financial data is imported.
	''' </summary>
	Friend WithEvents grdBalans As System.Windows.Controls.Grid
	Friend WithEvents grdWenv As System.Windows.Controls.Grid
	''' <summary>
	''' These previous-period controls are filled from the general row of last year's report.
	''' </summary>
	Friend WithEvents txtStartDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker
	Friend WithEvents txtEndDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker
	Friend WithEvents txtDocumentCreationDateVorigePeriode As BRANODEX.DatePicker
	Friend WithEvents chkDocumentAdoptionStatusVorigePeriode As System.Windows.Controls.CheckBox
	Friend WithEvents txtDocumentAdoptionDateVorigePeriode As BRANODEX.DatePicker

#End Region

#Region " Events "

#End Region

#Region " Properties "

#End Region

#Region " Methods "
	''' <summary>
	''' Returns False when an address code does not fit the address kind. Two independent checks
	''' apply, and a code passes only if neither rejects it. Example: with a PO box address in the
	''' country, StreetNameNL fails the first check. POBoxNumberNL passes both checks, because the
	''' second check rejects only Abroad codes.
	''' </summary>
	Private Function CheckAdresCode(ByVal sCode As String) As Boolean

		' Requires at least one row in the credit table. Both flag columns must hold values, since
		' they are converted to Boolean.
		Dim prow As DataRow = virtualPMdtKrediet.Rows(0)
		Dim bPostbusAdres As Boolean = prow("AlgemeenPostbusAdres")
		Dim bBuitenlandsAdres As Boolean = prow("AlgemeenBuitenlandsAdres")

		' A PO box address rules out location, street and house number codes for both domestic and
		' foreign addresses.
		If bPostbusAdres Then

			If sCode = "DescriptionLocationNL" _
			Or sCode = "StreetNameNL" _
			Or sCode = "HouseNumberNL" _
			Or sCode = "HouseNumberAdditionNL" Then
				Return False
			ElseIf sCode = "DescriptionLocationAbroad" _
			Or sCode = "StreetNameAbroad" _
			Or sCode = "HouseNumberAbroad" _
			Or sCode = "HouseNumberAdditionAbroad" Then
				Return False
			End If
		Else
			' Without a PO box, the PO box number codes do not apply.
			If sCode = "POBoxNumberNL" Then
				Return False
			ElseIf sCode = "POBoxNumberAbroad" Then
				Return False
			End If
		End If

		' The foreign flag rejects the whole set of codes for the other side, including the PO box
		' and country codes.
		If bBuitenlandsAdres Then

			If sCode = "StreetNameNL" _
			Or sCode = "HouseNumberNL" _
			Or sCode = "HouseNumberAdditionNL" _
			Or sCode = "PostalCodeNL" _
			Or sCode = "PlaceOfResidenceNL" _
			Or sCode = "NameRegionNL" _
			Or sCode = "POBoxNumberNL" _
			Or sCode = "DescriptionLocationNL" _
			Or sCode = "CountryName_NL" Then
				Return False
			End If

		Else
			If sCode = "StreetNameAbroad" _
			Or sCode = "HouseNumberAbroad" _
			Or sCode = "HouseNumberAdditionAbroad" _
			Or sCode = "PostalCodeAbroad" _
			Or sCode = "PlaceOfResidenceAbroad" _
			Or sCode = "NameRegionAbroad" _
			Or sCode = "POBoxNumberAbroad" _
			Or sCode = "DescriptionLocationAbroad" _
			Or sCode = "CountryName_Abroad" Then
				Return False
			End If
		End If

		' Any code not named in a rejecting list applies.
		Return True

	End Function

	''' <summary>
	''' The adoption date applies only when the adoption status flag is set. The reason and impact
	''' codes apply only when the different-period status flag is set. All other codes pass.
	''' </summary>
	Private Function CheckVastgesteldEnAfwijkendePeriodeCode(ByVal sCode As String) As Boolean

		If sCode = "DocumentAdoptionDate" Then
			If Not virtualPMdtAlgemeen.Rows(0)("DocumentAdoptionStatus") Then Return False
		ElseIf sCode = "FinancialPeriodDifferentThanAnnualReason" _
		Or sCode = "FinancialPeriodDifferentThanAnnualImpactComparatives" Then
			If Not virtualPMdtAlgemeen.Rows(0)("FinancialPeriodDifferentThanAnnualStatus") Then Return False
		End If

		Return True

	End Function

	''' <summary>
	''' First name and date of birth are always rejected for the multiple balance notes; every other
	''' code passes.
	''' </summary>
	Private Function CheckToelichtingBalansMeervoudigCode(ByVal sCode As String) As Boolean

		If sCode = "nlcd_FirstName" Or sCode = "nlcd_DateOfBirth" Then
			Return False
		Else
			Return True
		End If

	End Function

	''' <summary>
	''' The flag selects one of two sets of five operation codes. When it is True, the VorigePeriode
	''' codes pass and their current-period twins fail; when False, the reverse. Example:
	''' TurnoverOperation with False returns True. Codes outside both sets always pass.
	''' </summary>
	Private Function CheckToelichtingWenvMeervoudigCode(ByVal sCode As String, ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean) As Boolean

		If sCode = "TurnoverOperationVorigePeriode" _
		Or sCode = "CostPriceTurnoverOperationVorigePeriode" _
		Or sCode = "PurchaseCostsOperationVorigePeriode" _
		Or sCode = "EmployeeBenefitsExpensesOperationVorigePeriode" _
		Or sCode = "OtherOperatingExpensesOperationVorigePeriode" Then
			Return bBetreftVorigePeriodeMaarInHuidige
		ElseIf sCode = "TurnoverOperation" _
		Or sCode = "CostPriceTurnoverOperation" _
		Or sCode = "PurchaseCostsOperation" _
		Or sCode = "EmployeeBenefitsExpensesOperation" _
		Or sCode = "OtherOperatingExpensesOperation" Then
			Return Not bBetreftVorigePeriodeMaarInHuidige
		Else
			Return True
		End If

	End Function

	''' <summary>
	''' Any exception, such as a missing row or column, yields an empty string. A null value also
	''' converts to an empty string through ToString.
	''' </summary>
	Private Function HaalKvknummer() As String

		Try
			Return virtualPMdtAlgemeen.Rows(0)("bankcd_RegistrationChamberOfCommerce").ToString
		Catch ex As Exception
			Return ""
		End Try

	End Function

	''' <summary>
	''' Returns True and sets the start and end index for a known specification id. For an unknown
	''' id it returns False and leaves both ByRef arguments untouched. Several ids share one range;
	''' for example, the three NonConsolidation ids all give 5 to 13.
	''' </summary>
	Private Function HaalAfwijkendeStartEnEindIndex(ByVal sId As String, ByRef iStartIndex As Integer, ByRef iEindIndex As Integer) As Boolean

		Dim bOK As Boolean = True

		Select Case sId

			Case "ParticipatingInterestsSpecification" : iStartIndex = 5 : iEindIndex = 16
			Case "EquityBusinessNaturalPersonSpecification" : iStartIndex = 17 : iEindIndex = 20
			Case "SecuritiesRegisterBoundGoodsSpecification" : iStartIndex = 21 : iEindIndex = 23
			Case "SecuritiesNotRegisterBoundGoodsSpecification" : iStartIndex = 24 : iEindIndex = 25

			Case "RentContractsSpecification" : iStartIndex = 26 : iEindIndex = 30
			Case "ContractsOperatingLeaseSpecification" : iStartIndex = 31 : iEindIndex = 36

			Case "ConsolidationFullyIncludedSpecification" : iStartIndex = 3 : iEindIndex = 9
			Case "ConsolidationPartiallyIncludedSpecification" : iStartIndex = 5 : iEindIndex = 9

			Case "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification" : iStartIndex = 5 : iEindIndex = 13
			Case "NonConsolidationInterestAtNetAssetValueSpecification" : iStartIndex = 5 : iEindIndex = 13
			Case "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification" : iStartIndex = 5 : iEindIndex = 13

			'Hoofdgroep: Grondslagen jaarrekening:

			Case "ChangeAccountingPoliciesSpecification" : iStartIndex = 3 : iEindIndex = 3
			Case "OperationSpecification" : iStartIndex = 3 : iEindIndex = 13

			'Hoofdgroep: Overige toelichtingen

			Case "BusinessPartnersSpecification" : iStartIndex = 3 : iEindIndex = 5
			Case "ManagingSupervisoryDirectorsSpecification" : iStartIndex = 3 : iEindIndex = 10
			Case "LoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification" : iStartIndex = 11 : iEindIndex = 16

			Case "LandAndBuildingsSpecification" : iStartIndex = 3 : iEindIndex = 10
			' Aircraft and ship specifications share the range 3 to 7.
			Case "AircraftsSpecification", "ShipsSpecification" : iStartIndex = 3 : iEindIndex = 7

			Case "ReceivablesShareholdersParticipatingInterestsSpecification", "ReceivablesGroupCompaniesSpecification", "ReceivablesOtherRelatedPartiesSpecification", "ReceivablesOtherSpecification" : iStartIndex = 3 : iEindIndex = 10

			Case "BankOverdraftsSpecification" : iStartIndex = 4 : iEindIndex = 15
			Case "PayablesShareholdersParticipatingInterestsSpecification", "PayablesGroupCompaniesSpecification", "PayablesOtherPartiesSpecification" : iStartIndex = 4 : iEindIndex = 13

			Case "SubordinatedLoansSpecification" : iStartIndex = 3 : iEindIndex = 15
			Case "PayablesOtherSpecification" : iStartIndex = 3 : iEindIndex = 13

			' Callers must check the result, because the index arguments keep whatever values they
			' had.
			Case Else
				bOK = False
		End Select

		Return bOK

	End Function

	''' <summary>
	''' When bAlleenTordeLix is True, only the financial data is imported. The fixed data, the
	''' grondslagen, the notes and the offer to copy last year's report are all skipped.
	''' </summary>
	Private Sub ImportRecordEnOfTordeLix(Optional ByVal bAlleenTordeLix As Boolean = False)
		PMacc = New Accountancy(_database)

		' Stel cursor in op wait
		Mouse.OverrideCursor = Cursors.Wait
		' The progress text depends on the mode: financial data only, or fixed and financial data.
		Dim msg As New frmMsgBox
		If bAlleenTordeLix Then
			msg.txtProcedureInfo.Text = "De applicatie importeert beschikbare financiële data. Een ogenblik geduld s.v.p."
		Else
			msg.txtProcedureInfo.Text = "De applicatie importeert beschikbare vaste en financiële data. Een ogenblik geduld s.v.p."
		End If
		msg.txtMsg.Text = "Voorbereiden..."
		msg.Show()
		' Gives the progress window a chance to repaint before the long-running imports start.
		PMmisc.DoEvents()

		' Fixed data is skipped entirely in financial-only mode.
		If Not bAlleenTordeLix Then

			msg.txtMsg.Text = "Importeren van vaste gegevens..."
			PMmisc.DoEvents()
			'Import vaste gegevens
			ImportRecordAlgemeen()
			ImportRecordToelichtingBalans()
			ImportRecordOverigeToelichtingen()
			ImportRecordOverigeGegevens()
			ImportRecordToelichtingenAlgemeen()

		End If

		' Only the pair matching bVorigePeriode is checked. Example: with bVorigePeriode True and
		' iTordeLixPeriodeVorig zero, the import is skipped even when the current-period pair is
		' filled.
		If (Not bVorigePeriode And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) Or (bVorigePeriode And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then

			msg.txtMsg.Text = "Importeren van financiële gegevens..."
			PMmisc.DoEvents()
			' Tordelix: balans en wenv importeren
			bGecontroleerd = False
			' The balance and income grids are unlocked so the imported figures can be edited.
			grdBalans.IsEnabled = True
			grdWenv.IsEnabled = True

			ImportTordeLixBalansWenV()

		End If

		' These visibility updates run in both modes, after the imports, so they reflect the newly
		' imported values.
		ZichtbaarheidRechtsvorm()
		ZichtbaarheidJaarrekeningType()
		ZichtbaarheidGrondslagType()

		If Not bAlleenTordeLix Then

			' Grondslagen and notes are imported only after the visibility updates, and only in
			' full mode.
			msg.txtMsg.Text = "Importeren van grondslagen en toelichtingen..."
			PMmisc.DoEvents()
			' Grondslagen altijd importeren
			ImportRecordGrondslagen(False)

			' Toelichtingen balans en wenv importeren
			ImportRecordToelichtingenBalansWenv(True, True, False)
		End If

		' Any failure in the lookup or the copy is reported to the user. Rows already copied stay,
		' and the progress window is still closed below.
		If Not bAlleenTordeLix And pub_iRelatieID <> 0 Then
			Try
				' Looks up last year's stored report XML for the same message type and relation.
				' An empty result means no report exists, and no question is asked.
				Dim sXMLVorigJaar As String = _database.GetValue("Data", "tblXbrlRapportage", "BerichtSoort='" & Replace(sBerichtsoort, "'", "''") & "'AND RelatieID=" & pub_iRelatieID & " AND Jaar=" & iRapportageJaar - 1, "")
				If sXMLVorigJaar <> "" Then
					' The wait cursor and progress window are removed so the user can answer the
					' dialog.
					Mouse.OverrideCursor = Nothing
					msg.Hide()
					If PMmisc.Question("Vorig jaar heeft u voor dezelfde klant ook een kredietrapportage opgesteld. U heeft de mogelijkheid om o.a. de bancaire toelichtingen te importeren uit de kredietrapportage van vorig jaar." & Environment.NewLine & Environment.NewLine & _
									 "De gegevens betreffen de specificaties van vorderingen, schulden, registergoederen, zekerheden, huur- en pachtcontracten, operationele leasecontracten en leningen, garanties en voorschotten." & Environment.NewLine & Environment.NewLine & _
									 "Wenst u deze gegevens over te nemen uit de kredietrapportage van vorig jaar?", MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
						' The progress window returns only when the user chose Yes.
						Mouse.OverrideCursor = Cursors.Wait
						msg.txtMsg.Text = "Importeren van diverse specificaties van vorig kaar..."
						msg.Show()
						PMmisc.DoEvents()
						ImportBancaireToelichtingVorigJaar(sXMLVorigJaar)
					End If
				End If
			Catch ex As Exception
				PMmisc.msgBoxError("Het importeren van de specificaties van vorig jaar is niet volledig gelukt: " & ex.Message, "", Me)
			End Try
		End If

		' Runs after the Try block, so the window is closed whether or not the copy succeeded.
		msg.Close()

		Mouse.OverrideCursor = Nothing

	End Sub

	''' <summary>
	''' Loads last year's XML into a fresh typed dataset, so current tables change only through the
	''' copy calls below.
	''' </summary>
	Private Sub ImportBancaireToelichtingVorigJaar(ByVal sXMLVorigJaar As String)

		' Use copy of database for laod data
		Dim PMdtsTemp As New DataSetKredietrapportage2013
		Dim PMdtTempAlgemeen As DataTable

		Dim xmlSR As New System.IO.StringReader(sXMLVorigJaar)
		' IgnoreSchema ignores any inline schema and discards data that does not match the
		' dataset's own schema.
		PMdtsTemp.ReadXml(xmlSR, XmlReadMode.IgnoreSchema)

		PMdtTempAlgemeen = PMdtsTemp.virtualPMdtAlgemeen
		' Date and status controls are set only when the old row exists and the value is not null;
		' otherwise they keep their current values.
		If PMdtTempAlgemeen.Rows.Count <> 0 Then
			Dim PMrowTempAlgemeen As DataRow = PMdtTempAlgemeen.Rows(0)
			'Importeer Document info
			If PMrowTempAlgemeen.Item("StartDateForFinancialPeriod") IsNot DBNull.Value Then
				txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = PMrowTempAlgemeen.Item("StartDateForFinancialPeriod")
			End If

			If PMrowTempAlgemeen.Item("EndDateForFinancialPeriod") IsNot DBNull.Value Then
				txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = PMrowTempAlgemeen.Item("EndDateForFinancialPeriod")
			End If

			If PMrowTempAlgemeen.Item("DocumentCreationDate") IsNot DBNull.Value Then
				txtDocumentCreationDateVorigePeriode.SelectedDate = PMrowTempAlgemeen.Item("DocumentCreationDate")
			End If


			If PMrowTempAlgemeen.Item("DocumentAdoptionStatus") IsNot DBNull.Value Then
				chkDocumentAdoptionStatusVorigePeriode.IsChecked = PMrowTempAlgemeen.Item("DocumentAdoptionStatus")
			End If

			If PMrowTempAlgemeen.Item("DocumentAdoptionDate") IsNot DBNull.Value Then
				txtDocumentAdoptionDateVorigePeriode.SelectedDate = PMrowTempAlgemeen.Item("DocumentAdoptionDate")
			End If

		End If

		Dim dtToelichtingMeervoudigTemp As DataTable = PMdtsTemp.virtualPMdtToelichtingBalansMeervoudig
		Dim sLijstBlokOne() As String = "ParticipatingInterestsSpecification;ConsolidationFullyIncludedSpecification;ConsolidationPartiallyIncludedSpecification;NonConsolidationSubsidiaryWithoutCorporateRightsSpecification;NonConsolidationInterestAtNetAssetValueSpecification;NonConsolidationInterestNotIncludedInOtherCategoriesSpecification".Split(";")
		' The same copy helper runs once per block, each time with a list of specification ids and
		' the matching table from last year's data. The third and fourth arguments vary per block,
		' and here the third is Nothing.
		KopieerMeervoudigeRijenVorigJaar(sLijstBlokOne, dtToelichtingMeervoudigTemp, Nothing, virtualPMdtToelichtingBalansMeervoudig)

		'-----------------Toelichting vorderingen---------------------------
		Dim dtToelichtingMeervoudigTempVorderingen As DataTable = PMdtsTemp.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
		Dim sLijstBlokTwo() As String = "ReceivablesShareholdersParticipatingInterestsNoncurrentSpecification;ReceivablesGroupCompaniesNoncurrentSpecification;ReceivablesOtherRelatedPartiesNoncurrentSpecification;FinancialFixedAssetsOtherNoncurrentSpecification;ReceivablesShareholdersParticipatingInterestsCurrentSpecification;ReceivablesGroupCompaniesCurrentSpecification;ReceivablesOtherRelatedPartiesCurrentSpecification;ReceivablesOtherCurrentSpecification".Split(";")
		KopieerMeervoudigeRijenVorigJaar(sLijstBlokTwo, dtToelichtingMeervoudigTempVorderingen, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)

		'-----------------Toelichting verplichtingen---------------------------
		Dim dtToelichtingMeervoudigTempVerplichtingen As DataTable = PMdtsTemp.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
		Dim sLijstBlokThree() As String = "SubordinatedLoansNoncurrentSpecification;SubordinatedLoansCurrentSpecification;BankOverdraftsNoncurrentSpecification;BankOverdraftsCurrentSpecification;PayablesShareholdersParticipatingInterestsNoncurrentSpecification;PayablesGroupCompaniesNoncurrentSpecification;PayablesOtherPartiesNoncurrentSpecification;PayablesOtherNoncurrentSpecification;PayablesShareholdersParticipatingInterestsCurrentSpecification;PayablesGroupCompaniesCurrentSpecification;PayablesOtherRelatedPartiesCurrentSpecification;PayablesOtherCurrentSpecification".Split(";")
		KopieerMeervoudigeRijenVorigJaar(sLijstBlokThree, dtToelichtingMeervoudigTempVerplichtingen, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)

		'-----------------Toelichting registergoederen---------------------------	
		Dim dtToelichtingMeervoudigTempRegister As DataTable = PMdtsTemp.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
		Dim sLijstBlokFour As String() = "LandAndBuildingsSpecification;AircraftsSpecification;ShipsSpecification".Split(";")
		KopieerMeervoudigeRijenVorigJaar(sLijstBlokFour, dtToelichtingMeervoudigTempRegister, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)

		'-----------------Toelichting contracten, garantie en overige---------------------------	
		Dim dtToelichtingMeervoudigTempBloken As DataTable = PMdtsTemp.virtualPMdtToelichtingBalansMeervoudig
		Dim sLijstBlokFive As String() = "SecuritiesRegisterBoundGoodsSpecification;SecuritiesNotRegisterBoundGoodsSpecification;RentContractsSpecification;ContractsOperatingLeaseSpecification".Split(";")
		' Blocks five and six pass Nothing as the fourth argument, unlike the earlier blocks.
		KopieerMeervoudigeRijenVorigJaar(sLijstBlokFive, dtToelichtingMeervoudigTempBloken, virtualPMdtToelichtingBalansMeervoudig, Nothing)

		'-----------------Toelichting overige---------------------------
		Dim dtToelichtingMeervoudigTempOverige As DataTable = PMdtsTemp.virtualPMdtOverigeToelichtingenMeervoudig
		Dim sLijstBlokSix As String() = "LoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification".Split(";")
		KopieerMeervoudigeRijenVorigJaar(sLijstBlokSix, dtToelichtingMeervoudigTempOverige, virtualPMdtOverigeToelichtingenMeervoudig, Nothing)

		'-----------------Standaart ID bepalen-----------------
		sToelichtingBalansMeervoudigID = "RentContractsSpecification"
		' Sets the default selection to the rent contracts specification in the balance notes
		' table.
		currentID = sToelichtingBalansMeervoudigID
		currentDataTable = virtualPMdtToelichtingBalansMeervoudig

		' Totals are recalculated after all blocks are copied, so they include last year's rows.
		ZetTotalenToelichtingBalans()

	End Sub

#End Region

#Region " Functions "

#End Region

End Class
End Namespace
