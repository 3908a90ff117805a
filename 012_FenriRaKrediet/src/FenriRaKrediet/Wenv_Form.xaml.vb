' Declares, in a partial class derived from Window, the Friend WithEvents fields through which the
' window's code reaches its controls. These are expanders grouping disclosure items, explanatory
' TextBlocks paired with input TextBoxes, specification buttons, a tab holding a scroll viewer,
' grid and stack panel, and a sortable list view. Because every field is WithEvents, any method of
' the class can bind to that control's events through a Handles clause. Assigning a different
' control to a field moves those handlers onto the new control. Each field is Nothing until a
' control is stored in it, so using it earlier throws a NullReferenceException.
Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' Being Friend, this and every field below can also be read or replaced by other code in the
    ''' same assembly, not only by this class.
    ''' </summary>
    Friend WithEvents cmdSecuritiesNotRegisterBoundGoodsSpecification As System.Windows.Controls.Button
    ''' <summary>
    ''' Each TextBlock field named txtInfo plus a suffix pairs with the TextBox of the same suffix,
    ''' for example txtInfoContingentLiabilitiesDisclosure with txtContingentLiabilitiesDisclosure.
    ''' </summary>
    Friend WithEvents expToelichtingBalansNubb As System.Windows.Controls.Expander
    Friend WithEvents txtInfoContingentLiabilitiesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentLiabilitiesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This TextBox has no txtInfo partner among these fields, unlike its neighbours.
    ''' </summary>
    Friend WithEvents txtContingentLiabilitiesOther As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansNubbVoorwaardelijke As System.Windows.Controls.Expander
    Friend WithEvents txtInfoContingentLiabilitiesLiabilityClaim As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentLiabilitiesLiabilityClaim As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoContingentLiabilitiesPurchaseCommitments As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentLiabilitiesPurchaseCommitments As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoContingentLiabilitiesGuarantees As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentLiabilitiesGuarantees As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansNubbNietVerwerkte As System.Windows.Controls.Expander
    Friend WithEvents txtInfoInventoriesPurchaseCommitments As System.Windows.Controls.TextBlock
    Friend WithEvents txtInventoriesPurchaseCommitments As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoArrangementsNotCompletedDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtArrangementsNotCompletedDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansNubbMeerjarige As System.Windows.Controls.Expander
    Friend WithEvents txtInfoRentalObligationDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtRentalObligationDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This button and the TextBox below share the RentContracts suffix, as the operating lease
    ''' button and TextBox further down share ContractsOperatingLease.
    ''' </summary>
    Friend WithEvents cmdRentContractsSpecification As System.Windows.Controls.Button
    Friend WithEvents txtRentContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoOperatingLeasesCommitmentsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingLeasesCommitmentsDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents cmdContractsOperatingLeaseSpecification As System.Windows.Controls.Button
    Friend WithEvents txtContractsOperatingLease As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The contract count is held in a TextBox, so its value is a string and must be parsed before
    ''' any arithmetic, and empty or non-numeric input has to be handled there.
    ''' </summary>
    Friend WithEvents txtNumberOperatingLeaseContracts As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoMultiannualFinancialLiabilitiesOtherDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtMultiannualFinancialLiabilitiesOtherDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingBalansNubbNietOpgenomenTallano As System.Windows.Controls.Expander
    Friend WithEvents txtInfoContingentAssetsDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtContingentAssetsDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The tab, scroll viewer, grid and stack panel declared here are typed as layout containers;
    ''' only the expanders and buttons after them are declared with event-raising control types that
    ''' handlers usually target.
    ''' </summary>
    Friend WithEvents tabToelichtingWenv As System.Windows.Controls.TabItem
    Friend WithEvents cmdToelichtingWenvVervers As System.Windows.Controls.Button
    Friend WithEvents scrToelichtingWenv As System.Windows.Controls.ScrollViewer
    Friend WithEvents grdToelichtingWenv As System.Windows.Controls.Grid
    Friend WithEvents stpToelichtingWenv As System.Windows.Controls.StackPanel
    Friend WithEvents expToelichtingWenvBedrijfsopbrengsten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoOperatingIncomeDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingIncomeDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The type comes from the SortableWPFGridView namespace rather than System.Windows.Controls.
    ''' WithEvents only requires a class type, so Handles clauses can still bind to its events.
    ''' </summary>
    Friend WithEvents lvwToelichtingWenvActiviteiten As SortableWPFGridView.SortableListView
    Friend WithEvents cmdToelichtingWenvOverigeBedrijfsopbrengsten As System.Windows.Controls.Button
    Friend WithEvents txtInfoPrivateUseOwnBusinessDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtPrivateUseOwnBusinessDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents expToelichtingWenvBedrijfskosten As System.Windows.Controls.Expander
    Friend WithEvents txtInfoOperatingExpensesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtOperatingExpensesDisclosure As System.Windows.Controls.TextBox
    ''' <summary>
    ''' The five buttons from here down have no paired TextBox field and are declared one after
    ''' another.
    ''' </summary>
    Friend WithEvents cmdToelichtingWenvKostenUitbesteedWerk As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingWenvLonenEnSalarissen As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingWenvAfschrijvingenIvaMva As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva As System.Windows.Controls.Button
    Friend WithEvents cmdToelichtingWenvOverigeBedrijfskosten As System.Windows.Controls.Button
    ''' <summary>
    ''' The three TextBlock and TextBox pairs below follow the same txtInfo naming as the pairs
    ''' above.
    ''' </summary>
    Friend WithEvents expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening As System.Windows.Controls.Expander
    Friend WithEvents txtInfoInterestIncomeRelatedIncomeDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtInterestIncomeRelatedIncomeDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInterestExpensesRelatedExpensesDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtInterestExpensesRelatedExpensesDisclosure As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoInterestExpensesInterestCapitalisedDuringPeriodDisclosure As System.Windows.Controls.TextBlock
    Friend WithEvents txtInterestExpensesInterestCapitalisedDuringPeriodDisclosure As System.Windows.Controls.TextBox
End Class
End Namespace
