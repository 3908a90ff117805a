Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector, System.Windows.Markup.IStyleConnector

    ''' <summary>
    ''' Declaring these fields WithEvents lets Handles clauses in this partial class attach to
    ''' whichever control each field holds. Assigning a new control to a field moves those handlers
    ''' to it, and each field stays Nothing until it is assigned. Renaming a field breaks every
    ''' Handles clause that names it.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieAandelenkapitaal As System.Windows.Controls.Button
    ''' <summary>
    ''' txtShareCapital is a TextBox, so its events (such as TextChanged) differ from the Click
    ''' event of the Button declared just before it, and a Handles clause must name the field whose
    ''' declared type raises the event it lists.
    ''' </summary>
    Friend WithEvents txtShareCapital As System.Windows.Controls.TextBox
    ''' <summary>
    ''' This is a TextBlock, so the user can only read it. The txtInfo fields are display labels,
    ''' not entry fields like the TextBox amounts around them.
    ''' </summary>
    Friend WithEvents txtInfoEquityBusinessNaturalPersons As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Each cmd Button here is declared directly before the TextBox it sits beside in this list.
    ''' The order of declarations does not change behaviour, because WithEvents wiring goes by field
    ''' name, not position.
    ''' </summary>
    Friend WithEvents cmdBalansSpecificatieEigenVermogenOndernemingNatuurlijkePersonen As System.Windows.Controls.Button
    Friend WithEvents txtEquityBusinessNaturalPersons As System.Windows.Controls.TextBox
    ''' <summary>
    ''' From txtSharePremium through txtRetainedEarnings no Button is declared between the TextBox
    ''' fields, so these rows have no cmd field of their own.
    ''' </summary>
    Friend WithEvents txtSharePremium As System.Windows.Controls.TextBox
    Friend WithEvents txtRevaluationReserve As System.Windows.Controls.TextBox
    Friend WithEvents txtStatutoryReserves As System.Windows.Controls.TextBox
    Friend WithEvents txtLegalReserves As System.Windows.Controls.TextBox
    Friend WithEvents txtReinvestmentReserve As System.Windows.Controls.TextBox
    Friend WithEvents txtFiscalReservesOther As System.Windows.Controls.TextBox
    Friend WithEvents txtReservesOther As System.Windows.Controls.TextBox
    Friend WithEvents txtRetainedEarnings As System.Windows.Controls.TextBox
    ''' <summary>
    ''' cmdBalansVerwerkenResultaat goes with txtResultForTheYear, the only equity row after
    ''' retained earnings that has its own Button field.
    ''' </summary>
    Friend WithEvents cmdBalansVerwerkenResultaat As System.Windows.Controls.Button
    Friend WithEvents txtResultForTheYear As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtEquity follows the equity rows, just as txtProvisions follows the provisions rows and
    ''' txtLiabilitiesNoncurrent follows the noncurrent rows. Because these are Friend fields, any
    ''' code in the same assembly can read or set their Text.
    ''' </summary>
    Friend WithEvents txtEquity As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Here and at txtInfoEquityGroup, a read-only TextBlock is paired with a note button and a
    ''' TextBox. Keep the three together when moving or renaming one of them.
    ''' </summary>
    Friend WithEvents txtInfoNoncontrollingInterest As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The Button here and the one for the group total both use the Naar prefix, unlike the
    ''' Specificatie buttons elsewhere. Handlers are told apart only by field name, so keep the
    ''' names distinct.
    ''' </summary>
    Friend WithEvents cmdBalansNaarToelichtingAandeelDerden As System.Windows.Controls.Button
    Friend WithEvents txtNoncontrollingInterest As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoEquityGroup As System.Windows.Controls.TextBlock
    Friend WithEvents cmdBalansNaarToelichtingGroepsvermogen As System.Windows.Controls.Button
    Friend WithEvents txtEquityGroup As System.Windows.Controls.TextBox
    ''' <summary>
    ''' A Grondslagen and Toelichting pair of Buttons opens this provisions section, and the same
    ''' pair opens the noncurrent and current liabilities sections further down.
    ''' </summary>
    Friend WithEvents cmdBalansNaarGrondslagenVoorzieningen As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingVoorzieningen As System.Windows.Controls.Button
    ''' <summary>
    ''' txtProvisionPensionObligations and txtProvisionTaxLiabilities have no Button field; among
    ''' the provisions rows only txtProvisionsOther has one.
    ''' </summary>
    Friend WithEvents txtProvisionPensionObligations As System.Windows.Controls.TextBox
    Friend WithEvents txtProvisionTaxLiabilities As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieOverigeVoorzieningen As System.Windows.Controls.Button
    Friend WithEvents txtProvisionsOther As System.Windows.Controls.TextBox
    Friend WithEvents txtProvisions As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenLanglopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingLanglopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenAchtergestelde As System.Windows.Controls.Button
    ''' <summary>
    ''' The first five noncurrent payables rows each have a Current counterpart declared later with
    ''' the same name stem. When renaming one, check its twin so that handlers written for both stay
    ''' consistent.
    ''' </summary>
    Friend WithEvents txtSubordinatedLoansNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenParticipanten As System.Windows.Controls.Button
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenGroepsmaatschappijen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesGroupCompaniesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverigeVerbondenPartijen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesOtherRelatedPartiesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenKredietinstellingen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesCreditInstitutionsNoncurrent As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtPensionPayablesNoncurrent and txtTaxesSocialSecurityContributionsPayableNoncurrent are
    ''' the noncurrent rows without a cmd Button.
    ''' </summary>
    Friend WithEvents txtPensionPayablesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents txtTaxesSocialSecurityContributionsPayableNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieLanglopendeSchuldenOverige As System.Windows.Controls.Button
    Friend WithEvents txtPayablesOtherNoncurrent As System.Windows.Controls.TextBox
    ''' <summary>
    ''' Making any of these fields Private would break compile-time access from other types in the
    ''' assembly, though Handles clauses in this class would still work.
    ''' </summary>
    Friend WithEvents txtLiabilitiesNoncurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansNaarGrondslagenKortlopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansNaarToelichtingKortlopendeSchulden As System.Windows.Controls.Button
    Friend WithEvents cmdBalansSpecificatieHandelscrediteuren As System.Windows.Controls.Button
    Friend WithEvents txtTradePayablesCurrent As System.Windows.Controls.TextBox
    ''' <summary>
    ''' txtConstructionContractsLiabilities has no Button, unlike txtTradePayablesCurrent just
    ''' before it.
    ''' </summary>
    Friend WithEvents txtConstructionContractsLiabilities As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenAchtergestelde As System.Windows.Controls.Button
    Friend WithEvents txtSubordinatedLoansCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenParticipanten As System.Windows.Controls.Button
    Friend WithEvents txtPayablesShareholdersParticipatingInterestsCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenGroepsmaatschappijen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesGroupCompaniesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenOverigeVerbondenPartijen As System.Windows.Controls.Button
    Friend WithEvents txtPayablesOtherRelatedPartiesCurrent As System.Windows.Controls.TextBox
    Friend WithEvents cmdBalansSpecificatieKortlopendeSchuldenKredietinstellingen As System.Windows.Controls.Button
    ''' <summary>
    ''' txtPayablesCreditInstitutionsCurrent closes the current group and, like its noncurrent twin,
    ''' is preceded by a Kredietinstellingen Button.
    ''' </summary>
    Friend WithEvents txtPayablesCreditInstitutionsCurrent As System.Windows.Controls.TextBox
End Class
End Namespace
