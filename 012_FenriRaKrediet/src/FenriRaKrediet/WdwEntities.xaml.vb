Imports System.Windows
Imports System.Windows.Controls
Imports SortableWPFGridView

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits Window

#Region "Initialisation & variables"

#Disable Warning IDE0044 ' Add readonly modifier
    ''' <summary>
    ''' Visual Basic does not allow ReadOnly on a WithEvents field, so IDE0044 is suppressed around
    ''' this block. Assigning a new control to one of these fields detaches the Handles-clause
    ''' handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents txtInventoriesPurchaseCommitments As TextBox
    ''' <summary>
    ''' Each note is a TextBlock info line followed by its TextBox. The two differ in name only by
    ''' "Info", so renaming one member of a pair means renaming the other to keep them matched.
    ''' </summary>
    Friend WithEvents txtInfoArrangementsNotCompletedDisclosure As TextBlock
    ''' <summary>
    ''' The pairing rule holds for most notes, but a few TextBoxes here have no "Info" TextBlock
    ''' partner, so check each name before assuming a match.
    ''' </summary>
    Friend WithEvents txtArrangementsNotCompletedDisclosure As TextBox
    Friend WithEvents txtInfoDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As TextBlock
    Friend WithEvents txtDeferredTaxReceivablesAndLiabilitiesUnrecognisedDisclosure As TextBox
    ''' <summary>
    ''' Expanders are declared between the note pairs, so the field order mixes containers with the
    ''' controls that follow them. Reordering these fields does not change how the window is built.
    ''' </summary>
    Friend WithEvents expToelichtingBalansNubbMeerjarige As Expander
    Friend WithEvents txtInfoRentalObligationDisclosure As TextBlock
    Friend WithEvents txtRentalObligationDisclosure As TextBox
    ''' <summary>
    ''' Unlike the note pairs, this Button and the TextBox after it have no matching "Info"
    ''' TextBlock, so the naming rule for pairs does not cover them.
    ''' </summary>
    Friend WithEvents cmdRentContractsSpecification As Button
    Friend WithEvents txtRentContracts As TextBox
    Friend WithEvents txtInfoOperatingLeasesCommitmentsDisclosure As TextBlock
    Friend WithEvents txtOperatingLeasesCommitmentsDisclosure As TextBox
    Friend WithEvents cmdContractsOperatingLeaseSpecification As Button
    Friend WithEvents txtContractsOperatingLease As TextBox
    ''' <summary>
    ''' This TextBox stands alone: it has neither an "Info" TextBlock nor a Button next to it.
    ''' </summary>
    Friend WithEvents txtNumberOperatingLeaseContracts As TextBox
    Friend WithEvents txtInfoMultiannualFinancialLiabilitiesOtherDisclosure As TextBlock
    Friend WithEvents txtMultiannualFinancialLiabilitiesOtherDisclosure As TextBox
    Friend WithEvents expToelichtingBalansNubbNietOpgenomenTallano As Expander
    Friend WithEvents txtInfoContingentAssetsDisclosure As TextBlock
    Friend WithEvents txtContingentAssetsDisclosure As TextBox
    ''' <summary>
    ''' A ScrollViewer holds a single Content object. Several controls can only scroll together
    ''' through it when they sit inside one panel, such as the StackPanel declared next.
    ''' </summary>
    Friend WithEvents scrToelichtingWenv As ScrollViewer
    Friend WithEvents stpToelichtingWenv As StackPanel
    Friend WithEvents expToelichtingWenvBedrijfsopbrengsten As Expander
    Friend WithEvents txtInfoOperatingIncomeDisclosure As TextBlock
    Friend WithEvents txtOperatingIncomeDisclosure As TextBox
    ''' <summary>
    ''' This is the only field whose type comes from the SortableWPFGridView import. Removing that
    ''' Imports line stops this declaration from compiling unless the type name is fully qualified.
    ''' </summary>
    Friend WithEvents lvwToelichtingWenvActiviteiten As SortableListView
    ''' <summary>
    ''' These Buttons are declared WithEvents, so a Handles clause in another part of this partial
    ''' class can bind their events. Turning any of them into a plain field breaks every Handles
    ''' clause that names it.
    ''' </summary>
    Friend WithEvents cmdToelichtingWenvOverigeBedrijfsopbrengsten As Button
    Friend WithEvents txtInfoPrivateUseOwnBusinessDisclosure As TextBlock
    Friend WithEvents txtPrivateUseOwnBusinessDisclosure As TextBox
    Friend WithEvents expToelichtingWenvBedrijfskosten As Expander
    Friend WithEvents txtInfoOperatingExpensesDisclosure As TextBlock
    Friend WithEvents txtOperatingExpensesDisclosure As TextBox
    Friend WithEvents cmdToelichtingWenvKostenUitbesteedWerk As Button
    Friend WithEvents cmdToelichtingWenvLonenEnSalarissen As Button
    Friend WithEvents cmdToelichtingWenvAfschrijvingenIvaMva As Button
    Friend WithEvents cmdToelichtingWenvKostenOverigeWaardeveranderingIvaMva As Button
    Friend WithEvents cmdToelichtingWenvOverigeBedrijfskosten As Button
    Friend WithEvents expToelichtingWenvResultaatUitGewoneBedrijfsuitoefening As Expander
    ''' <summary>
    ''' The next three pairs keep the Info/TextBox order. Each TextBox directly follows its
    ''' TextBlock.
    ''' </summary>
    Friend WithEvents txtInfoInterestIncomeRelatedIncomeDisclosure As TextBlock
    Friend WithEvents txtInterestIncomeRelatedIncomeDisclosure As TextBox
    Friend WithEvents txtInfoInterestExpensesRelatedExpensesDisclosure As TextBlock
    Friend WithEvents txtInterestExpensesRelatedExpensesDisclosure As TextBox
    Friend WithEvents txtInfoInterestExpensesInterestCapitalisedDuringPeriodDisclosure As TextBlock
    Friend WithEvents txtInterestExpensesInterestCapitalisedDuringPeriodDisclosure As TextBox
    Friend WithEvents txtInfoResultBeforeTaxOrdinaryActivitiesDisclosure As TextBlock
    Friend WithEvents txtResultBeforeTaxOrdinaryActivitiesDisclosure As TextBox
    Friend WithEvents txtInfoResultOrdinaryActivitiesDisclosure As TextBlock
    Friend WithEvents txtResultOrdinaryActivitiesDisclosure As TextBox
    Friend WithEvents txtInfoResultAfterTaxOrdinaryActivitiesDisclosure As TextBlock
    Friend WithEvents txtResultAfterTaxOrdinaryActivitiesDisclosure As TextBox
    Friend WithEvents expToelichtingWenvResultaat As Expander
    Friend WithEvents txtInfoNetResultAfterTaxDisclosure As TextBlock
    Friend WithEvents txtNetResultAfterTaxDisclosure As TextBox
    Friend WithEvents txtInfoTotalResultDisclosure As TextBlock
    Friend WithEvents txtTotalResultDisclosure As TextBox
    Friend WithEvents txtInfoResultAttributableNoncontrollingInterestDisclosure As TextBlock
    ''' <summary>
    ''' New WithEvents controls should be declared above the #Enable line. That keeps them inside
    ''' the IDE0044 suppression with the rest of the block.
    ''' </summary>
    Friend WithEvents txtResultAttributableNoncontrollingInterestDisclosure As TextBox
#Enable Warning IDE0044 ' Add readonly modifier

#End Region

End Class
End Namespace
