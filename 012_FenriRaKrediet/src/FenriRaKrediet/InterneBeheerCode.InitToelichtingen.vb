' Builds the empty schema for a set of disclosure tables by adding named tables with text columns
' to the shared PMdsXbrl table collection. Each of the four routines adds one flat table of
' single-value fields and one or more tables whose names end in Meervoudig; those start with ID
' and GUID columns and hold repeated entries such as participations, contracts, receivables,
' payables, directors and subsidiaries. Columns are untyped except a few Boolean flags, so amounts
' are stored as text, and numeric fields default to "0" or, for rates, percentages, ratios and
' counts, to "0,00". A table name can be added only once to a collection, so each routine must run
' once per PMdsXbrl instance and before any code fills or reads these tables.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports vb = Microsoft.VisualBasic
Imports System.Reflection
Imports System.Web
Imports System.Security.AccessControl
Imports System.Data.SqlClient
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows
Imports System.Windows.Media.Animation
Imports System.Data.Entity
Imports System.ServiceModel
Imports PM.AccountsClient.AccountsServiceReference
Imports PM_DataServices.PMdataService
Imports PMLClient = PM.LinqSurePMLClient
Imports PM.CommonCodePMData
Imports PM.CommonCodeSecurity
Imports PM.UserSettingsTools
Imports PM.CommonCodeWindowConfig

