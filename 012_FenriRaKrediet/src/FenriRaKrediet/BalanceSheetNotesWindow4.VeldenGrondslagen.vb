' Declares the controls of a WPF notes window as Friend WithEvents fields. Most are pairs of a
' display-only TextBlock (txtInfo prefix) and an editable TextBox for a policy or disclosure text.
' The rest are Expanders that group the sections, a ScrollViewer and StackPanel for layout, and
' Buttons with their caption TextBlocks. Because the class is Partial, every other declaration of
' BalanceSheetNotesWindow4 shares these fields, and any Handles clause that names them binds
' through WithEvents. Each field stays Nothing until it is assigned, so code that touches a
' control must run after that assignment.
Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents makes VB move Handles-clause handlers to a new instance whenever the field is
    ''' reassigned, so swapping a control keeps its event wiring.
    ''' </summary>
    Friend WithEvents txtInfoRevenueRecognitionPolicy As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The TextBox shares its name with the txtInfo TextBlock just above, minus Info. Renaming or
    ''' removing one policy means changing both fields of the pair together.
    ''' </summary>
    Friend WithEvents txtRevenueRecognitionPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoGrossMarginPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtGrossMarginPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOperatingSubsidiesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingSubsidiesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoSalariesWagesByNaturePolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtSalariesWagesByNaturePolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoShareResultsSubsidiariesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtShareResultsSubsidiariesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoIncomeTaxesPolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtIncomeTaxesPolicy As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoExtraordinaryIncomeExpensePolicy As System.Windows.Controls.TextBlock
    Friend WithEvents txtExtraordinaryIncomeExpensePolicy As System.Windows.Controls.TextBox
    ''' <summary>
    ''' These two are layout containers rather than inputs, and unlike the TextBox fields they hold
    ''' no value to read.
    ''' </summary>
    Friend WithEvents scrToelichtingBalans As System.Windows.Controls.ScrollViewer
    Friend WithEvents stpToelichtingBalans As System.Windows.Controls.StackPanel
    ''' <summary>
    ''' Collapsing an Expander only hides its content, and the TextBoxes inside keep their Text,
    ''' which code can still read or set.
    ''' </summary>
    Friend WithEvents expToelichtingBalansTallano As System.Windows.Controls.Expander
    Friend WithEvents expToelichtingBalansIva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoIntangibleAssetsDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtIntangibleAssetsDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansMva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoPropertyPlantAndEquipmentDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtPropertyPlantAndEquipmentDisclosures As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This TextBox has no txtInfo partner, and neither do
    ''' txtInventoriesYearlyAmountInterestCapitalised or
    ''' txtAmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal. Any change that assumes
    ''' every TextBox has a caption must allow for these three.
    ''' </summary>
    Friend WithEvents txtBorrowingCostsCapitalisedPropertyPlantAndEquipment As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansFva As System.Windows.Controls.Expander
    Friend WithEvents txtInfoFinancialFixedAssetsDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtFinancialFixedAssetsDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoParticipatingInterestDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtParticipatingInterestDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoDetailOfAssociatesNotAccountedForUsingEquityMethod As System.Windows.Controls.TextBlock
    Friend WithEvents txtDetailOfAssociatesNotAccountedForUsingEquityMethod As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansVoorraden As System.Windows.Controls.Expander
    Friend WithEvents txtInfoInventoriesDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents txtInventoriesYearlyAmountInterestCapitalised As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansVorderingen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoReceivablesDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtReceivablesDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents txtAmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansEffecten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoSecuritiesDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtSecuritiesDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansPassiva As System.Windows.Controls.Expander
    Friend WithEvents expToelichtingBalansEigenVermogen As System.Windows.Controls.Expander
    Friend WithEvents txtInfoEquityDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoEquityBusinessNaturalPersonsDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtEquityBusinessNaturalPersonsDisclosures As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The lbl TextBlock captions the cmd Button declared after it, and that Button's Click reaches
    ''' its handlers through WithEvents like the TextBox events do.
    ''' </summary>
    Friend WithEvents lblEquityBusinessNaturalPersonSpecification As System.Windows.Controls.TextBlock
    Friend WithEvents cmdEquityBusinessNaturalPersonSpecification As System.Windows.Controls.Button
    Friend WithEvents lblToelichtingBalansGestortEnOpgevraagdKapitaal As System.Windows.Controls.TextBlock
    Friend WithEvents cmdToelichtingBalansGestortEnOpgevraagdKapitaal As System.Windows.Controls.Button
    Friend WithEvents txtInfoSharePremiumDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtSharePremiumDisclosures As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoStatutoryReservesDisclosures As System.Windows.Controls.TextBlock
    Friend WithEvents txtStatutoryReservesDisclosures As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Unlike the two earlier Buttons, this one has no lbl caption field declared next to it.
    ''' </summary>
    Friend WithEvents cmdToelichtingBalansAndereWettelijkeReserves As System.Windows.Controls.Button
    Friend WithEvents txtInfoOtherReservesDisclosures As System.Windows.Controls.TextBlock
End Class
End Namespace
