Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2012
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtAlgemeenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtAlgemeenRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtAlgemeenRowDeleted As virtualPMdtAlgemeenRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtAlgemeenRow(ByVal row As virtualPMdtAlgemeenRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtAlgemeenRow( _
                    ByVal GroupStructureUltimateParentName As String,  _
                    ByVal GroupStructureUltimateParentLocation As String,  _
                    ByVal GoingConcernDisclosure As String,  _
                    ByVal GoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As String,  _
                    ByVal GoingConcernExplanationWhyEntiyNotRegardedGoingConcern As String,  _
                    ByVal GoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As String,  _
                    ByVal GoingConcernEffectNotGoingConcernBasisOnEquityAndResults As String,  _
                    ByVal DiscontinuedOperationsDisclosure As String,  _
                    ByVal MergersAcquisitionsDisclosure As String,  _
                    ByVal SquareMeterSalesSurface As String,  _
                    ByVal NumberLocations As String,  _
                    ByVal SbiBusinessCode As String,  _
                    ByVal BalanceSheetBeforeAfterAppropriationResults As String,  _
                    ByVal FinancialStatementType As String,  _
                    ByVal FinancialPeriodDifferentThanAnnualStatus As Boolean,  _
                    ByVal FinancialPeriodDifferentThanAnnualReason As String,  _
                    ByVal FinancialPeriodDifferentThanAnnualImpactComparatives As String,  _
                    ByVal StartDateForFinancialPeriod As Date,  _
                    ByVal EndDateForFinancialPeriod As Date,  _
                    ByVal DocumentCreationDate As Date,  _
                    ByVal DocumentAdoptionStatus As Boolean,  _
                    ByVal DocumentAdoptionDate As Date,  _
                    ByVal bankcd_RegistrationChamberOfCommerce As String,  _
                    ByVal Namebusiness As String,  _
                    ByVal StatutoryNameEntity As String,  _
                    ByVal DateEstablishmentEntity As Date,  _
                    ByVal DateChangeRegulationsEntity As Date,  _
                    ByVal LegalForm As String,  _
                    ByVal EmailAddressFull As String,  _
                    ByVal ExclusiveVAT As Boolean,  _
                    ByVal DescriptionLocationAbroad As String,  _
                    ByVal HouseNumberAbroad As String,  _
                    ByVal HouseNumberAdditionAbroad As String,  _
                    ByVal NameRegionAbroad As String,  _
                    ByVal PlaceOfResidenceAbroad As String,  _
                    ByVal POBoxNumberAbroad As String,  _
                    ByVal PostalCodeAbroad As String,  _
                    ByVal StreetNameAbroad As String,  _
                    ByVal CountryNameISO_Abroad As String,  _
                    ByVal DescriptionLocationNL As String,  _
                    ByVal HouseNumberAdditionNL As String,  _
                    ByVal HouseNumberNL As String,  _
                    ByVal PlaceOfResidenceNL As String,  _
                    ByVal PostalCodeNL As String,  _
                    ByVal StreetNameNL As String,  _
                    ByVal POBoxNumberNL As String,  _
                    ByVal NameRegionNL As String,  _
                    ByVal CountryNameISO_NL As String,  _
                    ByVal DescriptionLocationNL_Stat As String,  _
                    ByVal HouseNumberAdditionNL_Stat As String,  _
                    ByVal HouseNumberNL_Stat As String,  _
                    ByVal PlaceOfResidenceNL_Stat As String,  _
                    ByVal PostalCodeNL_Stat As String,  _
                    ByVal StreetNameNL_Stat As String,  _
                    ByVal POBoxNumberNL_Stat As String,  _
                    ByVal NameRegionNL_Stat As String,  _
                    ByVal CountryNameISO_NL_Stat As String,  _
                    ByVal NameIntermediary As String,  _
                    ByVal DomicileIntermediary As String,  _
                    ByVal HTCovenantIntermediary As Boolean,  _
                    ByVal QualificationIntermediary As String,  _
                    ByVal TelephoneNumberIntermediary As String,  _
                    ByVal EmailAddressIntermediary As String,  _
                    ByVal NameCompiler As String,  _
                    ByVal AccountNumberBank As String,  _
                    ByVal CreditCode As String,  _
                    ByVal BankName As String) As virtualPMdtAlgemeenRow
            Dim rowvirtualPMdtAlgemeenRow As virtualPMdtAlgemeenRow = CType(Me.NewRow,virtualPMdtAlgemeenRow)
            Dim columnValuesArray() As Object = New Object() {GroupStructureUltimateParentName, GroupStructureUltimateParentLocation, GoingConcernDisclosure, GoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis, GoingConcernExplanationWhyEntiyNotRegardedGoingConcern, GoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern, GoingConcernEffectNotGoingConcernBasisOnEquityAndResults, DiscontinuedOperationsDisclosure, MergersAcquisitionsDisclosure, SquareMeterSalesSurface, NumberLocations, SbiBusinessCode, BalanceSheetBeforeAfterAppropriationResults, FinancialStatementType, FinancialPeriodDifferentThanAnnualStatus, FinancialPeriodDifferentThanAnnualReason, FinancialPeriodDifferentThanAnnualImpactComparatives, StartDateForFinancialPeriod, EndDateForFinancialPeriod, DocumentCreationDate, DocumentAdoptionStatus, DocumentAdoptionDate, bankcd_RegistrationChamberOfCommerce, Namebusiness, StatutoryNameEntity, DateEstablishmentEntity, DateChangeRegulationsEntity, LegalForm, EmailAddressFull, ExclusiveVAT, DescriptionLocationAbroad, HouseNumberAbroad, HouseNumberAdditionAbroad, NameRegionAbroad, PlaceOfResidenceAbroad, POBoxNumberAbroad, PostalCodeAbroad, StreetNameAbroad, CountryNameISO_Abroad, DescriptionLocationNL, HouseNumberAdditionNL, HouseNumberNL, PlaceOfResidenceNL, PostalCodeNL, StreetNameNL, POBoxNumberNL, NameRegionNL, CountryNameISO_NL, DescriptionLocationNL_Stat, HouseNumberAdditionNL_Stat, HouseNumberNL_Stat, PlaceOfResidenceNL_Stat, PostalCodeNL_Stat, StreetNameNL_Stat, POBoxNumberNL_Stat, NameRegionNL_Stat, CountryNameISO_NL_Stat, NameIntermediary, DomicileIntermediary, HTCovenantIntermediary, QualificationIntermediary, TelephoneNumberIntermediary, EmailAddressIntermediary, NameCompiler, AccountNumberBank, CreditCode, BankName}
            rowvirtualPMdtAlgemeenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtAlgemeenRow)
            Return rowvirtualPMdtAlgemeenRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtAlgemeenDataTable = CType(MyBase.Clone,virtualPMdtAlgemeenDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtAlgemeenDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnGroupStructureUltimateParentName = MyBase.Columns("GroupStructureUltimateParentName")
            Me.columnGroupStructureUltimateParentLocation = MyBase.Columns("GroupStructureUltimateParentLocation")
            Me.columnGoingConcernDisclosure = MyBase.Columns("GoingConcernDisclosure")
            Me.columnGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis = MyBase.Columns("GoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis")
            Me.columnGoingConcernExplanationWhyEntiyNotRegardedGoingConcern = MyBase.Columns("GoingConcernExplanationWhyEntiyNotRegardedGoingConcern")
            Me.columnGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern = MyBase.Columns("GoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern")
            Me.columnGoingConcernEffectNotGoingConcernBasisOnEquityAndResults = MyBase.Columns("GoingConcernEffectNotGoingConcernBasisOnEquityAndResults")
            Me.columnDiscontinuedOperationsDisclosure = MyBase.Columns("DiscontinuedOperationsDisclosure")
            Me.columnMergersAcquisitionsDisclosure = MyBase.Columns("MergersAcquisitionsDisclosure")
            Me.columnSquareMeterSalesSurface = MyBase.Columns("SquareMeterSalesSurface")
            Me.columnNumberLocations = MyBase.Columns("NumberLocations")
            Me.columnSbiBusinessCode = MyBase.Columns("SbiBusinessCode")
            Me.columnBalanceSheetBeforeAfterAppropriationResults = MyBase.Columns("BalanceSheetBeforeAfterAppropriationResults")
            Me.columnFinancialStatementType = MyBase.Columns("FinancialStatementType")
            Me.columnFinancialPeriodDifferentThanAnnualStatus = MyBase.Columns("FinancialPeriodDifferentThanAnnualStatus")
            Me.columnFinancialPeriodDifferentThanAnnualReason = MyBase.Columns("FinancialPeriodDifferentThanAnnualReason")
            Me.columnFinancialPeriodDifferentThanAnnualImpactComparatives = MyBase.Columns("FinancialPeriodDifferentThanAnnualImpactComparatives")
            Me.columnStartDateForFinancialPeriod = MyBase.Columns("StartDateForFinancialPeriod")
            Me.columnEndDateForFinancialPeriod = MyBase.Columns("EndDateForFinancialPeriod")
            Me.columnDocumentCreationDate = MyBase.Columns("DocumentCreationDate")
            Me.columnDocumentAdoptionStatus = MyBase.Columns("DocumentAdoptionStatus")
            Me.columnDocumentAdoptionDate = MyBase.Columns("DocumentAdoptionDate")
            Me.columnbankcd_RegistrationChamberOfCommerce = MyBase.Columns("bankcd_RegistrationChamberOfCommerce")
            Me.columnNamebusiness = MyBase.Columns("Namebusiness")
            Me.columnStatutoryNameEntity = MyBase.Columns("StatutoryNameEntity")
            Me.columnDateEstablishmentEntity = MyBase.Columns("DateEstablishmentEntity")
            Me.columnDateChangeRegulationsEntity = MyBase.Columns("DateChangeRegulationsEntity")
            Me.columnLegalForm = MyBase.Columns("LegalForm")
            Me.columnEmailAddressFull = MyBase.Columns("EmailAddressFull")
            Me.columnExclusiveVAT = MyBase.Columns("ExclusiveVAT")
            Me.columnDescriptionLocationAbroad = MyBase.Columns("DescriptionLocationAbroad")
            Me.columnHouseNumberAbroad = MyBase.Columns("HouseNumberAbroad")
            Me.columnHouseNumberAdditionAbroad = MyBase.Columns("HouseNumberAdditionAbroad")
            Me.columnNameRegionAbroad = MyBase.Columns("NameRegionAbroad")
            Me.columnPlaceOfResidenceAbroad = MyBase.Columns("PlaceOfResidenceAbroad")
            Me.columnPOBoxNumberAbroad = MyBase.Columns("POBoxNumberAbroad")
            Me.columnPostalCodeAbroad = MyBase.Columns("PostalCodeAbroad")
            Me.columnStreetNameAbroad = MyBase.Columns("StreetNameAbroad")
            Me.columnCountryNameISO_Abroad = MyBase.Columns("CountryNameISO_Abroad")
            Me.columnDescriptionLocationNL = MyBase.Columns("DescriptionLocationNL")
            Me.columnHouseNumberAdditionNL = MyBase.Columns("HouseNumberAdditionNL")
            Me.columnHouseNumberNL = MyBase.Columns("HouseNumberNL")
            Me.columnPlaceOfResidenceNL = MyBase.Columns("PlaceOfResidenceNL")
            Me.columnPostalCodeNL = MyBase.Columns("PostalCodeNL")
            Me.columnStreetNameNL = MyBase.Columns("StreetNameNL")
            Me.columnPOBoxNumberNL = MyBase.Columns("POBoxNumberNL")
            Me.columnNameRegionNL = MyBase.Columns("NameRegionNL")
            Me.columnCountryNameISO_NL = MyBase.Columns("CountryNameISO_NL")
            Me.columnDescriptionLocationNL_Stat = MyBase.Columns("DescriptionLocationNL_Stat")
            Me.columnHouseNumberAdditionNL_Stat = MyBase.Columns("HouseNumberAdditionNL_Stat")
            Me.columnHouseNumberNL_Stat = MyBase.Columns("HouseNumberNL_Stat")
            Me.columnPlaceOfResidenceNL_Stat = MyBase.Columns("PlaceOfResidenceNL_Stat")
            Me.columnPostalCodeNL_Stat = MyBase.Columns("PostalCodeNL_Stat")
            Me.columnStreetNameNL_Stat = MyBase.Columns("StreetNameNL_Stat")
            Me.columnPOBoxNumberNL_Stat = MyBase.Columns("POBoxNumberNL_Stat")
            Me.columnNameRegionNL_Stat = MyBase.Columns("NameRegionNL_Stat")
            Me.columnCountryNameISO_NL_Stat = MyBase.Columns("CountryNameISO_NL_Stat")
            Me.columnNameIntermediary = MyBase.Columns("NameIntermediary")
            Me.columnDomicileIntermediary = MyBase.Columns("DomicileIntermediary")
            Me.columnHTCovenantIntermediary = MyBase.Columns("HTCovenantIntermediary")
            Me.columnQualificationIntermediary = MyBase.Columns("QualificationIntermediary")
            Me.columnTelephoneNumberIntermediary = MyBase.Columns("TelephoneNumberIntermediary")
            Me.columnEmailAddressIntermediary = MyBase.Columns("EmailAddressIntermediary")
            Me.columnNameCompiler = MyBase.Columns("NameCompiler")
            Me.columnAccountNumberBank = MyBase.Columns("AccountNumberBank")
            Me.columnCreditCode = MyBase.Columns("CreditCode")
            Me.columnBankName = MyBase.Columns("BankName")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnGroupStructureUltimateParentName = New Global.System.Data.DataColumn("GroupStructureUltimateParentName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroupStructureUltimateParentName)
            Me.columnGroupStructureUltimateParentLocation = New Global.System.Data.DataColumn("GroupStructureUltimateParentLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroupStructureUltimateParentLocation)
            Me.columnGoingConcernDisclosure = New Global.System.Data.DataColumn("GoingConcernDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoingConcernDisclosure)
            Me.columnGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis = New Global.System.Data.DataColumn("GoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis)
            Me.columnGoingConcernExplanationWhyEntiyNotRegardedGoingConcern = New Global.System.Data.DataColumn("GoingConcernExplanationWhyEntiyNotRegardedGoingConcern", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoingConcernExplanationWhyEntiyNotRegardedGoingConcern)
            Me.columnGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern = New Global.System.Data.DataColumn("GoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern)
            Me.columnGoingConcernEffectNotGoingConcernBasisOnEquityAndResults = New Global.System.Data.DataColumn("GoingConcernEffectNotGoingConcernBasisOnEquityAndResults", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoingConcernEffectNotGoingConcernBasisOnEquityAndResults)
            Me.columnDiscontinuedOperationsDisclosure = New Global.System.Data.DataColumn("DiscontinuedOperationsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDiscontinuedOperationsDisclosure)
            Me.columnMergersAcquisitionsDisclosure = New Global.System.Data.DataColumn("MergersAcquisitionsDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMergersAcquisitionsDisclosure)
            Me.columnSquareMeterSalesSurface = New Global.System.Data.DataColumn("SquareMeterSalesSurface", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSquareMeterSalesSurface)
            Me.columnNumberLocations = New Global.System.Data.DataColumn("NumberLocations", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberLocations)
            Me.columnSbiBusinessCode = New Global.System.Data.DataColumn("SbiBusinessCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSbiBusinessCode)
            Me.columnBalanceSheetBeforeAfterAppropriationResults = New Global.System.Data.DataColumn("BalanceSheetBeforeAfterAppropriationResults", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetBeforeAfterAppropriationResults)
            Me.columnFinancialStatementType = New Global.System.Data.DataColumn("FinancialStatementType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialStatementType)
            Me.columnFinancialPeriodDifferentThanAnnualStatus = New Global.System.Data.DataColumn("FinancialPeriodDifferentThanAnnualStatus", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialPeriodDifferentThanAnnualStatus)
            Me.columnFinancialPeriodDifferentThanAnnualReason = New Global.System.Data.DataColumn("FinancialPeriodDifferentThanAnnualReason", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialPeriodDifferentThanAnnualReason)
            Me.columnFinancialPeriodDifferentThanAnnualImpactComparatives = New Global.System.Data.DataColumn("FinancialPeriodDifferentThanAnnualImpactComparatives", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialPeriodDifferentThanAnnualImpactComparatives)
            Me.columnStartDateForFinancialPeriod = New Global.System.Data.DataColumn("StartDateForFinancialPeriod", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartDateForFinancialPeriod)
            Me.columnEndDateForFinancialPeriod = New Global.System.Data.DataColumn("EndDateForFinancialPeriod", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndDateForFinancialPeriod)
            Me.columnDocumentCreationDate = New Global.System.Data.DataColumn("DocumentCreationDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentCreationDate)
            Me.columnDocumentAdoptionStatus = New Global.System.Data.DataColumn("DocumentAdoptionStatus", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentAdoptionStatus)
            Me.columnDocumentAdoptionDate = New Global.System.Data.DataColumn("DocumentAdoptionDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentAdoptionDate)
            Me.columnbankcd_RegistrationChamberOfCommerce = New Global.System.Data.DataColumn("bankcd_RegistrationChamberOfCommerce", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbankcd_RegistrationChamberOfCommerce)
            Me.columnNamebusiness = New Global.System.Data.DataColumn("Namebusiness", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNamebusiness)
            Me.columnStatutoryNameEntity = New Global.System.Data.DataColumn("StatutoryNameEntity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatutoryNameEntity)
            Me.columnDateEstablishmentEntity = New Global.System.Data.DataColumn("DateEstablishmentEntity", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateEstablishmentEntity)
            Me.columnDateChangeRegulationsEntity = New Global.System.Data.DataColumn("DateChangeRegulationsEntity", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateChangeRegulationsEntity)
            Me.columnLegalForm = New Global.System.Data.DataColumn("LegalForm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalForm)
            Me.columnEmailAddressFull = New Global.System.Data.DataColumn("EmailAddressFull", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmailAddressFull)
            Me.columnExclusiveVAT = New Global.System.Data.DataColumn("ExclusiveVAT", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExclusiveVAT)
            Me.columnDescriptionLocationAbroad = New Global.System.Data.DataColumn("DescriptionLocationAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescriptionLocationAbroad)
            Me.columnHouseNumberAbroad = New Global.System.Data.DataColumn("HouseNumberAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHouseNumberAbroad)
            Me.columnHouseNumberAdditionAbroad = New Global.System.Data.DataColumn("HouseNumberAdditionAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHouseNumberAdditionAbroad)
            Me.columnNameRegionAbroad = New Global.System.Data.DataColumn("NameRegionAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameRegionAbroad)
            Me.columnPlaceOfResidenceAbroad = New Global.System.Data.DataColumn("PlaceOfResidenceAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlaceOfResidenceAbroad)
            Me.columnPOBoxNumberAbroad = New Global.System.Data.DataColumn("POBoxNumberAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPOBoxNumberAbroad)
            Me.columnPostalCodeAbroad = New Global.System.Data.DataColumn("PostalCodeAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostalCodeAbroad)
            Me.columnStreetNameAbroad = New Global.System.Data.DataColumn("StreetNameAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStreetNameAbroad)
            Me.columnCountryNameISO_Abroad = New Global.System.Data.DataColumn("CountryNameISO_Abroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountryNameISO_Abroad)
            Me.columnDescriptionLocationNL = New Global.System.Data.DataColumn("DescriptionLocationNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescriptionLocationNL)
            Me.columnHouseNumberAdditionNL = New Global.System.Data.DataColumn("HouseNumberAdditionNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHouseNumberAdditionNL)
            Me.columnHouseNumberNL = New Global.System.Data.DataColumn("HouseNumberNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHouseNumberNL)
            Me.columnPlaceOfResidenceNL = New Global.System.Data.DataColumn("PlaceOfResidenceNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlaceOfResidenceNL)
            Me.columnPostalCodeNL = New Global.System.Data.DataColumn("PostalCodeNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostalCodeNL)
            Me.columnStreetNameNL = New Global.System.Data.DataColumn("StreetNameNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStreetNameNL)
            Me.columnPOBoxNumberNL = New Global.System.Data.DataColumn("POBoxNumberNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPOBoxNumberNL)
            Me.columnNameRegionNL = New Global.System.Data.DataColumn("NameRegionNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameRegionNL)
            Me.columnCountryNameISO_NL = New Global.System.Data.DataColumn("CountryNameISO_NL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountryNameISO_NL)
            Me.columnDescriptionLocationNL_Stat = New Global.System.Data.DataColumn("DescriptionLocationNL_Stat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescriptionLocationNL_Stat)
            Me.columnHouseNumberAdditionNL_Stat = New Global.System.Data.DataColumn("HouseNumberAdditionNL_Stat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHouseNumberAdditionNL_Stat)
            Me.columnHouseNumberNL_Stat = New Global.System.Data.DataColumn("HouseNumberNL_Stat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHouseNumberNL_Stat)
            Me.columnPlaceOfResidenceNL_Stat = New Global.System.Data.DataColumn("PlaceOfResidenceNL_Stat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlaceOfResidenceNL_Stat)
            Me.columnPostalCodeNL_Stat = New Global.System.Data.DataColumn("PostalCodeNL_Stat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostalCodeNL_Stat)
            Me.columnStreetNameNL_Stat = New Global.System.Data.DataColumn("StreetNameNL_Stat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStreetNameNL_Stat)
            Me.columnPOBoxNumberNL_Stat = New Global.System.Data.DataColumn("POBoxNumberNL_Stat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPOBoxNumberNL_Stat)
            Me.columnNameRegionNL_Stat = New Global.System.Data.DataColumn("NameRegionNL_Stat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameRegionNL_Stat)
            Me.columnCountryNameISO_NL_Stat = New Global.System.Data.DataColumn("CountryNameISO_NL_Stat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountryNameISO_NL_Stat)
            Me.columnNameIntermediary = New Global.System.Data.DataColumn("NameIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameIntermediary)
            Me.columnDomicileIntermediary = New Global.System.Data.DataColumn("DomicileIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDomicileIntermediary)
            Me.columnHTCovenantIntermediary = New Global.System.Data.DataColumn("HTCovenantIntermediary", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHTCovenantIntermediary)
            Me.columnQualificationIntermediary = New Global.System.Data.DataColumn("QualificationIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQualificationIntermediary)
            Me.columnTelephoneNumberIntermediary = New Global.System.Data.DataColumn("TelephoneNumberIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTelephoneNumberIntermediary)
            Me.columnEmailAddressIntermediary = New Global.System.Data.DataColumn("EmailAddressIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmailAddressIntermediary)
            Me.columnNameCompiler = New Global.System.Data.DataColumn("NameCompiler", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameCompiler)
            Me.columnAccountNumberBank = New Global.System.Data.DataColumn("AccountNumberBank", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccountNumberBank)
            Me.columnCreditCode = New Global.System.Data.DataColumn("CreditCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCreditCode)
            Me.columnBankName = New Global.System.Data.DataColumn("BankName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBankName)
            Me.columnSquareMeterSalesSurface.DefaultValue = CType("0",String)
            Me.columnNumberLocations.DefaultValue = CType("0",String)
            Me.columnFinancialPeriodDifferentThanAnnualStatus.DefaultValue = CType(false,Boolean)
            Me.columnDocumentAdoptionStatus.DefaultValue = CType(false,Boolean)
            Me.columnExclusiveVAT.DefaultValue = CType(true,Boolean)
            Me.columnHTCovenantIntermediary.DefaultValue = CType(false,Boolean)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtAlgemeenRow() As virtualPMdtAlgemeenRow
            Return CType(Me.NewRow,virtualPMdtAlgemeenRow)
        End Function
        
    End Class
    
End Class
End Namespace
