' Declares the controls for one block of balance-sheet disclosure input as Friend WithEvents
' fields of a partial WPF window class: buttons, expanders, and TextBlock/TextBox pairs. The
' Imports lets Button, Expander, TextBlock and TextBox be named without their namespace, while the
' base Window type is written fully qualified. Because the fields are WithEvents, a method in this
' class that names one in a Handles clause is attached to whatever control the field holds, and
' assigning a new control to the field moves that handler to it.
Imports System.Windows.Controls

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window

#Region "Controls"
    ''' <summary>
    ''' These five NonCurrentSpecification buttons match the CurrentSpecification buttons further
    ''' down one for one, except that the current set also has a subordinated loans button.
    ''' </summary>
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsNonCurrentSpecification As Button
    Friend WithEvents cmdPayablesGroupCompaniesNonCurrentSpecification As Button
    Friend WithEvents cmdPayablesOtherRelatedPartiesNonCurrentSpecification As Button
    Friend WithEvents cmdBankOverdraftsNonCurrentSpecification As Button
    Friend WithEvents cmdOtherPayablesNonCurrentSpecification As Button
    ''' <summary>
    ''' Each Expander field is followed by the fields listed under it up to the next Expander;
    ''' nothing in the declarations themselves enforces this grouping.
    ''' </summary>
    Friend WithEvents expToelichtingBalansKortlopendeSchulden As Expander
    ''' <summary>
    ''' Most disclosure fields come as a txtInfo TextBlock followed by a TextBox with the same name
    ''' minus Info, so rename or add them in pairs.
    ''' </summary>
    Friend WithEvents txtInfoLiabilitiesCurrentDisclosure As TextBlock
    Friend WithEvents txtLiabilitiesCurrentDisclosure As TextBox
    Friend WithEvents cmdToelichtingBalansParticipantenEnMaatschappijen4 As Button
    Friend WithEvents txtInfoAccrualsCurrentDisclosure As TextBlock
    Friend WithEvents txtAccrualsCurrentDisclosure As TextBox
    Friend WithEvents cmdToelichtingBalansHandelscrediteuren As Button
    Friend WithEvents cmdSubordinatedLoansCurrentSpecification As Button
    Friend WithEvents cmdPayablesShareholdersParticipatingInterestsCurrentSpecification As Button
    Friend WithEvents cmdPayablesGroupCompaniesCurrentSpecification As Button
    Friend WithEvents cmdPayablesOtherRelatedPartiesCurrentSpecification As Button
    Friend WithEvents cmdBankOverdraftsCurrentSpecification As Button
    Friend WithEvents cmdOtherPayablesCurrentSpecification As Button
    Friend WithEvents expToelichtingBalansFinancieleInstrumenten As Expander
    Friend WithEvents txtInfoFinancialInstrumentsDisclosure As TextBlock
    Friend WithEvents txtFinancialInstrumentsDisclosure As TextBox
    ''' <summary>
    ''' Unlike its neighbours, this TextBox has no txtInfo TextBlock partner, and
    ''' txtOtherContingentLiabilities below is the same.
    ''' </summary>
    Friend WithEvents txtFinancialInstrumentsFairValue As TextBox
    Friend WithEvents expToelichtingBalansZekerheden As Expander
    Friend WithEvents cmdSecuritiesRegisterBoundGoodsSpecification As Button
    Friend WithEvents cmdSecuritiesNotRegisterBoundGoodsSpecification As Button
    Friend WithEvents expToelichtingBalansNubb As Expander
    Friend WithEvents txtInfoContingentLiabilitiesDisclosure As TextBlock
    Friend WithEvents txtContingentLiabilitiesDisclosure As TextBox
    Friend WithEvents txtOtherContingentLiabilities As TextBox
    ''' <summary>
    ''' The guarantee and liability pairs from here to the next Expander share the
    ''' ContingentLiabilities prefix, so the prefix alone does not show which Expander a field is
    ''' listed under.
    ''' </summary>
    Friend WithEvents expToelichtingBalansNubbVoorwaardelijke As Expander
    Friend WithEvents txtInfoContingentLiabilitiesGuarantees As TextBlock
    Friend WithEvents txtContingentLiabilitiesGuarantees As TextBox
    Friend WithEvents txtInfoContingentLiabilitiesGuaranteesManagingDirectors As TextBlock
    Friend WithEvents txtContingentLiabilitiesGuaranteesManagingDirectors As TextBox
    Friend WithEvents txtInfoContingentLiabilitiesGuaranteesSupervisoryDirectors As TextBlock
    Friend WithEvents txtContingentLiabilitiesGuaranteesSupervisoryDirectors As TextBox
    Friend WithEvents txtInfoContingentLiabilitiesGuaranteesRelatedParties As TextBlock
    Friend WithEvents txtContingentLiabilitiesGuaranteesRelatedParties As TextBox
    Friend WithEvents txtInfoContingentLiabilitiesLiability As TextBlock
    Friend WithEvents txtContingentLiabilitiesLiability As TextBox
    Friend WithEvents txtInfoContingentLiabilitiesLiabilityGroupCompanies As TextBlock
    Friend WithEvents txtContingentLiabilitiesLiabilityGroupCompanies As TextBox
    Friend WithEvents txtInfoContingentLiabilitiesNominalValueUltimateLiability As TextBlock
    Friend WithEvents txtContingentLiabilitiesNominalValueUltimateLiability As TextBox
    Friend WithEvents txtInfoContingentLiabilitiesRisksDiscountedBillsExchangeCheques As TextBlock
    Friend WithEvents txtContingentLiabilitiesRisksDiscountedBillsExchangeCheques As TextBox
    Friend WithEvents expToelichtingBalansNubbNietVerwerkte As Expander
    Friend WithEvents txtInfoInventoriesPurchaseCommitments As TextBlock
    Friend WithEvents txtInventoriesPurchaseCommitments As TextBox
    Friend WithEvents txtInfoArrangementsNotCompletedDisclosure As TextBlock
    Friend WithEvents txtArrangementsNotCompletedDisclosure As TextBox
    Friend WithEvents txtInfoDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As TextBlock
    Friend WithEvents txtDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As TextBox
    Friend WithEvents expToelichtingBalansNubbMeerjarige As Expander
    Friend WithEvents txtInfoContingentLiabilitiesPurchaseCommitments As TextBlock
    Friend WithEvents txtContingentLiabilitiesPurchaseCommitments As TextBox
    Friend WithEvents txtInfoRentalObligationDisclosure As TextBlock
    Friend WithEvents txtRentalObligationDisclosure As TextBox
    ''' <summary>
    ''' Like every field here, this Button is Nothing until something assigns it, and a Handles
    ''' clause on it cannot fire before then.
    ''' </summary>
    Friend WithEvents cmdRentContractsSpecification As Button
#End Region

End Class
End Namespace