Namespace FenriRaKrediet
Partial Module InterneBeheerCode

    ''' <summary>
    ''' Adds five tables: one flat table of single fields and four Meervoudig tables for repeated
    ''' entries. Tables.Add raises a DuplicateNameException when the name already exists in the
    ''' collection, so a second call on the same PMdsXbrl fails at the first Add and adds none of
    ''' the five tables.
    ''' </summary>
    Private Sub InitToelichtingBalans()

        'virtualPMdtToelichtingBalans 
        PMdsXbrl.Tables.Add("virtualPMdtToelichtingBalans")
        ' The table is looked up again by the name just added. If the two strings ever differ, the
        ' lookup returns Nothing and the first member access inside the With block throws.
        With PMdsXbrl.Tables("virtualPMdtToelichtingBalans")
            ' Columns.Add with only a name creates a String column. Every disclosure text and
            ' every amount in this table is therefore stored as text, and code that computes with
            ' these values has to convert them itself.
            .Columns.Add("IntangibleAssetsDisclosures")
            .Columns.Add("PropertyPlantAndEquipmentDisclosures")
            .Columns.Add("BorrowingCostsCapitalisedPropertyPlantAndEquipment")
            .Columns.Add("FinancialFixedAssetsDisclosures")
            .Columns.Add("ParticipatingInterestDisclosures")
            .Columns.Add("DetailOfAssociatesNotAccountedForUsingEquityMethod")
            .Columns.Add("InventoriesDisclosures")
            .Columns.Add("InventoriesYearlyAmountInterestCapitalised")
            .Columns.Add("ReceivablesDisclosures")
            .Columns.Add("AmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal")
            .Columns.Add("SecuritiesDisclosures")
            .Columns.Add("EquityDisclosures")
            .Columns.Add("EquityBusinessNaturalPersonsDisclosures")
            .Columns.Add("IssuedCapitalDisclosures")
            .Columns.Add("ShareCapitalPriorityShares")
            .Columns.Add("AmountOfShareCapitalForClassOfOrdinaryShareCapital")
            .Columns.Add("AmountOfShareCapitalForClassOfPreferenceShareCapital")
            .Columns.Add("PurchaseSaleOfTreasurySharesTreasuryShares")
            .Columns.Add("PurchaseSaleOfTreasurySharesDisclosures")
            .Columns.Add("SubscribedCapitalDisclosures")
            .Columns.Add("ChangesInShareCapitalOrdinaryShares")
            .Columns.Add("ChangesInShareCapitalPreferenceShares")
            .Columns.Add("ShareCapitalPrioritySharesChangesTotal")
            .Columns.Add("IssuanceKindDividendsEquityParent")
            .Columns.Add("SharePremiumDisclosures")
            .Columns.Add("StatutoryReservesDisclosures")
            .Columns.Add("OtherLegalStatutoryDisclosures")
            .Columns.Add("TransactionCostsIssuanceSharesOtherLegalReserves")
            .Columns.Add("ContributionKindOtherLegalReserves")
            .Columns.Add("NotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves")
            .Columns.Add("ResearchDevelopmentOtherLegalReserves")
            .Columns.Add("DifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves")
            .Columns.Add("ExchangeDifferenceEquityEuroOtherLegalReserves")
            .Columns.Add("NegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves")
            .Columns.Add("TranslationDifferenceForeignSubsidiariesOtherLegalReserves")
            .Columns.Add("LoansPurchasesTreasurySharesOtherLegalReserves")
            .Columns.Add("bank_OtherLegalReserves")
            .Columns.Add("OtherReservesDisclosures")
            .Columns.Add("ResultForTheYearDisclosures")
            .Columns.Add("ReinvestmentReserveDisclosures")
            .Columns.Add("OtherFiscalReservesDisclosures")
            .Columns.Add("ReportOfRetainedPartOfResult")
            .Columns.Add("CurrencyDifferences")
            .Columns.Add("DividendExceptParticipatingInterestDividendFiscal")
            .Columns.Add("PrivateIntakesAndDepositsNaturalPersons")
            .Columns.Add("ProvisionsDisclosures")
            .Columns.Add("LiabilitiesNonCurrentDisclosures")
            .Columns.Add("CollateralLiabilitiesNonCurrentDisclosures")
            .Columns.Add("SecuritiesRegisterBoundGoods")
            .Columns.Add("AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear")
            .Columns.Add("AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears")
            .Columns.Add("InterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear")
            .Columns.Add("LiabilitiesCurrentDisclosures")
            .Columns.Add("CollateralLiabilitiesCurrentDisclosures")
            .Columns.Add("ContingentLiabilitiesDisclosures")
            .Columns.Add("ContingentLiabilitiesGroupDisclosures")
            .Columns.Add("RentContracts")
            .Columns.Add("DeliveredWarrenties")
            .Columns.Add("ContractsOperatingLease")
            .Columns.Add("NumberOperatingLeaseContracts")
            .Columns.Add("CapitalCommitment")
            .Columns.Add("OtherContingentLiabilities")
            .Columns.Add("FinancialInstrumentsFairValueDisclosures")
            .Columns.Add("TradeReceivablesThirtyDays")
            .Columns.Add("TradeReceivablesSixtyDays")
            .Columns.Add("TradeReceivablesNinetyDays")
            .Columns.Add("TradeReceivablesAboveNinetyDays")
            .Columns.Add("TradePayablesThirtyDays")
            .Columns.Add("TradePayablesSixtyDays")
            .Columns.Add("TradePayablesNinetyDays")
            .Columns.Add("TradePayablesAboveNinetyDays")

            ' Defaults apply to rows created after they are set, through NewRow or Rows.Add. A new
            ' row gets "0,00" in this rate column and "0" in the amount columns below. Every
            ' column not listed here, such as the free-text Disclosures columns, starts as DBNull.
            .Columns("InterestRateLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear").DefaultValue = "0,00"
            ' Each name in this block must match a column added above exactly. An unmatched name
            ' makes Columns(...) return Nothing, and the DefaultValue assignment then throws, so
            ' renaming a column means renaming it in both places.
            .Columns("BorrowingCostsCapitalisedPropertyPlantAndEquipment").DefaultValue = "0"
            .Columns("InventoriesYearlyAmountInterestCapitalised").DefaultValue = "0"
            .Columns("AmountOfReceivablesExposedToMaturitiesForMoreThanOneYearTotal").DefaultValue = "0"
            .Columns("ShareCapitalPriorityShares").DefaultValue = "0"
            .Columns("AmountOfShareCapitalForClassOfOrdinaryShareCapital").DefaultValue = "0"
            .Columns("AmountOfShareCapitalForClassOfPreferenceShareCapital").DefaultValue = "0"
            .Columns("PurchaseSaleOfTreasurySharesTreasuryShares").DefaultValue = "0"
            .Columns("ChangesInShareCapitalOrdinaryShares").DefaultValue = "0"
            .Columns("ChangesInShareCapitalPreferenceShares").DefaultValue = "0"
            .Columns("ShareCapitalPrioritySharesChangesTotal").DefaultValue = "0"
            .Columns("TransactionCostsIssuanceSharesOtherLegalReserves").DefaultValue = "0"
            .Columns("ContributionKindOtherLegalReserves").DefaultValue = "0"
            .Columns("NotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves").DefaultValue = "0"
            .Columns("ResearchDevelopmentOtherLegalReserves").DefaultValue = "0"
            .Columns("DifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves").DefaultValue = "0"
            .Columns("ExchangeDifferenceEquityEuroOtherLegalReserves").DefaultValue = "0"
            .Columns("NegativeReverseExchangeDifferenceEquityEuroOtherLegalReserves").DefaultValue = "0"
            .Columns("TranslationDifferenceForeignSubsidiariesOtherLegalReserves").DefaultValue = "0"
            .Columns("LoansPurchasesTreasurySharesOtherLegalReserves").DefaultValue = "0"
            ' The bank_ prefixed column is handled like the other legal-reserve amounts and starts
            ' as "0" in a new row.
            .Columns("bank_OtherLegalReserves").DefaultValue = "0"
            .Columns("ReportOfRetainedPartOfResult").DefaultValue = "0"
            .Columns("CurrencyDifferences").DefaultValue = "0"
            .Columns("DividendExceptParticipatingInterestDividendFiscal").DefaultValue = "0"
            .Columns("PrivateIntakesAndDepositsNaturalPersons").DefaultValue = "0"
            .Columns("SecuritiesRegisterBoundGoods").DefaultValue = "0"
            .Columns("AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanOneYear").DefaultValue = "0"
            .Columns("AmountOfClassOfLiabilityExposedToContractualMaturitiesMaturingFromMoreThanFiveYears").DefaultValue = "0"
            .Columns("RentContracts").DefaultValue = "0"
            .Columns("DeliveredWarrenties").DefaultValue = "0"
            .Columns("ContractsOperatingLease").DefaultValue = "0"
            .Columns("NumberOperatingLeaseContracts").DefaultValue = "0"
            .Columns("CapitalCommitment").DefaultValue = "0"
            .Columns("OtherContingentLiabilities").DefaultValue = "0"
            ' The eight aging-bucket columns, four for receivables and four for payables, all
            ' default to "0". A row with only the thirty-day figures filled therefore still holds
            ' "0" rather than DBNull in the sixty-day, ninety-day and above-ninety-day columns.
            .Columns("TradeReceivablesThirtyDays").DefaultValue = "0"
            .Columns("TradeReceivablesSixtyDays").DefaultValue = "0"
            .Columns("TradeReceivablesNinetyDays").DefaultValue = "0"
            .Columns("TradeReceivablesAboveNinetyDays").DefaultValue = "0"
            .Columns("TradePayablesThirtyDays").DefaultValue = "0"
            .Columns("TradePayablesSixtyDays").DefaultValue = "0"
            .Columns("TradePayablesNinetyDays").DefaultValue = "0"
            .Columns("TradePayablesAboveNinetyDays").DefaultValue = "0"

        End With

        'virtualPMdtToelichtingBalansMeervoudig 
        PMdsXbrl.Tables.Add("virtualPMdtToelichtingBalansMeervoudig")
        ' Each row of this table is one repeated entry. ID and GUID are plain text columns with no
        ' primary key, auto-increment or unique constraint set here, so they stay DBNull unless
        ' whoever adds the row fills them.
        With PMdsXbrl.Tables("virtualPMdtToelichtingBalansMeervoudig")
            .Columns.Add("ID")
            .Columns.Add("GUID")
            ' This one column set serves several kinds of repeated entry: participating interests
            ' in two variants, equity of natural persons, securities, rent contracts and operating
            ' leases. A row can fill only the group it belongs to; the remaining columns keep
            ' their defaults or DBNull.
            .Columns.Add("ParticipatingInterestParentCompanyFullyLiablePartnerName")
            .Columns.Add("ParticipatingInterestParentCompanyFullyLiablePartnerLocation")
            .Columns.Add("ParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce")
            .Columns.Add("ParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership")
            .Columns.Add("ParticipatingInterestParentCompanyFullyLiablePartnerValueEquity")
            .Columns.Add("ParticipatingInterestParentCompanyFullyLiablePartnerNetResult")
            .Columns.Add("ParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosures")
            .Columns.Add("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName")
            .Columns.Add("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation")
            .Columns.Add("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce")
            .Columns.Add("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership")
            .Columns.Add("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity")
            .Columns.Add("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult")
            .Columns.Add("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures")
            .Columns.Add("EquityBusinessNaturalPerson")
            .Columns.Add("bank_IdentificationNumberPartner")
            .Columns.Add("ObjectSecurities")
            .Columns.Add("RankSecurities")
            .Columns.Add("ValueSecurities")
            .Columns.Add("ObjectIdentificationRentContracts")
            .Columns.Add("MaturityInMonthsRentContracts")
            ' Date columns such as this one are text with no default, so an unfilled date is
            ' DBNull rather than an empty string or a zero date.
            .Columns.Add("ClosingDateRentContracts")
            .Columns.Add("RentCostsYearlyRentContracts")
            .Columns.Add("NameCompany")
            .Columns.Add("MaturityInMonthsContractsOperatingLease")
            .Columns.Add("ObligatoryLeaseContractYearly")
            .Columns.Add("ClosingDateContractsOperatingLease")


            ' Both ownership percentages default to "0,00", and the equity and net-result amounts
            ' default to "0". This keeps the flat table's pattern of two decimals for percentages
            ' and whole-number text for amounts.
            .Columns("ParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership").DefaultValue = "0,00"
            .Columns("ParticipatingInterestParentCompanyFullyLiablePartnerValueEquity").DefaultValue = "0"
            .Columns("ParticipatingInterestParentCompanyFullyLiablePartnerNetResult").DefaultValue = "0"
            .Columns("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership").DefaultValue = "0,00"
            .Columns("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity").DefaultValue = "0"
            .Columns("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult").DefaultValue = "0"
            .Columns("EquityBusinessNaturalPerson").DefaultValue = "0"
            ' Rank, value, month counts and yearly costs default to "0". The descriptive columns
            ' stay DBNull in a new row, including ObjectSecurities, NameCompany, the closing dates
            ' and both identification columns.
            .Columns("RankSecurities").DefaultValue = "0"
            .Columns("ValueSecurities").DefaultValue = "0"
            .Columns("MaturityInMonthsRentContracts").DefaultValue = "0"
            .Columns("RentCostsYearlyRentContracts").DefaultValue = "0"
            .Columns("MaturityInMonthsContractsOperatingLease").DefaultValue = "0"
            .Columns("ObligatoryLeaseContractYearly").DefaultValue = "0"

        End With

        'virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig 
        PMdsXbrl.Tables.Add("virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig")
        ' Holds one row per registered good, with the same ID and GUID pair as the other
        ' Meervoudig tables.
        With PMdsXbrl.Tables("virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig")
            .Columns.Add("ID")
            .Columns.Add("GUID")

            .Columns.Add("RegistryNumberRegisterBoundGood")
            .Columns.Add("PurchaseValueRegisterBoundGood")
            ' The purchase year and the adoption date get no default, so only the three value
            ' columns below read as "0" in a new row.
            .Columns.Add("PurchaseYearRegisterBoundGood")
            .Columns.Add("BalanceSheetValueRegisterBoundGood")
            .Columns.Add("AmortisationMethodRegisterBoundGood")
            .Columns.Add("ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood")
            .Columns.Add("DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood")

            ' A new row reads "0" for purchase value, balance-sheet value and valuation value. The
            ' registry number, amortisation method, purchase year and adoption date start as
            ' DBNull.
            .Columns("PurchaseValueRegisterBoundGood").DefaultValue = "0"
            .Columns("BalanceSheetValueRegisterBoundGood").DefaultValue = "0"
            .Columns("ValuePurposesValuationOfImmovablePropertyActRegisterBoundGood").DefaultValue = "0"

        End With

        'virtualPMdtToelichtingBalansBancairVorderingenMeervoudig 
        PMdsXbrl.Tables.Add("virtualPMdtToelichtingBalansBancairVorderingenMeervoudig")
        ' Holds one row per receivable. Its columns mirror the payables table further down, apart
        ' from the party and credit-arrangement columns that only the payables table has.
        With PMdsXbrl.Tables("virtualPMdtToelichtingBalansBancairVorderingenMeervoudig")
            .Columns.Add("ID")
            .Columns.Add("GUID")

            .Columns.Add("IdentificationNumberReceivables")
            .Columns.Add("BalanceSheetValueReceivables")
            .Columns.Add("RedemptionYearlyReceivables")
            .Columns.Add("InterestRateYearlyReceivables")
            ' Passing GetType(Boolean) makes these two flags the only typed columns in the table.
            ' Rows hold real Boolean values for them, not text like every other column.
            .Columns.Add("IndicationSubordinationReceivables", GetType(Boolean))
            .Columns.Add("SecurityReceivables", GetType(Boolean))

            ' The yearly interest rate uses the two-decimal "0,00" form, while the balance-sheet
            ' value and the yearly redemption default to "0".
            .Columns("InterestRateYearlyReceivables").DefaultValue = "0,00"
            .Columns("BalanceSheetValueReceivables").DefaultValue = "0"
            .Columns("RedemptionYearlyReceivables").DefaultValue = "0"
            ' Defaulting both flags to False means a new receivable reads as not subordinated and
            ' not secured until set. It also means code reading them as Boolean does not meet
            ' DBNull.
            .Columns("IndicationSubordinationReceivables").DefaultValue = False
            .Columns("SecurityReceivables").DefaultValue = False

        End With

        'virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig 
        PMdsXbrl.Tables.Add("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig")
        ' Holds one row per payable. Besides the receivable-style columns it records the
        ' counterparty, the borrowing capital sum, the original maturity in months, and the
        ' nominal and additional credit limits.
        With PMdsXbrl.Tables("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig")
            .Columns.Add("ID")
            .Columns.Add("GUID")

            .Columns.Add("IdentificationNumberPayables")
            .Columns.Add("Party")
            .Columns.Add("BalanceSheetValuePayables")
            .Columns.Add("RedemptionYearlyPayables")
            .Columns.Add("InterestRateYearlyPayables")
            ' These are Boolean columns, as in the receivables table; every other column here is
            ' text.
            .Columns.Add("IndicationSubordinationPayables", GetType(Boolean))
            .Columns.Add("SecurityPayables", GetType(Boolean))
            .Columns.Add("CapitalSumBorrowingArrangements")
            .Columns.Add("OriginalMaturityInMonthsBorrowingArrangements")
            .Columns.Add("NominalCreditLimit")
            .Columns.Add("AdditionalCreditLimit")

            ' Only the interest rate gets "0,00". The amounts, credit limits, yearly redemption
            ' and the month count all get "0", so a blank new payable reads as zero everywhere
            ' except Party and the identification number, which start as DBNull.
            .Columns("InterestRateYearlyPayables").DefaultValue = "0,00"
            .Columns("BalanceSheetValuePayables").DefaultValue = "0"
            .Columns("CapitalSumBorrowingArrangements").DefaultValue = "0"
            .Columns("NominalCreditLimit").DefaultValue = "0"
            .Columns("AdditionalCreditLimit").DefaultValue = "0"
            .Columns("RedemptionYearlyPayables").DefaultValue = "0"
            .Columns("OriginalMaturityInMonthsBorrowingArrangements").DefaultValue = "0"
            ' As with receivables, False defaults keep the two flags non-null in every new row.
            .Columns("IndicationSubordinationPayables").DefaultValue = False
            .Columns("SecurityPayables").DefaultValue = False

        End With


    End Sub


    ''' <summary>
    ''' Adds two tables, one flat and one Meervoudig, following the same pattern as the balance
    ''' routine. A second call on the same PMdsXbrl fails at the first Tables.Add because the name
    ''' is already taken.
    ''' </summary>
    Private Sub InitToelichtingWenv()

        'virtualPMdtToelichtingWenv 
        PMdsXbrl.Tables.Add("virtualPMdtToelichtingWenv")
        With PMdsXbrl.Tables("virtualPMdtToelichtingWenv")
            ' Text columns ending in Disclosures sit alongside the amount columns they accompany.
            ' Only the amounts get defaults below, so a new row has DBNull for each Disclosures
            ' column and "0" for each amount.
            .Columns.Add("GrossMarginDisclosures")
            .Columns.Add("RevenueRelatedPreviousYearRatio")
            .Columns.Add("TotalBusinessCostsDisclosures")
            .Columns.Add("WagesAndSalariesDisclosures")
            .Columns.Add("SocialSecurityCostsDisclosures")
            .Columns.Add("PensionCostsFiscal")
            .Columns.Add("OtherSocialSecurityCosts")
            .Columns.Add("TotalDepreciationsDisclosures")
            .Columns.Add("ValuationChangeTangibleAndIntangibleFixedAssetsDisclosures")
            .Columns.Add("ValuationChangeIntangibleAssets")
            .Columns.Add("ValuationChangeTangibleAssets")
            .Columns.Add("SpecialValuationCurrentAssetsDisclosures")
            .Columns.Add("OtherBusinessCostsDisclosures")
            .Columns.Add("RevenuesReceivablesDisclosures")
            .Columns.Add("RevenuesReceivablesAgainstShareholdersAndParticipantsFiscal")
            .Columns.Add("RevenuesInterestOnBankCreditsFiscal")
            .Columns.Add("RevenuesOtherReceivablesFiscal")
            .Columns.Add("RevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal")
            .Columns.Add("RevenuesOtherInvestmentsRelatedToSubsidiaries")
            .Columns.Add("TotalInterestSimilarIncomeDisclosures")
            .Columns.Add("InterestIncomeRelatedToSubsidiaries")
            .Columns.Add("OtherInterestSimilarIncome")
            .Columns.Add("ValuationReceivablesDisclosures")
            .Columns.Add("ChangesFinancialFixedAssetsRelatedToSubsidiaries")
            .Columns.Add("TotalInterestSimilarExpenseDisclosures")
            .Columns.Add("ParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal")
            .Columns.Add("ShareholdersAndParticipantsCostsDebtsFiscal")
            .Columns.Add("InterestExpenditureEtcCostsDebtsFiscal")
            .Columns.Add("InterestExpensesRelatedToSubsidiaries")
            .Columns.Add("IncomeTaxExpenseIncomeOrdinaryActivitiesDisclosures")
            .Columns.Add("ShareResultSubsidiariesDisclosures")
            .Columns.Add("ResultsDomesticParticipatingInterestsFiscal")
            .Columns.Add("ResultsParticipatingInterestsAbroadFiscal")
            .Columns.Add("ResultAssociatesRelatedToSubsidiaries")
            .Columns.Add("ExtraordinaryResultAfterTaxDisclosures")
            .Columns.Add("TotalExtraordinaryIncomeDisclosures")
            .Columns.Add("TotalExtraordinaryExpenditureDisclosures")
            .Columns.Add("TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpenseDisclosures")
            .Columns.Add("OtherChangesAsideFromResults")

            ' The ratio to the previous year is the only two-decimal default in this table. For
            ' example, a new row reads "0,00" here but "0" in PensionCostsFiscal.
            .Columns("RevenueRelatedPreviousYearRatio").DefaultValue = "0,00"
            .Columns("PensionCostsFiscal").DefaultValue = "0"
            .Columns("OtherSocialSecurityCosts").DefaultValue = "0"
            .Columns("ValuationChangeIntangibleAssets").DefaultValue = "0"
            .Columns("ValuationChangeTangibleAssets").DefaultValue = "0"
            .Columns("RevenuesReceivablesAgainstShareholdersAndParticipantsFiscal").DefaultValue = "0"
            .Columns("RevenuesInterestOnBankCreditsFiscal").DefaultValue = "0"
            .Columns("RevenuesOtherReceivablesFiscal").DefaultValue = "0"
            .Columns("RevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal").DefaultValue = "0"
            .Columns("RevenuesOtherInvestmentsRelatedToSubsidiaries").DefaultValue = "0"
            .Columns("InterestIncomeRelatedToSubsidiaries").DefaultValue = "0"
            .Columns("OtherInterestSimilarIncome").DefaultValue = "0"
            .Columns("ChangesFinancialFixedAssetsRelatedToSubsidiaries").DefaultValue = "0"
            .Columns("ParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal").DefaultValue = "0"
            .Columns("ShareholdersAndParticipantsCostsDebtsFiscal").DefaultValue = "0"
            .Columns("InterestExpenditureEtcCostsDebtsFiscal").DefaultValue = "0"
            .Columns("InterestExpensesRelatedToSubsidiaries").DefaultValue = "0"
            .Columns("ResultsDomesticParticipatingInterestsFiscal").DefaultValue = "0"
            .Columns("ResultsParticipatingInterestsAbroadFiscal").DefaultValue = "0"
            .Columns("ResultAssociatesRelatedToSubsidiaries").DefaultValue = "0"
            ' OtherChangesAsideFromResults is the last amount column and, like the others, starts
            ' as "0" in a new row.
            .Columns("OtherChangesAsideFromResults").DefaultValue = "0"

        End With

        'virtualPMdtToelichtingWenvMeervoudig 
        PMdsXbrl.Tables.Add("virtualPMdtToelichtingWenvMeervoudig")
        ' Holds one row per named operation, each with its own turnover and cost price.
        With PMdsXbrl.Tables("virtualPMdtToelichtingWenvMeervoudig")
            .Columns.Add("ID")
            .Columns.Add("GUID")

            .Columns.Add("NameOperation")
            .Columns.Add("TurnoverOperation")
            .Columns.Add("CostPriceTurnoverOperation")

            ' Both amounts default to "0", so a row that has only NameOperation filled reads as
            ' zero turnover and zero cost price.
            .Columns("TurnoverOperation").DefaultValue = "0"
            .Columns("CostPriceTurnoverOperation").DefaultValue = "0"

        End With


    End Sub

    ''' <summary>
    ''' Adds the flat and Meervoudig tables for the remaining notes. It has the same
    ''' once-per-PMdsXbrl rule as the routines above, since both table names go through Tables.Add.
    ''' </summary>
    Private Sub InitOverigeToelichtingen()

        'virtualPMdtOverigeToelichtingen
        PMdsXbrl.Tables.Add("virtualPMdtOverigeToelichtingen")
        With PMdsXbrl.Tables("virtualPMdtOverigeToelichtingen")
            .Columns.Add("LoansAdvancesWarrantiesOnBehalfOfDirectorsDisclosures")
            ' The four head-count and FTE columns are the only ones given defaults below. The
            ' date, the event description, the financial-effect explanation and the disclosure
            ' texts start as DBNull.
            .Columns.Add("NumberOfEmployeesAverageOverPeriod")
            .Columns.Add("NumberEmployeesWorkingTheNetherlands")
            .Columns.Add("NumberOfDirectorsInFTEs")
            .Columns.Add("NumberOfPartnersInFTEs")
            .Columns.Add("DateOfAdoptionForIssueOfFinancialStatements")
            .Columns.Add("DescriptionOfEventAfterBalanceSheetDate")
            .Columns.Add("ExplanationOfAmountOfEstimatedFinancialEffectOfEventAfterBalanceSheetDate")
            .Columns.Add("TrueAndFairViewDisclosures")

            ' All four counts default to "0,00". This means fractional values such as 12,50 FTE
            ' and whole counts share the same two-decimal text form.
            .Columns("NumberOfEmployeesAverageOverPeriod").DefaultValue = "0,00"
            .Columns("NumberEmployeesWorkingTheNetherlands").DefaultValue = "0,00"
            .Columns("NumberOfDirectorsInFTEs").DefaultValue = "0,00"
            .Columns("NumberOfPartnersInFTEs").DefaultValue = "0,00"

        End With

        'virtualPMdtOverigeToelichtingenMeervoudig
        PMdsXbrl.Tables.Add("virtualPMdtOverigeToelichtingenMeervoudig")
        ' Holds repeated people and segment entries: employee counts per segment, directors and
        ' partners with identification numbers and dates of birth, and supervisory directors with
        ' dates of birth. A row can fill just one of these groups.
        With PMdsXbrl.Tables("virtualPMdtOverigeToelichtingenMeervoudig")
            .Columns.Add("ID")
            .Columns.Add("GUID")

            .Columns.Add("NumberEmployeesAverageOverPeriodNameSegment")
            .Columns.Add("NumberEmployeesAverageOverPeriodBySegment")
            .Columns.Add("NameDirector")
            .Columns.Add("IdentificationNumberDirector")
            .Columns.Add("DateOfBirthDirector")
            .Columns.Add("NamePartner")
            .Columns.Add("IdentificationNumberPartner")
            .Columns.Add("DateOfBirthPartner")
            .Columns.Add("NameSupervisoryDirector")
            .Columns.Add("DateOfBirthSupervisorDirector")

            ' The per-segment employee count is the only column here with a default. Names,
            ' identification numbers and dates of birth start as DBNull.
            .Columns("NumberEmployeesAverageOverPeriodBySegment").DefaultValue = "0,00"

        End With

    End Sub

    ''' <summary>
    ''' Adds the flat and Meervoudig tables for the remaining report data, again through Tables.Add,
    ''' so it too must run only once per PMdsXbrl.
    ''' </summary>
    Private Sub InitOverigeGegevens()


        'virtualPMdtOverigeGegevens
        PMdsXbrl.Tables.Add("virtualPMdtOverigeGegevens")
        With PMdsXbrl.Tables("virtualPMdtOverigeGegevens")
            ' The auditor's report, the profit-appropriation provisions and proposal, and the
            ' profit-certificate description and authority are free text with no default.
            .Columns.Add("AuditorsReport")
            .Columns.Add("ProvisionsArticlesAssociationProfitAppropriation")
            .Columns.Add("ProfitAppropriationProposed")
            .Columns.Add("ProfitCertificatesSimilarRights")
            .Columns.Add("ProfitCertificatesSimilarRightsNumber")
            .Columns.Add("ProfitCertificatesSimilarRightsAuthority")

            ' The number of profit certificates is the only column in this table given a default,
            ' and it uses the two-decimal "0,00" form.
            .Columns("ProfitCertificatesSimilarRightsNumber").DefaultValue = "0,00"

        End With

        'virtualPMdtOverigeGegevensMeervoudig
        PMdsXbrl.Tables.Add("virtualPMdtOverigeGegevensMeervoudig")
        ' Holds repeated entries for control-structure provisions in the articles of association,
        ' and for subsidiaries whose trade name differs, together with their country.
        With PMdsXbrl.Tables("virtualPMdtOverigeGegevensMeervoudig")
            .Columns.Add("ID")
            .Columns.Add("GUID")

            ' The control-structure columns pair a name and a nature with the holders of the
            ' shares concerned and their percentage of shares.
            .Columns.Add("SpecialProvisionsArticlesAssociationGoverningControlStructureName")
            .Columns.Add("SpecialProvisionsArticlesAssociationGoverningControlStructureNature")
            .Columns.Add("NameDirectorsLegalEntitiesWhichHoldSharesWhichSpecialProvisionsArticlesAssociationGoverningControlStructureEmbodied")
            .Columns.Add("PercentageOfShares")
            .Columns.Add("SubsidiariesTradeNameDifferent")
            .Columns.Add("SubsidiariesCountry")

            ' Only PercentageOfShares gets a default, "0,00". Every other column, including
            ' SubsidiariesTradeNameDifferent and SubsidiariesCountry, starts as DBNull in a new
            ' row.
            .Columns("PercentageOfShares").DefaultValue = "0,00"

        End With


    End Sub


End Module
End Namespace
