Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2017
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtAlgemeenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtAlgemeenRow)
        
        Private columnGroupStructureUltimateParentName As Global.System.Data.DataColumn
        
        Private columnGroupStructureUltimateParentLocation As Global.System.Data.DataColumn
        
        Private columnGoingConcernDisclosure As Global.System.Data.DataColumn
        
        Private columnGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis As Global.System.Data.DataColumn
        
        Private columnGoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern As Global.System.Data.DataColumn
        
        Private columnGoingConcernEffectNotGoingConcernBasisOnEquityAndResults As Global.System.Data.DataColumn
        
        Private columnDiscontinuedOperationsDisclosure As Global.System.Data.DataColumn
        
        Private columnMergersAcquisitionsDisclosure As Global.System.Data.DataColumn
        
        Private columnSquareMeterSalesSurface As Global.System.Data.DataColumn
        
        Private columnNumberLocations As Global.System.Data.DataColumn
        
        Private columnSbiBusinessCode As Global.System.Data.DataColumn
        
        Private columnBalanceSheetBeforeAfterAppropriationResults As Global.System.Data.DataColumn
        
        Private columnFinancialStatementType As Global.System.Data.DataColumn
        
        Private columnReasonDelivery As Global.System.Data.DataColumn
        
        Private columnFinancialReportingPeriodDifferentThanAnnualStatus As Global.System.Data.DataColumn
        
        Private columnFinancialReportingPeriodDifferentThanAnnualReason As Global.System.Data.DataColumn
        
        Private columnFinancialReportingPeriodDifferentThanAnnualImpactComparatives As Global.System.Data.DataColumn
        
        Private columnStartDateForFinancialPeriod As Global.System.Data.DataColumn
        
        Private columnEndDateForFinancialPeriod As Global.System.Data.DataColumn
        
        Private columnDocumentCreationDate As Global.System.Data.DataColumn
        
        Private columnDocumentAdoptionStatus As Global.System.Data.DataColumn
        
        Private columnDocumentAdoptionDate As Global.System.Data.DataColumn
        
        Private columnvenjbw2i_ChamberOfCommerceRegistrationNumber As Global.System.Data.DataColumn
        
        Private columnBusinessNames As Global.System.Data.DataColumn
        
        Private columnvenjbw2i_LegalEntityName As Global.System.Data.DataColumn
        
        Private columnLegalSizeCriteriaClassification As Global.System.Data.DataColumn
        
        Private columnLegalEntityRegisteredOffice As Global.System.Data.DataColumn
        
        Private columnPostalCodeLegalEntityRegisteredOffice As Global.System.Data.DataColumn
        
        Private columnDateEstablishmentLegalEntity As Global.System.Data.DataColumn
        
        Private columnDateChangeRegulationsLegalEntity As Global.System.Data.DataColumn
        
        Private columnLegalEntityLegalForm As Global.System.Data.DataColumn
        
        Private columnAgriculturalActivities As Global.System.Data.DataColumn
        
        Private columnExclusiveVAT As Global.System.Data.DataColumn
        
        Private columnContactType As Global.System.Data.DataColumn
        
        Private columnnlcd2_FirstName As Global.System.Data.DataColumn
        
        Private columnnlcd2_FamilyName As Global.System.Data.DataColumn
        
        Private columnOrganisationName As Global.System.Data.DataColumn
        
        Private columnTelephoneNumber As Global.System.Data.DataColumn
        
        Private columnEmailAddressFull As Global.System.Data.DataColumn
        
        Private columnDescriptionLocationAbroad As Global.System.Data.DataColumn
        
        Private columnHouseNumberAbroad As Global.System.Data.DataColumn
        
        Private columnHouseNumberAdditionAbroad As Global.System.Data.DataColumn
        
        Private columnNameRegionAbroad As Global.System.Data.DataColumn
        
        Private columnPlaceOfResidenceAbroad As Global.System.Data.DataColumn
        
        Private columnPOBoxNumberAbroad As Global.System.Data.DataColumn
        
        Private columnPostalCodeAbroad As Global.System.Data.DataColumn
        
        Private columnStreetNameAbroad As Global.System.Data.DataColumn
        
        Private columnCountryNameAbroad As Global.System.Data.DataColumn
        
        Private columnDescriptionLocationNL As Global.System.Data.DataColumn
        
        Private columnHouseNumberAdditionNL As Global.System.Data.DataColumn
        
        Private columnHouseNumberNL As Global.System.Data.DataColumn
        
        Private columnPlaceOfResidenceNL As Global.System.Data.DataColumn
        
        Private columnPostalCodeNL As Global.System.Data.DataColumn
        
        Private columnStreetNameNL As Global.System.Data.DataColumn
        
        Private columnPOBoxNumberNL As Global.System.Data.DataColumn
        
        Private columnNameRegionNL As Global.System.Data.DataColumn
        
        Private columnCountryNameNL As Global.System.Data.DataColumn
        
        Private columnNameIntermediary As Global.System.Data.DataColumn
        
        Private columnDomicileIntermediary As Global.System.Data.DataColumn
        
        Private columnQualificationIntermediary As Global.System.Data.DataColumn
        
        Private columnTelephoneNumberIntermediary As Global.System.Data.DataColumn
        
        Private columnEmailAddressIntermediary As Global.System.Data.DataColumn
        
        Private columnNameCompiler As Global.System.Data.DataColumn
        
        Private columnDestinationBank As Global.System.Data.DataColumn
        
        Private columnAccountNumberBank As Global.System.Data.DataColumn
        
        Private columnBankName As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtAlgemeenRowChanging As virtualPMdtAlgemeenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtAlgemeenRowChanged As virtualPMdtAlgemeenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtAlgemeenRowDeleting As virtualPMdtAlgemeenRowChangeEventHandler
        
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
                    ByVal FinancialReportingPeriodDifferentThanAnnualStatus As Boolean,  _
                    ByVal FinancialReportingPeriodDifferentThanAnnualReason As String,  _
                    ByVal FinancialReportingPeriodDifferentThanAnnualImpactComparatives As String,  _
                    ByVal StartDateForFinancialPeriod As Date,  _
                    ByVal EndDateForFinancialPeriod As Date,  _
                    ByVal DocumentCreationDate As Date,  _
                    ByVal DocumentAdoptionStatus As Boolean,  _
                    ByVal DocumentAdoptionDate As Date,  _
                    ByVal venjbw2i_ChamberOfCommerceRegistrationNumber As String,  _
                    ByVal BusinessNames As String,  _
                    ByVal venjbw2i_LegalEntityName As String,  _
                    ByVal LegalSizeCriteriaClassification As String,  _
                    ByVal LegalEntityRegisteredOffice As String,  _
                    ByVal PostalCodeLegalEntityRegisteredOffice As String,  _
                    ByVal DateEstablishmentLegalEntity As Date,  _
                    ByVal DateChangeRegulationsLegalEntity As Date,  _
                    ByVal LegalEntityLegalForm As String,  _
                    ByVal AgriculturalActivities As Boolean,  _
                    ByVal ExclusiveVAT As Boolean,  _
                    ByVal ContactType As String,  _
                    ByVal nlcd2_FirstName As String,  _
                    ByVal nlcd2_FamilyName As String,  _
                    ByVal OrganisationName As String,  _
                    ByVal TelephoneNumber As String,  _
                    ByVal EmailAddressFull As String,  _
                    ByVal DescriptionLocationAbroad As String,  _
                    ByVal HouseNumberAbroad As String,  _
                    ByVal HouseNumberAdditionAbroad As String,  _
                    ByVal NameRegionAbroad As String,  _
                    ByVal PlaceOfResidenceAbroad As String,  _
                    ByVal POBoxNumberAbroad As String,  _
                    ByVal PostalCodeAbroad As String,  _
                    ByVal StreetNameAbroad As String,  _
                    ByVal CountryNameAbroad As String,  _
                    ByVal DescriptionLocationNL As String,  _
                    ByVal HouseNumberAdditionNL As String,  _
                    ByVal HouseNumberNL As String,  _
                    ByVal PlaceOfResidenceNL As String,  _
                    ByVal PostalCodeNL As String,  _
                    ByVal StreetNameNL As String,  _
                    ByVal POBoxNumberNL As String,  _
                    ByVal NameRegionNL As String,  _
                    ByVal CountryNameNL As String,  _
                    ByVal NameIntermediary As String,  _
                    ByVal DomicileIntermediary As String,  _
                    ByVal QualificationIntermediary As String,  _
                    ByVal TelephoneNumberIntermediary As String,  _
                    ByVal EmailAddressIntermediary As String,  _
                    ByVal NameCompiler As String,  _
                    ByVal DestinationBank As String,  _
                    ByVal AccountNumberBank As String,  _
                    ByVal BankName As String) As virtualPMdtAlgemeenRow
            Dim rowvirtualPMdtAlgemeenRow As virtualPMdtAlgemeenRow = CType(Me.NewRow,virtualPMdtAlgemeenRow)
            Dim columnValuesArray() As Object = New Object() {GroupStructureUltimateParentName, GroupStructureUltimateParentLocation, GoingConcernDisclosure, GoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis, GoingConcernUncertaintiesEntitysAbilityToContinueAsGoingConcern, GoingConcernEffectNotGoingConcernBasisOnEquityAndResults, DiscontinuedOperationsDisclosure, MergersAcquisitionsDisclosure, SquareMeterSalesSurface, NumberLocations, SbiBusinessCode, BalanceSheetBeforeAfterAppropriationResults, FinancialStatementType, ReasonDelivery, FinancialReportingPeriodDifferentThanAnnualStatus, FinancialReportingPeriodDifferentThanAnnualReason, FinancialReportingPeriodDifferentThanAnnualImpactComparatives, StartDateForFinancialPeriod, EndDateForFinancialPeriod, DocumentCreationDate, DocumentAdoptionStatus, DocumentAdoptionDate, venjbw2i_ChamberOfCommerceRegistrationNumber, BusinessNames, venjbw2i_LegalEntityName, LegalSizeCriteriaClassification, LegalEntityRegisteredOffice, PostalCodeLegalEntityRegisteredOffice, DateEstablishmentLegalEntity, DateChangeRegulationsLegalEntity, LegalEntityLegalForm, AgriculturalActivities, ExclusiveVAT, ContactType, nlcd2_FirstName, nlcd2_FamilyName, OrganisationName, TelephoneNumber, EmailAddressFull, DescriptionLocationAbroad, HouseNumberAbroad, HouseNumberAdditionAbroad, NameRegionAbroad, PlaceOfResidenceAbroad, POBoxNumberAbroad, PostalCodeAbroad, StreetNameAbroad, CountryNameAbroad, DescriptionLocationNL, HouseNumberAdditionNL, HouseNumberNL, PlaceOfResidenceNL, PostalCodeNL, StreetNameNL, POBoxNumberNL, NameRegionNL, CountryNameNL, NameIntermediary, DomicileIntermediary, QualificationIntermediary, TelephoneNumberIntermediary, EmailAddressIntermediary, NameCompiler, DestinationBank, AccountNumberBank, BankName}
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
            Me.columnFinancialReportingPeriodDifferentThanAnnualStatus = MyBase.Columns("FinancialReportingPeriodDifferentThanAnnualStatus")
            Me.columnFinancialReportingPeriodDifferentThanAnnualReason = MyBase.Columns("FinancialReportingPeriodDifferentThanAnnualReason")
            Me.columnFinancialReportingPeriodDifferentThanAnnualImpactComparatives = MyBase.Columns("FinancialReportingPeriodDifferentThanAnnualImpactComparatives")
            Me.columnStartDateForFinancialPeriod = MyBase.Columns("StartDateForFinancialPeriod")
            Me.columnEndDateForFinancialPeriod = MyBase.Columns("EndDateForFinancialPeriod")
            Me.columnDocumentCreationDate = MyBase.Columns("DocumentCreationDate")
            Me.columnDocumentAdoptionStatus = MyBase.Columns("DocumentAdoptionStatus")
            Me.columnDocumentAdoptionDate = MyBase.Columns("DocumentAdoptionDate")
            Me.columnvenjbw2i_ChamberOfCommerceRegistrationNumber = MyBase.Columns("venjbw2i_ChamberOfCommerceRegistrationNumber")
            Me.columnBusinessNames = MyBase.Columns("BusinessNames")
            Me.columnvenjbw2i_LegalEntityName = MyBase.Columns("venjbw2i_LegalEntityName")
            Me.columnLegalSizeCriteriaClassification = MyBase.Columns("LegalSizeCriteriaClassification")
            Me.columnLegalEntityRegisteredOffice = MyBase.Columns("LegalEntityRegisteredOffice")
            Me.columnPostalCodeLegalEntityRegisteredOffice = MyBase.Columns("PostalCodeLegalEntityRegisteredOffice")
            Me.columnDateEstablishmentLegalEntity = MyBase.Columns("DateEstablishmentLegalEntity")
            Me.columnDateChangeRegulationsLegalEntity = MyBase.Columns("DateChangeRegulationsLegalEntity")
            Me.columnLegalEntityLegalForm = MyBase.Columns("LegalEntityLegalForm")
            Me.columnAgriculturalActivities = MyBase.Columns("AgriculturalActivities")
            Me.columnExclusiveVAT = MyBase.Columns("ExclusiveVAT")
            Me.columnContactType = MyBase.Columns("ContactType")
            Me.columnnlcd2_FirstName = MyBase.Columns("nlcd2_FirstName")
            Me.columnnlcd2_FamilyName = MyBase.Columns("nlcd2_FamilyName")
            Me.columnOrganisationName = MyBase.Columns("OrganisationName")
            Me.columnTelephoneNumber = MyBase.Columns("TelephoneNumber")
            Me.columnEmailAddressFull = MyBase.Columns("EmailAddressFull")
            Me.columnDescriptionLocationAbroad = MyBase.Columns("DescriptionLocationAbroad")
            Me.columnHouseNumberAbroad = MyBase.Columns("HouseNumberAbroad")
            Me.columnHouseNumberAdditionAbroad = MyBase.Columns("HouseNumberAdditionAbroad")
            Me.columnNameRegionAbroad = MyBase.Columns("NameRegionAbroad")
            Me.columnPlaceOfResidenceAbroad = MyBase.Columns("PlaceOfResidenceAbroad")
            Me.columnPOBoxNumberAbroad = MyBase.Columns("POBoxNumberAbroad")
            Me.columnPostalCodeAbroad = MyBase.Columns("PostalCodeAbroad")
            Me.columnStreetNameAbroad = MyBase.Columns("StreetNameAbroad")
            Me.columnCountryNameAbroad = MyBase.Columns("CountryNameAbroad")
            Me.columnDescriptionLocationNL = MyBase.Columns("DescriptionLocationNL")
            Me.columnHouseNumberAdditionNL = MyBase.Columns("HouseNumberAdditionNL")
            Me.columnHouseNumberNL = MyBase.Columns("HouseNumberNL")
            Me.columnPlaceOfResidenceNL = MyBase.Columns("PlaceOfResidenceNL")
            Me.columnPostalCodeNL = MyBase.Columns("PostalCodeNL")
            Me.columnStreetNameNL = MyBase.Columns("StreetNameNL")
            Me.columnPOBoxNumberNL = MyBase.Columns("POBoxNumberNL")
            Me.columnNameRegionNL = MyBase.Columns("NameRegionNL")
            Me.columnCountryNameNL = MyBase.Columns("CountryNameNL")
            Me.columnNameIntermediary = MyBase.Columns("NameIntermediary")
            Me.columnDomicileIntermediary = MyBase.Columns("DomicileIntermediary")
            Me.columnQualificationIntermediary = MyBase.Columns("QualificationIntermediary")
            Me.columnTelephoneNumberIntermediary = MyBase.Columns("TelephoneNumberIntermediary")
            Me.columnEmailAddressIntermediary = MyBase.Columns("EmailAddressIntermediary")
            Me.columnNameCompiler = MyBase.Columns("NameCompiler")
            Me.columnDestinationBank = MyBase.Columns("DestinationBank")
            Me.columnAccountNumberBank = MyBase.Columns("AccountNumberBank")
            Me.columnBankName = MyBase.Columns("BankName")
        End Sub
        
    End Class
    
End Class
End Namespace
