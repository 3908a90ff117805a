Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2015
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
        Private Sub InitClass()
            Me.columnGroupStructureUltimateParentName = New Global.System.Data.DataColumn("GroupStructureUltimateParentName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroupStructureUltimateParentName)
            Me.columnGroupStructureUltimateParentLocation = New Global.System.Data.DataColumn("GroupStructureUltimateParentLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroupStructureUltimateParentLocation)
            Me.columnGoingConcernDisclosure = New Global.System.Data.DataColumn("GoingConcernDisclosure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoingConcernDisclosure)
            Me.columnGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis = New Global.System.Data.DataColumn("GoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGoingConcernBasisForPreparationFinancialStatementsWhenNotGoingConcernBasis)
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
            Me.columnFinancialReportingPeriodDifferentThanAnnualStatus = New Global.System.Data.DataColumn("FinancialReportingPeriodDifferentThanAnnualStatus", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialReportingPeriodDifferentThanAnnualStatus)
            Me.columnFinancialReportingPeriodDifferentThanAnnualReason = New Global.System.Data.DataColumn("FinancialReportingPeriodDifferentThanAnnualReason", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialReportingPeriodDifferentThanAnnualReason)
            Me.columnFinancialReportingPeriodDifferentThanAnnualImpactComparatives = New Global.System.Data.DataColumn("FinancialReportingPeriodDifferentThanAnnualImpactComparatives", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialReportingPeriodDifferentThanAnnualImpactComparatives)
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
            Me.columnvenjbw2i_ChamberOfCommerceRegistrationNumber = New Global.System.Data.DataColumn("venjbw2i_ChamberOfCommerceRegistrationNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvenjbw2i_ChamberOfCommerceRegistrationNumber)
            Me.columnBusinessNames = New Global.System.Data.DataColumn("BusinessNames", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBusinessNames)
            Me.columnvenjbw2i_LegalEntityName = New Global.System.Data.DataColumn("venjbw2i_LegalEntityName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvenjbw2i_LegalEntityName)
            Me.columnLegalSizeCriteriaClassification = New Global.System.Data.DataColumn("LegalSizeCriteriaClassification", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalSizeCriteriaClassification)
            Me.columnLegalEntityRegisteredOffice = New Global.System.Data.DataColumn("LegalEntityRegisteredOffice", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityRegisteredOffice)
            Me.columnPostalCodeLegalEntityRegisteredOffice = New Global.System.Data.DataColumn("PostalCodeLegalEntityRegisteredOffice", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostalCodeLegalEntityRegisteredOffice)
            Me.columnDateEstablishmentLegalEntity = New Global.System.Data.DataColumn("DateEstablishmentLegalEntity", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateEstablishmentLegalEntity)
            Me.columnDateChangeRegulationsLegalEntity = New Global.System.Data.DataColumn("DateChangeRegulationsLegalEntity", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateChangeRegulationsLegalEntity)
            Me.columnLegalEntityLegalForm = New Global.System.Data.DataColumn("LegalEntityLegalForm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalEntityLegalForm)
            Me.columnAgriculturalActivities = New Global.System.Data.DataColumn("AgriculturalActivities", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAgriculturalActivities)
            Me.columnExclusiveVAT = New Global.System.Data.DataColumn("ExclusiveVAT", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnExclusiveVAT)
            Me.columnContactType = New Global.System.Data.DataColumn("ContactType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContactType)
            Me.columnnlcd2_FirstName = New Global.System.Data.DataColumn("nlcd2_FirstName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnlcd2_FirstName)
            Me.columnnlcd2_FamilyName = New Global.System.Data.DataColumn("nlcd2_FamilyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnlcd2_FamilyName)
            Me.columnOrganisationName = New Global.System.Data.DataColumn("OrganisationName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOrganisationName)
            Me.columnTelephoneNumber = New Global.System.Data.DataColumn("TelephoneNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTelephoneNumber)
            Me.columnEmailAddressFull = New Global.System.Data.DataColumn("EmailAddressFull", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmailAddressFull)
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
            Me.columnCountryNameAbroad = New Global.System.Data.DataColumn("CountryNameAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountryNameAbroad)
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
            Me.columnCountryNameNL = New Global.System.Data.DataColumn("CountryNameNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountryNameNL)
            Me.columnNameIntermediary = New Global.System.Data.DataColumn("NameIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameIntermediary)
            Me.columnDomicileIntermediary = New Global.System.Data.DataColumn("DomicileIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDomicileIntermediary)
            Me.columnQualificationIntermediary = New Global.System.Data.DataColumn("QualificationIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQualificationIntermediary)
            Me.columnTelephoneNumberIntermediary = New Global.System.Data.DataColumn("TelephoneNumberIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTelephoneNumberIntermediary)
            Me.columnEmailAddressIntermediary = New Global.System.Data.DataColumn("EmailAddressIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmailAddressIntermediary)
            Me.columnNameCompiler = New Global.System.Data.DataColumn("NameCompiler", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameCompiler)
            Me.columnDestinationBank = New Global.System.Data.DataColumn("DestinationBank", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDestinationBank)
            Me.columnAccountNumberBank = New Global.System.Data.DataColumn("AccountNumberBank", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccountNumberBank)
            Me.columnBankName = New Global.System.Data.DataColumn("BankName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBankName)
            Me.columnSquareMeterSalesSurface.DefaultValue = CType("0",String)
            Me.columnNumberLocations.DefaultValue = CType("0",String)
            Me.columnFinancialReportingPeriodDifferentThanAnnualStatus.DefaultValue = CType(false,Boolean)
            Me.columnDocumentAdoptionStatus.DefaultValue = CType(false,Boolean)
            Me.columnAgriculturalActivities.DefaultValue = CType(false,Boolean)
            Me.columnExclusiveVAT.DefaultValue = CType(true,Boolean)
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
            RaiseEvent virtualPMdtAlgemeenRowChanged(Me, New virtualPMdtAlgemeenRowChangeEvent(CType(e.Row,virtualPMdtAlgemeenRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent virtualPMdtAlgemeenRowChanging(Me, New virtualPMdtAlgemeenRowChangeEvent(CType(e.Row,virtualPMdtAlgemeenRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent virtualPMdtAlgemeenRowDeleted(Me, New virtualPMdtAlgemeenRowChangeEvent(CType(e.Row,virtualPMdtAlgemeenRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent virtualPMdtAlgemeenRowDeleting(Me, New virtualPMdtAlgemeenRowChangeEvent(CType(e.Row,virtualPMdtAlgemeenRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtAlgemeenRow(ByVal row As virtualPMdtAlgemeenRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As DataSetKredietrapportage2015 = New DataSetKredietrapportage2015
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "virtualPMdtAlgemeenDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
End Class
End Namespace
