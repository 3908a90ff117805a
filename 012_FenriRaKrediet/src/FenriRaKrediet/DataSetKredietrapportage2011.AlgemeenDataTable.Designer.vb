Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2011
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtAlgemeenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtAlgemeenRow)
        
        Private columnGroupStructureUltimateParentName As Global.System.Data.DataColumn
        
        Private columnGroupStructureUltimateParentLocation As Global.System.Data.DataColumn
        
        Private columnMergersAcquisitions As Global.System.Data.DataColumn
        
        Private columnSquareMeterSalesSurface As Global.System.Data.DataColumn
        
        Private columnNumberLocations As Global.System.Data.DataColumn
        
        Private columnSbiBusinessCode As Global.System.Data.DataColumn
        
        Private columnBalanceSheetBeforeAfterAppropriationResults As Global.System.Data.DataColumn
        
        Private columnFinancialStatementType As Global.System.Data.DataColumn
        
        Private columnInterimReport As Global.System.Data.DataColumn
        
        Private columnFinancialPeriodDifferentThanAnnualStatus As Global.System.Data.DataColumn
        
        Private columnFinancialPeriodDifferentThanAnnualReason As Global.System.Data.DataColumn
        
        Private columnFinancialPeriodDifferentThanAnnualImpactComparatives As Global.System.Data.DataColumn
        
        Private columnStartDateForFinancialPeriod As Global.System.Data.DataColumn
        
        Private columnEndDateForFinancialPeriod As Global.System.Data.DataColumn
        
        Private columnDocumentCreationDate As Global.System.Data.DataColumn
        
        Private columnDocumentAdoptionStatus As Global.System.Data.DataColumn
        
        Private columnDocumentAdoptionDate As Global.System.Data.DataColumn
        
        Private columnDocumentInformation As Global.System.Data.DataColumn
        
        Private columnNamebusiness As Global.System.Data.DataColumn
        
        Private columnStatutoryNameEntity As Global.System.Data.DataColumn
        
        Private columnPlaceBusiness As Global.System.Data.DataColumn
        
        Private columnDateEstablishmentEntity As Global.System.Data.DataColumn
        
        Private columnDateChangeRegulationsEntity As Global.System.Data.DataColumn
        
        Private columnLegalForm As Global.System.Data.DataColumn
        
        Private columnExclusiveVAT As Global.System.Data.DataColumn
        
        Private columnDescriptionLocationAbroad As Global.System.Data.DataColumn
        
        Private columnHouseNumberAbroad As Global.System.Data.DataColumn
        
        Private columnHouseNumberAdditionAbroad As Global.System.Data.DataColumn
        
        Private columnNameRegionAbroad As Global.System.Data.DataColumn
        
        Private columnPlaceOfResidenceAbroad As Global.System.Data.DataColumn
        
        Private columnPOBoxNumberAbroad As Global.System.Data.DataColumn
        
        Private columnPostalCodeAbroad As Global.System.Data.DataColumn
        
        Private columnStreetNameAbroad As Global.System.Data.DataColumn
        
        Private columnCountryNameISO_Abroad As Global.System.Data.DataColumn
        
        Private columnDescriptionLocationNL As Global.System.Data.DataColumn
        
        Private columnHouseNumberAdditionNL As Global.System.Data.DataColumn
        
        Private columnHouseNumberNL As Global.System.Data.DataColumn
        
        Private columnPlaceOfResidenceNL As Global.System.Data.DataColumn
        
        Private columnPostalCodeNL As Global.System.Data.DataColumn
        
        Private columnStreetNameNL As Global.System.Data.DataColumn
        
        Private columnPOBoxNumberNL As Global.System.Data.DataColumn
        
        Private columnNameRegionNL As Global.System.Data.DataColumn
        
        Private columnCountryNameISO_NL As Global.System.Data.DataColumn
        
        Private columnDescriptionLocationNL_Stat As Global.System.Data.DataColumn
        
        Private columnHouseNumberAdditionNL_Stat As Global.System.Data.DataColumn
        
        Private columnHouseNumberNL_Stat As Global.System.Data.DataColumn
        
        Private columnPlaceOfResidenceNL_Stat As Global.System.Data.DataColumn
        
        Private columnPostalCodeNL_Stat As Global.System.Data.DataColumn
        
        Private columnStreetNameNL_Stat As Global.System.Data.DataColumn
        
        Private columnPOBoxNumberNL_Stat As Global.System.Data.DataColumn
        
        Private columnNameRegionNL_Stat As Global.System.Data.DataColumn
        
        Private columnCountryNameISO_NL_Stat As Global.System.Data.DataColumn
        
        Private columnNameIntermediary As Global.System.Data.DataColumn
        
        Private columnDomicileIntermediary As Global.System.Data.DataColumn
        
        Private columnQualificationIntermediary As Global.System.Data.DataColumn
        
        Private columnTelephoneNumberIntermediary As Global.System.Data.DataColumn
        
        Private columnNameCompiler As Global.System.Data.DataColumn
        
        Private columnAccountNumberBank As Global.System.Data.DataColumn
        
        Private columnCreditCode As Global.System.Data.DataColumn
        
        Private columnBankName As Global.System.Data.DataColumn
        
        Private columnManagementReport As Global.System.Data.DataColumn
        
        Private columnFutureBusinessDevelopmentsInformation As Global.System.Data.DataColumn
        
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
                    ByVal MergersAcquisitions As String,  _
                    ByVal SquareMeterSalesSurface As String,  _
                    ByVal NumberLocations As String,  _
                    ByVal SbiBusinessCode As String,  _
                    ByVal BalanceSheetBeforeAfterAppropriationResults As String,  _
                    ByVal FinancialStatementType As String,  _
                    ByVal InterimReport As Boolean,  _
                    ByVal FinancialPeriodDifferentThanAnnualStatus As Boolean,  _
                    ByVal FinancialPeriodDifferentThanAnnualReason As String,  _
                    ByVal FinancialPeriodDifferentThanAnnualImpactComparatives As String,  _
                    ByVal StartDateForFinancialPeriod As String,  _
                    ByVal EndDateForFinancialPeriod As String,  _
                    ByVal DocumentCreationDate As String,  _
                    ByVal DocumentAdoptionStatus As Boolean,  _
                    ByVal DocumentAdoptionDate As String,  _
                    ByVal DocumentInformation As String,  _
                    ByVal Namebusiness As String,  _
                    ByVal StatutoryNameEntity As String,  _
                    ByVal PlaceBusiness As String,  _
                    ByVal DateEstablishmentEntity As String,  _
                    ByVal DateChangeRegulationsEntity As String,  _
                    ByVal LegalForm As String,  _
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
                    ByVal QualificationIntermediary As String,  _
                    ByVal TelephoneNumberIntermediary As String,  _
                    ByVal NameCompiler As String,  _
                    ByVal AccountNumberBank As String,  _
                    ByVal CreditCode As String,  _
                    ByVal BankName As String,  _
                    ByVal ManagementReport As String,  _
                    ByVal FutureBusinessDevelopmentsInformation As String) As virtualPMdtAlgemeenRow
            Dim rowvirtualPMdtAlgemeenRow As virtualPMdtAlgemeenRow = CType(Me.NewRow,virtualPMdtAlgemeenRow)
            Dim columnValuesArray() As Object = New Object() {GroupStructureUltimateParentName, GroupStructureUltimateParentLocation, MergersAcquisitions, SquareMeterSalesSurface, NumberLocations, SbiBusinessCode, BalanceSheetBeforeAfterAppropriationResults, FinancialStatementType, InterimReport, FinancialPeriodDifferentThanAnnualStatus, FinancialPeriodDifferentThanAnnualReason, FinancialPeriodDifferentThanAnnualImpactComparatives, StartDateForFinancialPeriod, EndDateForFinancialPeriod, DocumentCreationDate, DocumentAdoptionStatus, DocumentAdoptionDate, DocumentInformation, Namebusiness, StatutoryNameEntity, PlaceBusiness, DateEstablishmentEntity, DateChangeRegulationsEntity, LegalForm, ExclusiveVAT, DescriptionLocationAbroad, HouseNumberAbroad, HouseNumberAdditionAbroad, NameRegionAbroad, PlaceOfResidenceAbroad, POBoxNumberAbroad, PostalCodeAbroad, StreetNameAbroad, CountryNameISO_Abroad, DescriptionLocationNL, HouseNumberAdditionNL, HouseNumberNL, PlaceOfResidenceNL, PostalCodeNL, StreetNameNL, POBoxNumberNL, NameRegionNL, CountryNameISO_NL, DescriptionLocationNL_Stat, HouseNumberAdditionNL_Stat, HouseNumberNL_Stat, PlaceOfResidenceNL_Stat, PostalCodeNL_Stat, StreetNameNL_Stat, POBoxNumberNL_Stat, NameRegionNL_Stat, CountryNameISO_NL_Stat, NameIntermediary, DomicileIntermediary, QualificationIntermediary, TelephoneNumberIntermediary, NameCompiler, AccountNumberBank, CreditCode, BankName, ManagementReport, FutureBusinessDevelopmentsInformation}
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
            Me.columnMergersAcquisitions = MyBase.Columns("MergersAcquisitions")
            Me.columnSquareMeterSalesSurface = MyBase.Columns("SquareMeterSalesSurface")
            Me.columnNumberLocations = MyBase.Columns("NumberLocations")
            Me.columnSbiBusinessCode = MyBase.Columns("SbiBusinessCode")
            Me.columnBalanceSheetBeforeAfterAppropriationResults = MyBase.Columns("BalanceSheetBeforeAfterAppropriationResults")
            Me.columnFinancialStatementType = MyBase.Columns("FinancialStatementType")
            Me.columnInterimReport = MyBase.Columns("InterimReport")
            Me.columnFinancialPeriodDifferentThanAnnualStatus = MyBase.Columns("FinancialPeriodDifferentThanAnnualStatus")
            Me.columnFinancialPeriodDifferentThanAnnualReason = MyBase.Columns("FinancialPeriodDifferentThanAnnualReason")
            Me.columnFinancialPeriodDifferentThanAnnualImpactComparatives = MyBase.Columns("FinancialPeriodDifferentThanAnnualImpactComparatives")
            Me.columnStartDateForFinancialPeriod = MyBase.Columns("StartDateForFinancialPeriod")
            Me.columnEndDateForFinancialPeriod = MyBase.Columns("EndDateForFinancialPeriod")
            Me.columnDocumentCreationDate = MyBase.Columns("DocumentCreationDate")
            Me.columnDocumentAdoptionStatus = MyBase.Columns("DocumentAdoptionStatus")
            Me.columnDocumentAdoptionDate = MyBase.Columns("DocumentAdoptionDate")
            Me.columnDocumentInformation = MyBase.Columns("DocumentInformation")
            Me.columnNamebusiness = MyBase.Columns("Namebusiness")
            Me.columnStatutoryNameEntity = MyBase.Columns("StatutoryNameEntity")
            Me.columnPlaceBusiness = MyBase.Columns("PlaceBusiness")
            Me.columnDateEstablishmentEntity = MyBase.Columns("DateEstablishmentEntity")
            Me.columnDateChangeRegulationsEntity = MyBase.Columns("DateChangeRegulationsEntity")
            Me.columnLegalForm = MyBase.Columns("LegalForm")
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
            Me.columnQualificationIntermediary = MyBase.Columns("QualificationIntermediary")
            Me.columnTelephoneNumberIntermediary = MyBase.Columns("TelephoneNumberIntermediary")
            Me.columnNameCompiler = MyBase.Columns("NameCompiler")
            Me.columnAccountNumberBank = MyBase.Columns("AccountNumberBank")
            Me.columnCreditCode = MyBase.Columns("CreditCode")
            Me.columnBankName = MyBase.Columns("BankName")
            Me.columnManagementReport = MyBase.Columns("ManagementReport")
            Me.columnFutureBusinessDevelopmentsInformation = MyBase.Columns("FutureBusinessDevelopmentsInformation")
        End Sub
        
    End Class
    
End Class
End Namespace
