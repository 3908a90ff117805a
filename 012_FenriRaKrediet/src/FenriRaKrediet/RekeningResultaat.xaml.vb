Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits Global.System.Windows.Window
    
    ''' <summary>
    ''' Because these fields are declared WithEvents, any method with a Handles clause on one of
    ''' them is attached to whatever control the field holds. Assigning a different control detaches
    ''' the handlers from the old one and attaches them to the new one. Assigning Nothing leaves
    ''' them attached to nothing.
    ''' </summary>
    Friend WithEvents txtRentContracts As Global.System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' Unlike the TextBox fields around it, this field is a TextBlock, which takes no keyboard
    ''' input. Its Text changes only through code or binding, so reading it back never returns
    ''' something the user typed.
    ''' </summary>
    Friend WithEvents txtInfoOperatingLeasesCommitmentsDisclosure As Global.System.Windows.Controls.TextBlock
    
    ''' <summary>
    ''' Text read from this TextBox is whatever the user entered, which may be an empty string. Any
    ''' code that stores or parses it has to cope with blank or free-form input.
    ''' </summary>
    Friend WithEvents txtOperatingLeasesCommitmentsDisclosure As Global.System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' A Button raises Click when pressed. A handler joined through a Handles clause on this field
    ''' runs only for the button the field currently holds.
    ''' </summary>
    Friend WithEvents cmdContractsOperatingLeaseSpecification As Global.System.Windows.Controls.Button
    
    Friend WithEvents txtContractsOperatingLease As Global.System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' The field is a plain TextBox, so its Text is a String and the control does no numeric
    ''' checking. Converting it to a number can fail on letters, blanks or separators the parser
    ''' does not accept.
    ''' </summary>
    Friend WithEvents txtNumberOperatingLeaseContracts As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoOtherMultiannualFinancialLiabilitiesDisclosure As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtOtherMultiannualFinancialLiabilitiesDisclosure As Global.System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' An Expander only hides its content when IsExpanded is False. The child controls still exist
    ''' and keep their values, so code can read them while the section is collapsed.
    ''' </summary>
    Friend WithEvents expToelichtingBalansNubbNietOpgenomenTallano As Global.System.Windows.Controls.Expander
    
    Friend WithEvents txtInfoContingentAssetsDisclosure As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtContingentAssetsDisclosure As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoContingentAssetsInformationPracticallyNotFeasible As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtContingentAssetsInformationPracticallyNotFeasible As Global.System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' Setting IsSelected to True on this TabItem makes the owning TabControl show this tab's
    ''' content in place of the current one.
    ''' </summary>
    Friend WithEvents tabToelichtingWenv As Global.System.Windows.Controls.TabItem
    
    Friend WithEvents cmdToelichtingWenvVervers As Global.System.Windows.Controls.Button
    
    ''' <summary>
    ''' A ScrollViewer accepts exactly one Content element. Several controls placed inside it
    ''' therefore have to be grouped in a single panel first.
    ''' </summary>
    Friend WithEvents scrToelichtingWenv As Global.System.Windows.Controls.ScrollViewer
    
    ''' <summary>
    ''' A Grid places each child by its Grid.Row and Grid.Column attached values. Adding or removing
    ''' rows or columns can therefore move controls that are positioned by index.
    ''' </summary>
    Friend WithEvents grdToelichtingWenv As Global.System.Windows.Controls.Grid
    
    ''' <summary>
    ''' A StackPanel lays out its Children in collection order along one axis. Inserting a child
    ''' changes the on-screen position of every child that follows it.
    ''' </summary>
    Friend WithEvents stpToelichtingWenv As Global.System.Windows.Controls.StackPanel
    
    Friend WithEvents expToelichtingWenvBedrijfsopbrengsten As Global.System.Windows.Controls.Expander
    
    Friend WithEvents txtInfoOperatingIncomeDisclosure As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtOperatingIncomeDisclosure As Global.System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' This field is typed as SortableListView rather than a standard WPF list control. Code that
    ''' uses it gets that type's members, and a control of another type can only be assigned if it
    ''' is compatible with SortableListView.
    ''' </summary>
    Friend WithEvents lvwToelichtingWenvActiviteiten As Global.SortableWPFGridView.SortableListView
    
    ''' <summary>
    ''' Like the other Button fields, this one only exposes Click and state such as IsEnabled.
    ''' Whatever the button should open or run is decided by the handler attached to it.
    ''' </summary>
    Friend WithEvents cmdToelichtingWenvOverigeBedrijfsopbrengsten As Global.System.Windows.Controls.Button
    
    Friend WithEvents txtInfoPrivateUseOwnBusinessDisclosure As Global.System.Windows.Controls.TextBlock
    
    ''' <summary>
    ''' This input box has a matching TextBlock field with the same suffix. Keep the two paired when
    ''' renaming or removing either one.
    ''' </summary>
    Friend WithEvents txtPrivateUseOwnBusinessDisclosure As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents expToelichtingWenvBedrijfskosten As Global.System.Windows.Controls.Expander
    
    Friend WithEvents txtInfoOperatingExpensesDisclosure As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtOperatingExpensesDisclosure As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents cmdToelichtingWenvKostenUitbesteedWerk As Global.System.Windows.Controls.Button
    
    Friend WithEvents cmdToelichtingWenvLonenEnSalarissen As Global.System.Windows.Controls.Button
    
    Friend WithEvents cmdToelichtingWenvAfschrijvingenIvaMva As Global.System.Windows.Controls.Button
    
    Friend WithEvents cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva As Global.System.Windows.Controls.Button
    
    Friend WithEvents cmdToelichtingWenvOverigeBedrijfskosten As Global.System.Windows.Controls.Button
    
    Friend WithEvents expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening As Global.System.Windows.Controls.Expander
    
    ''' <summary>
    ''' A Button whose IsEnabled is False raises no Click, so disabling it is enough to stop its
    ''' handler from running.
    ''' </summary>
    Friend WithEvents cmdToelichtingWenvRentebaten As Global.System.Windows.Controls.Button
    
    Friend WithEvents cmdToelichtingWenvRentelasten As Global.System.Windows.Controls.Button
    
    Friend WithEvents cmdToelichtingWenvAandeelResultaatDeelnemingen As Global.System.Windows.Controls.Button
    
    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivitiesDisclosure As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtResultBeforeTaxOrdinaryActivitiesDisclosure As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoResultOrdinaryActivitiesDisclosure As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtResultOrdinaryActivitiesDisclosure As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoResultAfterTaxOrdinaryActivitiesDisclosure As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtResultAfterTaxOrdinaryActivitiesDisclosure As Global.System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' Expanded and Collapsed events on this Expander fire only when IsExpanded actually changes.
    ''' Setting it to the value it already has raises neither event.
    ''' </summary>
    Friend WithEvents expToelichtingWenvBuitengewoonResultaat As Global.System.Windows.Controls.Expander
    
    Friend WithEvents txtInfoResultAfterTaxExtraordinaryItemsDisclosure As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtResultAfterTaxExtraordinaryItemsDisclosure As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents expToelichtingWenvResultaat As Global.System.Windows.Controls.Expander
    
    Friend WithEvents txtInfoNetResultAfterTaxDisclosure As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtNetResultAfterTaxDisclosure As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoTotalResultDisclosure As Global.System.Windows.Controls.TextBlock
    
    ''' <summary>
    ''' A TextBox with IsReadOnly set to True still allows selection and copying but rejects typing.
    ''' This differs from the TextBlock fields, which allow neither.
    ''' </summary>
    Friend WithEvents txtTotalResultDisclosure As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoResultAttributableNonControllingInterestDisclosure As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtResultAttributableNonControllingInterestDisclosure As Global.System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' This tab has its own ScrollViewer field, so its scroll position is kept apart from the other
    ''' tab's viewer.
    ''' </summary>
    Friend WithEvents tabOverigeGegevens As Global.System.Windows.Controls.TabItem
    
    Friend WithEvents scrOverigeGegevens As Global.System.Windows.Controls.ScrollViewer
    
    Friend WithEvents txtInfoProvisionsArticlesAssociationProfitAppropriation As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtProvisionsArticlesAssociationProfitAppropriation As Global.System.Windows.Controls.TextBox
    
    Friend WithEvents txtInfoResultsAppropriation As Global.System.Windows.Controls.TextBlock
    
    Friend WithEvents txtResultsAppropriation As Global.System.Windows.Controls.TextBox
    
    ''' <summary>
    ''' This is the last field declared and is another TextBlock. Its Text is only what code or
    ''' binding assigns.
    ''' </summary>
    Friend WithEvents txtInfoResultsAppropriationProposal As Global.System.Windows.Controls.TextBlock
End Class
End Namespace
