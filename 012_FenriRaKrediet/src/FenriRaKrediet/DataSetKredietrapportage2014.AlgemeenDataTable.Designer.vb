Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2014
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtAlgemeenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtAlgemeenRow)
        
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
                    ByVal ReasonDelivery As String,  _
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
                    ByVal StatutoryPlaceOfResidence As String,  _
                    ByVal PostalCodeStatutoryPlaceOfResidence As String,  _
                    ByVal DateEstablishmentEntity As Date,  _
                    ByVal DateChangeRegulationsEntity As Date,  _
                    ByVal LegalForm As String,  _
                    ByVal AgriculturalActivities As Boolean,  _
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
                    ByVal CountryName_Abroad As String,  _
                    ByVal DescriptionLocationNL As String,  _
                    ByVal HouseNumberAdditionNL As String,  _
                    ByVal HouseNumberNL As String,  _
                    ByVal PlaceOfResidenceNL As String,  _
                    ByVal PostalCodeNL As String,  _
                    ByVal StreetNameNL As String,  _
                    ByVal POBoxNumberNL As String,  _
                    ByVal NameRegionNL As String,  _
                    ByVal CountryName_NL As String,  _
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
            Dim columnValuesArray() As Object = New Object() {GroupStructureUltimateParentName, GroupStructureUltimateParentLocation, GoingConcernDisclosure, GoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis, GoingConcernExplanationWhyEntiyNotRegardedGoingConcern, GoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern, GoingConcernEffectNotGoingConcernBasisOnEquityAndResults, DiscontinuedOperationsDisclosure, MergersAcquisitionsDisclosure, SquareMeterSalesSurface, NumberLocations, SbiBusinessCode, BalanceSheetBeforeAfterAppropriationResults, FinancialStatementType, ReasonDelivery, FinancialPeriodDifferentThanAnnualStatus, FinancialPeriodDifferentThanAnnualReason, FinancialPeriodDifferentThanAnnualImpactComparatives, StartDateForFinancialPeriod, EndDateForFinancialPeriod, DocumentCreationDate, DocumentAdoptionStatus, DocumentAdoptionDate, bankcd_RegistrationChamberOfCommerce, Namebusiness, StatutoryNameEntity, StatutoryPlaceOfResidence, PostalCodeStatutoryPlaceOfResidence, DateEstablishmentEntity, DateChangeRegulationsEntity, LegalForm, AgriculturalActivities, EmailAddressFull, ExclusiveVAT, DescriptionLocationAbroad, HouseNumberAbroad, HouseNumberAdditionAbroad, NameRegionAbroad, PlaceOfResidenceAbroad, POBoxNumberAbroad, PostalCodeAbroad, StreetNameAbroad, CountryName_Abroad, DescriptionLocationNL, HouseNumberAdditionNL, HouseNumberNL, PlaceOfResidenceNL, PostalCodeNL, StreetNameNL, POBoxNumberNL, NameRegionNL, CountryName_NL, NameIntermediary, DomicileIntermediary, HTCovenantIntermediary, QualificationIntermediary, TelephoneNumberIntermediary, EmailAddressIntermediary, NameCompiler, AccountNumberBank, CreditCode, BankName}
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
            Me.columnReasonDelivery = MyBase.Columns("ReasonDelivery")
            Me.columnFinancialPeriodDifferentThanAnnualStatus = MyBase.Columns("FinancialPeriodDifferentThanAnnualStatus")
            Me.columnFinancialPeriodDifferentThanAnnualReason = MyBase.Columns("FinancialPeriodDifferentThanAnnualReason")
            Me.columnFinancialPeriodDifferentThanAnnualImpactComparatives = MyBase.Columns("FinancialPeriodDifferentThanAnnualImpactComparatives")
            Me.columnStartDateForFinancialPeriod = MyBase.Columns("StartDateForFinancialPeriod")
            Me.columnEndDateForFinancialPeriod = MyBase.Columns("EndDateForFinancialPeriod")
            Me.columnDocumentCreationDate = MyBase.Columns("DocumentCreationDate")
            Me.columnDocumentAdoptionStatus = MyBase.Columns("DocumentAdoptionStatus")
            Me.columnDocumentAdoptionDate = MyBase.Columns("DocumentAdoptionDate")
            Me.columnbankcd_RegistrationChamberOfCommerce = MyBase.Columns("bankcd_RegistrationChamberOfCommerce")
            Me.columnNamebusiness = MyBase.Columns("NameBusiness")
            Me.columnStatutoryNameEntity = MyBase.Columns("StatutoryNameEntity")
            Me.columnStatutoryPlaceOfResidence = MyBase.Columns("StatutoryPlaceOfResidence")
            Me.columnPostalCodeStatutoryPlaceOfResidence = MyBase.Columns("PostalCodeStatutoryPlaceOfResidence")
            Me.columnDateEstablishmentEntity = MyBase.Columns("DateEstablishmentEntity")
            Me.columnDateChangeRegulationsEntity = MyBase.Columns("DateChangeRegulationsEntity")
            Me.columnLegalForm = MyBase.Columns("LegalForm")
            Me.columnAgriculturalActivities = MyBase.Columns("AgriculturalActivities")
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
            Me.columnCountryName_Abroad = MyBase.Columns("CountryName_Abroad")
            Me.columnDescriptionLocationNL = MyBase.Columns("DescriptionLocationNL")
            Me.columnHouseNumberAdditionNL = MyBase.Columns("HouseNumberAdditionNL")
            Me.columnHouseNumberNL = MyBase.Columns("HouseNumberNL")
            Me.columnPlaceOfResidenceNL = MyBase.Columns("PlaceOfResidenceNL")
            Me.columnPostalCodeNL = MyBase.Columns("PostalCodeNL")
            Me.columnStreetNameNL = MyBase.Columns("StreetNameNL")
            Me.columnPOBoxNumberNL = MyBase.Columns("POBoxNumberNL")
            Me.columnNameRegionNL = MyBase.Columns("NameRegionNL")
            Me.columnCountryName_NL = MyBase.Columns("CountryName_NL")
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
            Me.columnReasonDelivery = New Global.System.Data.DataColumn("ReasonDelivery", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReasonDelivery)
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
            Me.columnNamebusiness = New Global.System.Data.DataColumn("NameBusiness", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnNamebusiness.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Namebusiness")
            Me.columnNamebusiness.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "NamebusinessColumn")
            Me.columnNamebusiness.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnNamebusiness")
            Me.columnNamebusiness.ExtendedProperties.Add("Generator_UserColumnName", "NameBusiness")
            MyBase.Columns.Add(Me.columnNamebusiness)
            Me.columnStatutoryNameEntity = New Global.System.Data.DataColumn("StatutoryNameEntity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatutoryNameEntity)
            Me.columnStatutoryPlaceOfResidence = New Global.System.Data.DataColumn("StatutoryPlaceOfResidence", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatutoryPlaceOfResidence)
            Me.columnPostalCodeStatutoryPlaceOfResidence = New Global.System.Data.DataColumn("PostalCodeStatutoryPlaceOfResidence", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostalCodeStatutoryPlaceOfResidence)
            Me.columnDateEstablishmentEntity = New Global.System.Data.DataColumn("DateEstablishmentEntity", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateEstablishmentEntity)
            Me.columnDateChangeRegulationsEntity = New Global.System.Data.DataColumn("DateChangeRegulationsEntity", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateChangeRegulationsEntity)
            Me.columnLegalForm = New Global.System.Data.DataColumn("LegalForm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalForm)
            Me.columnAgriculturalActivities = New Global.System.Data.DataColumn("AgriculturalActivities", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAgriculturalActivities)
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
            Me.columnCountryName_Abroad = New Global.System.Data.DataColumn("CountryName_Abroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountryName_Abroad)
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
            Me.columnCountryName_NL = New Global.System.Data.DataColumn("CountryName_NL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountryName_NL)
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
            Me.columnAgriculturalActivities.DefaultValue = CType(false,Boolean)
            Me.columnExclusiveVAT.DefaultValue = CType(true,Boolean)
            Me.columnHTCovenantIntermediary.DefaultValue = CType(false,Boolean)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtAlgemeenRow() As virtualPMdtAlgemeenRow
            Return CType(Me.NewRow,virtualPMdtAlgemeenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtAlgemeenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtAlgemeenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.virtualPMdtAlgemeenRowChangedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtAlgemeenRowChanged(Me, New virtualPMdtAlgemeenRowChangeEvent(CType(e.Row,virtualPMdtAlgemeenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.virtualPMdtAlgemeenRowChangingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtAlgemeenRowChanging(Me, New virtualPMdtAlgemeenRowChangeEvent(CType(e.Row,virtualPMdtAlgemeenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.virtualPMdtAlgemeenRowDeletedEvent) Is Nothing) Then
                RaiseEvent virtualPMdtAlgemeenRowDeleted(Me, New virtualPMdtAlgemeenRowChangeEvent(CType(e.Row,virtualPMdtAlgemeenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.virtualPMdtAlgemeenRowDeletingEvent) Is Nothing) Then
                RaiseEvent virtualPMdtAlgemeenRowDeleting(Me, New virtualPMdtAlgemeenRowChangeEvent(CType(e.Row,virtualPMdtAlgemeenRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
End Namespace
