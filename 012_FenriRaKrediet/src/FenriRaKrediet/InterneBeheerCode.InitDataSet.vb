' Builds the in-memory schema of PMdsXbrl, the DataSet used for the credit report. Each Init
' routine adds one or more named tables and their columns, and InitDataSet runs them in a fixed
' order and then writes the resulting XSD to disk. Columns added without a type are String
' columns, so amounts are held as text and their defaults are the string "0", not a number. The
' balance sheet and profit-and-loss tables come in pairs, current and previous period, and one
' loop builds each pair so both tables carry identical column names. Every routine adds its tables
' by name, so the whole sequence assumes PMdsXbrl does not yet hold any of these tables.
Option Explicit On
Option Strict On

Namespace FenriRaKrediet
Partial Module InterneBeheerCode

    ''' <summary>
    ''' Entry point for the schema, and it must run once against a DataSet without these tables.
    ''' DataTableCollection.Add throws DuplicateNameException when a table of that name already
    ''' exists, so a second call on the same PMdsXbrl fails in InitKrediet.
    ''' </summary>
    Public Sub InitDataSet()
        ' The DataSet name becomes the root element name in the schema written at the end, so it
        ' is set before that write.
        PMdsXbrl.DataSetName = "DataSetKredietrapportage2009"

        ' The routines shown here each add only their own tables and read none made by the others.
        ' The call order therefore decides the order of tables in PMdsXbrl.Tables.
        InitKrediet()
        InitAlgemeen()
        InitBalans()
        InitWenV()
        InitGrondslagen()
        InitToelichtingBalans()
        InitToelichtingWenv()

        InitOverigeToelichtingen()
        InitOverigeGegevens()

        ' Runs last so the written XSD describes every table and column added above. It writes
        ' structure only, not row data, and each run replaces whatever file is already at that
        ' path.
        PMdsXbrl.WriteXmlSchema("C:\DatasetKredietrapportage.xsd")
    End Sub

    ''' <summary>
    ''' Creates the single krediet table, mixing flags and period fields. A row made with NewRow
    ''' starts with the three flags False and the four TordeLix fields as the text "0", so readers
    ''' only meet DBNull when it has been stored explicitly.
    ''' </summary>
    Private Sub InitKrediet()
        ' The table is added by name and fetched back by the same string on the next line. Both
        ' strings must match, or the name lookup returns Nothing and the With block fails on its
        ' first .Columns access.
        PMdsXbrl.Tables.Add("virtualPMdtKrediet")
        With PMdsXbrl.Tables("virtualPMdtKrediet")
            ' Only these three columns are typed Boolean. The TordeLix columns are String, so
            ' their default below is the text "0".
            .Columns.Add("AlgemeenBuitenlandsAdres", GetType(Boolean))
            .Columns.Add("GrondslagenGoodwillMeerDan5Jaar", GetType(Boolean))
            .Columns.Add("GrondslagenMvaWilleKeurigeAfschrijving", GetType(Boolean))
            .Columns.Add("TordeLixJaar")
            .Columns.Add("TordeLixPeriode")
            .Columns.Add("TordeLixJaarVorig")
            .Columns.Add("TordeLixPeriodeVorig")

            ' Defaults are assigned after all columns exist because each is looked up by name in
            ' the collection and must already be there.
            .Columns("AlgemeenBuitenlandsAdres").DefaultValue = False
            .Columns("GrondslagenGoodwillMeerDan5Jaar").DefaultValue = False
            .Columns("GrondslagenMvaWilleKeurigeAfschrijving").DefaultValue = False
            ' TordeLixJaar is a String column, so a fresh row holds "0" as text. Code comparing it
            ' with the number 0 must convert it first, for example with CInt, because Option
            ' Strict forbids the implicit conversion.
            .Columns("TordeLixJaar").DefaultValue = "0"
            .Columns("TordeLixPeriode").DefaultValue = "0"
            .Columns("TordeLixJaarVorig").DefaultValue = "0"
            .Columns("TordeLixPeriodeVorig").DefaultValue = "0"

        End With
    End Sub

    ''' <summary>
    ''' Defines the general company-data table: names, home and foreign addresses, reporting period
    ''' dates, intermediary and bank details. Every column except OptForVAT is a String column,
    ''' dates included, so nothing here parses or checks date values.
    ''' </summary>
    Private Sub InitAlgemeen()
        PMdsXbrl.Tables.Add("virtualPMdtAlgemeen")
        With PMdsXbrl.Tables("virtualPMdtAlgemeen")

            .Columns.Add("DescriptionMostImportantActivitiesLegalEntity")
            .Columns.Add("NameUltimateParentEntityOfGroup")
            .Columns.Add("UltimateParentGroupLocation")
            .Columns.Add("MergersAcquisitionsDisclosures")
            ' SquareMeterSalesSurface and NumberLocations are counts held as text. They are the
            ' only String columns in this table that get a default, set further down.
            .Columns.Add("SquareMeterSalesSurface")
            .Columns.Add("NumberLocations")
            .Columns.Add("SBICode")
            .Columns.Add("BalanceSheetBeforeAfterAppropriationResults")
            .Columns.Add("AnnualReportLocation")
            .Columns.Add("FinancialStatementType")
            .Columns.Add("StatementByAuditor")
            .Columns.Add("OtherStatement")
            .Columns.Add("StartDateForFinancialPeriod")
            .Columns.Add("EndDateForFinancialPeriod")
            .Columns.Add("DocumentCreationDate")
            .Columns.Add("Namebusiness")
            .Columns.Add("StatutoryNameEntity")
            .Columns.Add("PlaceBusiness")
            .Columns.Add("DateEstablishmentLegalPerson")
            .Columns.Add("DateChangeRegulationsLegalPerson")
            .Columns.Add("LegalForm")
            ' OptForVAT is the only typed column in this table. Its False default is assigned
            ' after all columns have been added.
            .Columns.Add("OptForVAT", GetType(Boolean))
            .Columns.Add("DescriptionLocationAbroad")
            .Columns.Add("HouseNumberAbroad")
            .Columns.Add("NameRegion")
            .Columns.Add("PlaceOfResidenceAbroad")
            .Columns.Add("POBoxNumber")
            .Columns.Add("PostalCodeAbroad")
            .Columns.Add("StreetNameAbroad")
            .Columns.Add("CountryNameISO")
            .Columns.Add("CountryCodeISO")
            .Columns.Add("DescriptionLocationNL")
            .Columns.Add("HouseNumberAddition") 'allemaal char
            .Columns.Add("HouseNumberNL")
            .Columns.Add("PlaceOfResidenceNL")
            .Columns.Add("PostalCodeNL")
            .Columns.Add("StreetNameNL")
            .Columns.Add("NameIntermediary")
            .Columns.Add("DomicileIntermediary")
            .Columns.Add("QualificationIntermediary")
            .Columns.Add("TelephoneNumberIntermediary")
            .Columns.Add("NameCompiler")
            .Columns.Add("AccountNumberBank")
            .Columns.Add("CreditCode")
            .Columns.Add("BankName")


            ' Only these two text columns and the Boolean get defaults. Every other column starts
            ' as DBNull in a new row, so code reading, for example, PostalCodeNL or
            ' StartDateForFinancialPeriod must handle DBNull.
            .Columns("SquareMeterSalesSurface").DefaultValue = "0"
            .Columns("NumberLocations").DefaultValue = "0"

            .Columns("OptForVAT").DefaultValue = False

        End With

    End Sub

    ''' <summary>
    ''' Builds the balance sheet twice, once for the current year and once for the previous year,
    ''' with identical column sets. Code can then fill either table using the same column names and
    ''' compare the two periods field by field.
    ''' </summary>
    Private Sub InitBalans()
        'Balans huidige boekjaar
        PMdsXbrl.Tables.Add("virtualPMdtBalans")
        ' Each table is added and then fetched by name. These two local references are what the
        ' loop below switches between.
        Dim dtBalans As DataTable = PMdsXbrl.Tables("virtualPMdtBalans")

        'Balans vorige boekjaar
        PMdsXbrl.Tables.Add("virtualPMdtBalansVorigePeriode")
        Dim dtBalansVorig As DataTable = PMdsXbrl.Tables("virtualPMdtBalansVorigePeriode")

        'met deze constructie wordt alles voor 2 aparte periodes gedefinieerd
        ' met dezelfde kolomnamen
        For index As Int32 = 1 To 2
            ' dtTemp picks the table the With block fills on this pass: pass 1 the current period,
            ' pass 2 the previous period. Columns belong to a single table, so each table needs
            ' its own pass through the same Add calls.
            Dim dtTemp As DataTable
            If index = 1 Then
                dtTemp = dtBalans
            ElseIf index = 2 Then
                dtTemp = dtBalansVorig
            End If

            With dtTemp
                ' All balance columns are added without a type, so each is a String column and
                ' every amount is stored as text.
                .Columns.Add("GoodwillFiscal")
                .Columns.Add("CostsResearchAndDevelopment")
                .Columns.Add("ConcessionsAndLicensesAndIntellectualPropertyFiscal")
                .Columns.Add("IntangibleFixedAssetsPaidInAdvanceFiscal")
                .Columns.Add("ProductionRightsFiscal")
                .Columns.Add("OtherIntangibleFixedAssets")
                .Columns.Add("IntangibleFixedAssetsTotalFiscal")

                .Columns.Add("BusinessPremises")
                .Columns.Add("BusinessPremisesWithSoil")
                .Columns.Add("Soil")
                .Columns.Add("LesseesInvestments")

                .Columns.Add("AircraftsBalanceSheetValue")

                .Columns.Add("ShipsBalanceSheetValue")
                .Columns.Add("MachineryFiscal")
                .Columns.Add("FixturesAndFittingsFiscal")
                .Columns.Add("CarsAndOtherTransportMeansFiscal")
                .Columns.Add("FixedBusinessAssetsInDevelopmentFiscal")
                .Columns.Add("PrepaymentsTangibleFixedAssets")
                .Columns.Add("OtherTangibleFixedAssets")
                .Columns.Add("TotalTangibleFixedAssetsFiscal")

                .Columns.Add("LongTermReceivablesFromShareholdersParticipants")
                .Columns.Add("LongTermReceivablesParticipatingInterestsAffiliatedCompanies")
                .Columns.Add("LongTermReceivablesPrivateLoans")
                .Columns.Add("ParticipatingInterests")
                .Columns.Add("InvestmentsListedOnStockMarket")
                .Columns.Add("InvestmentsNotListedOnStockMarket")
                .Columns.Add("OtherFinancialFixedAssets")
                .Columns.Add("FinancialFixedAssetsTotalFiscal")

                ' Sub-totals and grand totals such as AssetsNonCurrentTotal are ordinary columns
                ' like the detail lines. Nothing in the schema computes them from other columns,
                ' so they must be filled explicitly.
                .Columns.Add("AssetsNonCurrentTotal")

                .Columns.Add("ShortTermReceivablesShareholdersParticipants")
                .Columns.Add("TradeReceivablesNominal")
                .Columns.Add("IntercompanyTradeReceivables")
                .Columns.Add("ProvisionsTradeReceivables")
                .Columns.Add("TradeReceivablesFiscal")
                .Columns.Add("ShortTermReceivablesParticipatingInterestsAffiliatedCompanies")
                .Columns.Add("ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompanies")
                .Columns.Add("ShortTermPartLongTermReceivablesShareholdersParticipants")
                .Columns.Add("ShortTermReceivablesPrivateLoans")
                .Columns.Add("AccruedIncomeFiscal")
                .Columns.Add("OtherReceivables")
                .Columns.Add("TaxesReceivable")
                .Columns.Add("Prepayments")
                .Columns.Add("ReceivablesTotalFiscal")

                .Columns.Add("WorkInProgressFiscal")
                .Columns.Add("DepositWorkInProgress")
                .Columns.Add("RawAndAncillaryMaterialsFiscal")
                .Columns.Add("FinishedProductsAndCommercialGoodsFiscal")
                .Columns.Add("OtherInventories")
                .Columns.Add("StockTotalFiscal")

                .Columns.Add("SecuritiesFiscal")

                .Columns.Add("BankCreditsFiscal")
                .Columns.Add("BalanceGBankAccounts")
                .Columns.Add("OtherLiquidAssets")
                .Columns.Add("LiquidAssetsTotalFiscal")

                .Columns.Add("AssetsCurrentTotal")

                .Columns.Add("AssetsTotalAmountFiscal")

                .Columns.Add("PaidCalledUpCapitalFiscal")
                .Columns.Add("EquityBusinessNaturalPersons")
                .Columns.Add("SharePremiumFiscal")
                .Columns.Add("RevaluationReserve")
                .Columns.Add("LegalStatutoryReserves")
                .Columns.Add("StatutoryReserves")
                .Columns.Add("OtherLegalReserves")
                .Columns.Add("ReinvestmentReserveFiscal")
                .Columns.Add("OtherFiscalReserves")
                .Columns.Add("OtherReserves")
                .Columns.Add("ResultForTheYear")
                .Columns.Add("EquityTotal")

                .Columns.Add("AnnuityReserveFiscal")

                .Columns.Add("PensionProvisionFiscal")
                .Columns.Add("OtherOperationalProvisons")
                .Columns.Add("OtherNotOperationalProvisions")
                .Columns.Add("OtherProvisions")
                .Columns.Add("StandingRightProvision")
                .Columns.Add("ProvisionsTotalFiscal")

                .Columns.Add("TradePayablesFiscal")
                .Columns.Add("ShortTermPayablesShareholdersParticipants")
                .Columns.Add("ShortTermPayablesParticipatingInterestsAffiliatedCompanies")
                .Columns.Add("ShortTermPartLongTermPayablesShareholdersParticipants")
                .Columns.Add("ShortTermPayablesCreditInstitutions")
                .Columns.Add("ShortTermPartLongTermPayablesCreditInstitutions")
                .Columns.Add("ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompanies")
                .Columns.Add("ShortTermPayablesPrivateLoans")
                .Columns.Add("PayablesValueAddedTax")
                .Columns.Add("WageTaxAndSocialSecurityCosts")
                .Columns.Add("TotalCorporationTaxThisYear")
                .Columns.Add("EmployeeInsuranceContributions")
                .Columns.Add("ReceivedAdvancePaymentsWorkInProgress")
                .Columns.Add("DividendsPayables")
                .Columns.Add("OtherPayables")
                .Columns.Add("AccrualsDeferredIncomeCurrent")
                .Columns.Add("LongTermPayablesShareholdersParticipants")
                .Columns.Add("LongTermPayablesParticipatingInterestsAffiliatedCompanies")
                .Columns.Add("LongTermPayablesCreditInstitution")
                .Columns.Add("LongTermPayablesPrivateLoans")
                .Columns.Add("AccrualsDeferredIncomeNonCurrent")
                .Columns.Add("LiabilitiesTotalFiscal")

                ' Runs after the last Columns.Add, so every column in the table being built gets
                ' the text "0" as its default. A new row in either balance table starts fully
                ' zeroed, e.g. row("EquityTotal") = "0". A column added after this loop would keep
                ' DBNull as its default.
                For Each column As DataColumn In .Columns
                    column.DefaultValue = "0"
                Next
            End With

        Next



    End Sub

    ''' <summary>
    ''' Same two-pass construction as InitBalans, for the profit-and-loss account. virtualPMdtWenv
    ''' holds the current period and virtualPMdtWenvVorigePeriode the previous one, with identical
    ''' String columns.
    ''' </summary>
    Private Sub InitWenV()
        PMdsXbrl.Tables.Add("virtualPMdtWenv")
        Dim dtWenv As DataTable = PMdsXbrl.Tables("virtualPMdtWenv")

        PMdsXbrl.Tables.Add("virtualPMdtWenvVorigePeriode")
        Dim dtWenvVorig As DataTable = PMdsXbrl.Tables("virtualPMdtWenvVorigePeriode")

        'met deze constructie wordt alles voor 2 aparte periodes gedefinieerd
        ' met dezelfde kolomnamen
        For index As Int32 = 1 To 2
            ' Pass 1 fills the current-period table and pass 2 the previous-period table. No other
            ' index value occurs, because the loop runs only from 1 to 2.
            Dim dtTemp As DataTable
            If index = 1 Then
                dtTemp = dtWenv
            ElseIf index = 2 Then
                dtTemp = dtWenvVorig
            End If

            With (dtTemp)

                .Columns.Add("ExtraordinaryItemsIncomeExpenseBeforeTax")
                .Columns.Add("ExtraordinaryIncomeBusinessTotalFiscal")
                .Columns.Add("ExtraordinaryExpenditureBusinessTotalFiscal")



                .Columns.Add("TotalOperatingIncome")
                .Columns.Add("TurnoverNetFiscal")
                .Columns.Add("StockAndWorkInProgressChangeFiscal")
                .Columns.Add("CapitalizedProductionOwnBusinessFiscal")
                .Columns.Add("OtherOperatingIncome")
                .Columns.Add("PrivateUseOwnBusiness")
                .Columns.Add("PurchaseDiscountAndBonuses")
                .Columns.Add("CompensationWorkPerformed")
                .Columns.Add("SubsidiesAndContributions")
                .Columns.Add("RentalRevenues")

                .Columns.Add("RawAncillaryMaterialsPurchasePriceSalesFiscal")
                .Columns.Add("OutsourcedWorkCostsAndOtherExternalCostsFiscal")
                .Columns.Add("OutsourcedWorkCosts")
                .Columns.Add("OtherExternalCosts")

                ' GrossMargin, like every total in this table, is a stored String column rather
                ' than an expression column, so its value depends entirely on what the filling
                ' code writes.
                .Columns.Add("GrossMargin")

                .Columns.Add("ExtraordinaryItemsIncomeExpenseAfterTax")
                .Columns.Add("IncomeTaxExpenseIncomeOrdinaryActivities")
                .Columns.Add("InterestSimilarExpenses")
                .Columns.Add("InterestSimilarIncome")
                .Columns.Add("NetProfitLossOrdinaryActivities")
                .Columns.Add("NetResultAfterTax")
                .Columns.Add("ProfitLossBeforeTax")
                .Columns.Add("RevenuesReveivablesTotal")
                .Columns.Add("ShareResultsSubsidiariesTotal")
                .Columns.Add("TaxExpenseIncomeAttributableExtraordinaryItemsIncomeExpense")
                .Columns.Add("TotalBusinessCosts")
                .Columns.Add("SalariesWagesByNature")
                .Columns.Add("SalariesAndBenefitsDirectors")
                .Columns.Add("WagesAndSalariesEmployees")
                .Columns.Add("SocialSecurityContributionsByNature")

                .Columns.Add("TotalDepreciations")
                .Columns.Add("DepreciationsExpensesIntangibleAssets")
                .Columns.Add("DepreciationsExpensesTangibleAssets")
                .Columns.Add("DepreciationsExpensesImmovableProperty")
                .Columns.Add("DepreciationsExpensesMachineriesAndFixturesAndFittings")
                .Columns.Add("DepreciationsExpensesTransportation")
                .Columns.Add("OtherDepreciationsTangibleAssets")

                .Columns.Add("ValuationChangeTangibleAndIntangibleFixedAssets")
                .Columns.Add("ImpairmentNonCurrentAssets")

                .Columns.Add("OtherBusinessCosts")
                .Columns.Add("OperatingExpenses")
                .Columns.Add("CarAndTransportCostsFiscal")
                .Columns.Add("AdministrationCosts")
                .Columns.Add("RentalCosts")
                .Columns.Add("OperationalLeaseCosts")
                .Columns.Add("OtherAccommodationCosts")
                .Columns.Add("OtherEmployeeExpenses")
                .Columns.Add("SalesCostsFiscal")
                .Columns.Add("ManagementFee")
                .Columns.Add("FranchiseFee")
                .Columns.Add("OtherCostPrice")
                .Columns.Add("OtherCosts")
                .Columns.Add("ValuationReceivables")
                .Columns.Add("ReceivablesValuationDecreaseFiscal")
                .Columns.Add("SecuritiesValuationDecreaseFiscal")
                .Columns.Add("SecuritiesValuationIncreaseFiscal")
                .Columns.Add("ValuationIncreaseReceivablesFiscal")

                ' Applied after the last Add, so no column is missed. Totals such as GrossMargin
                ' or NetResultAfterTax read "0" in a fresh row instead of DBNull, in both the
                ' current and previous period table.
                For Each column As DataColumn In .Columns
                    column.DefaultValue = "0"
                Next


            End With

        Next


    End Sub

    ''' <summary>
    ''' Creates two tables for accounting policies. The first holds policy texts with no defaults,
    ''' so texts that are not set stay DBNull. In the second, each row carries an ID and a GUID
    ''' together with the financial impact amounts of a change in policy.
    ''' </summary>
    Private Sub InitGrondslagen()
        PMdsXbrl.Tables.Add("virtualPMdtGrondslagen")
        With PMdsXbrl.Tables("virtualPMdtGrondslagen")
            'dit datatable wordt gebruikt om in het algemeen grondslagenstuk de toelichtingteksten uit de grondslagentabellen te lezen. Bedoeld voor
            'tekstuer die hier kort en bondig staat. Verdere toelichting geschiedt onder in de toelichting
            .Columns.Add("GeneralPolicies")
            ' Like every column in this table, a String column without a default. In a new row it
            ' is DBNull, which lets readers tell a text that was never set from one set to an
            ' empty string.
            .Columns.Add("GeneralPoliciesAnnualReport")
            .Columns.Add("BasisOfPresentationIfNotOnGoingConcernBasis")
            .Columns.Add("ForeignCurrencyTranslationPolicy")
            .Columns.Add("AssetsPolicies")
            .Columns.Add("IntangibleAssetsPolicy")
            .Columns.Add("AmortisationMethodsForIdentifiableIntangibleAssets")
            .Columns.Add("AmortisationMethodPositiveGoodwill")
            .Columns.Add("GoodwillAmortisizedMoreThanFiveYears")
            .Columns.Add("PropertyPlantAndEquipmentPolicy")
            .Columns.Add("MeasurementBasisForPropertyPlantAndEquipment")
            .Columns.Add("DepreciationMethodsForPropertyPlantAndEquipment")
            .Columns.Add("RandomDepreciationInFinancialYearDisclosures")
            .Columns.Add("FinancialFixedAssetsPolicy")
            .Columns.Add("InventoriesPolicy")
            .Columns.Add("ReceivablesPolicy")
            .Columns.Add("SecuritiesPolicy")
            .Columns.Add("CashAndCashEquivalentsPolicy")
            .Columns.Add("EquityAndLiabilitiesPolicies")
            .Columns.Add("ProvisionsPolicy")
            .Columns.Add("LiabilitiesNonCurrentPolicy")
            .Columns.Add("AccrualsDeferredIncomeCurrentPolicy")
            .Columns.Add("IncomeStatementPolicies")
            .Columns.Add("RevenueRecognitionPolicy")
            .Columns.Add("GrossMarginPolicy")
            .Columns.Add("OperatingSubsidiesPolicy")
            .Columns.Add("SalariesWagesByNaturePolicy")
            .Columns.Add("ShareResultsSubsidiariesPolicy")
            .Columns.Add("IncomeTaxesPolicy")
            .Columns.Add("ExtraordinaryIncomeExpensePolicy")

        End With

        'PMdtGrondslagenMeervoudig
        PMdsXbrl.Tables.Add("virtualPMdtGrondslagenMeervoudig")
        ' Separate from virtualPMdtGrondslagen so that several rows of policy-change data can
        ' exist. The plain policy table has no key column to tell rows apart.
        With PMdsXbrl.Tables("virtualPMdtGrondslagenMeervoudig")

            ' ID and GUID are plain String columns. No AutoIncrement, uniqueness constraint or
            ' primary key is set here, so whatever fills this table must supply both values and
            ' keep them distinct.
            .Columns.Add("ID")
            .Columns.Add("GUID")

            .Columns.Add("ChangeAccountingPoliciesFinancialImpactChangesAccountingPoliciesEquityTotal")
            .Columns.Add("ChangeAccountingPoliciesFinancialImpactChangeAccountingPolicyNetResultTotal")
            .Columns.Add("ReasonForChangeInAccountingPolicy")
            ' Only the two impact amounts default to "0". ReasonForChangeInAccountingPolicy stays
            ' DBNull in a new row until text is stored in it.
            .Columns("ChangeAccountingPoliciesFinancialImpactChangesAccountingPoliciesEquityTotal").DefaultValue = "0"
            .Columns("ChangeAccountingPoliciesFinancialImpactChangeAccountingPolicyNetResultTotal").DefaultValue = "0"


        End With

    End Sub

End Module
End Namespace
