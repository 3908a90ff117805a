Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtAlgemeenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtAlgemeenRow)
        
        Private columnGroupStructureUltimateParentName As Global.System.Data.DataColumn
        
        Private columnGroupStructureUltimateParentLocation As Global.System.Data.DataColumn
        
        Private columnMergersAcquisitions As Global.System.Data.DataColumn
        
        Private columnSquareMeterSalesSurface As Global.System.Data.DataColumn
        
        Private columnNumberLocations As Global.System.Data.DataColumn
        
        Private columnSBICode As Global.System.Data.DataColumn
        
        Private columnBalanceSheetBeforeAfterAppropriationResults As Global.System.Data.DataColumn
        
        Private columnFinancialStatementType As Global.System.Data.DataColumn
        
        Private columnStartDateForFinancialPeriod As Global.System.Data.DataColumn
        
        Private columnEndDateForFinancialPeriod As Global.System.Data.DataColumn
        
        Private columnDocumentCreationDate As Global.System.Data.DataColumn
        
        Private columnDocumentAdoptionDate As Global.System.Data.DataColumn
        
        Private columnDocumentApprovalDate As Global.System.Data.DataColumn
        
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
        
        Private columnFutureBusinessDevelopments As Global.System.Data.DataColumn
        
        Private columnFutureBusinessDevelopmentsExpectations As Global.System.Data.DataColumn
        
        Private columnFutureBusinessDevelopmentsResearchAndDevelopment As Global.System.Data.DataColumn
        
        Private columnFutureBusinessDevelopmentsExceptionalEvents As Global.System.Data.DataColumn
        
        Private columnFutureBusinessDevelopmentsInvestments As Global.System.Data.DataColumn
        
        Private columnFutureBusinessDevelopmentsFinancing As Global.System.Data.DataColumn
        
        Private columnFutureBusinessDevelopmentsStaffing As Global.System.Data.DataColumn
        
        Private columnFutureBusinessDevelopmentsCircumstancesDevelopmentsRevenueProfitability As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TelephoneNumberIntermediaryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTelephoneNumberIntermediary
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NameCompilerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNameCompiler
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AccountNumberBankColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccountNumberBank
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CreditCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCreditCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property BankNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBankName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ManagementReportColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnManagementReport
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FutureBusinessDevelopmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFutureBusinessDevelopments
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FutureBusinessDevelopmentsExpectationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFutureBusinessDevelopmentsExpectations
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FutureBusinessDevelopmentsResearchAndDevelopmentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFutureBusinessDevelopmentsResearchAndDevelopment
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FutureBusinessDevelopmentsExceptionalEventsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFutureBusinessDevelopmentsExceptionalEvents
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FutureBusinessDevelopmentsInvestmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFutureBusinessDevelopmentsInvestments
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FutureBusinessDevelopmentsFinancingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFutureBusinessDevelopmentsFinancing
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FutureBusinessDevelopmentsStaffingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFutureBusinessDevelopmentsStaffing
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FutureBusinessDevelopmentsCircumstancesDevelopmentsRevenueProfitabilityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFutureBusinessDevelopmentsCircumstancesDevelopmentsRevenueProfitability
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As virtualPMdtAlgemeenRow
            Get
                Return CType(Me.Rows(index),virtualPMdtAlgemeenRow)
            End Get
        End Property
        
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
        Public Overloads Function AddvirtualPMdtAlgemeenRow(  _
                    ByVal GroupStructureUltimateParentName As String,  _
                    ByVal GroupStructureUltimateParentLocation As String,  _
                    ByVal MergersAcquisitions As String,  _
                    ByVal SquareMeterSalesSurface As String,  _
                    ByVal NumberLocations As String,  _
                    ByVal SBICode As String,  _
                    ByVal BalanceSheetBeforeAfterAppropriationResults As String,  _
                    ByVal FinancialStatementType As String,  _
                    ByVal StartDateForFinancialPeriod As String,  _
                    ByVal EndDateForFinancialPeriod As String,  _
                    ByVal DocumentCreationDate As String,  _
                    ByVal DocumentAdoptionDate As String,  _
                    ByVal DocumentApprovalDate As String,  _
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
                    ByVal FutureBusinessDevelopments As String,  _
                    ByVal FutureBusinessDevelopmentsExpectations As String,  _
                    ByVal FutureBusinessDevelopmentsResearchAndDevelopment As String,  _
                    ByVal FutureBusinessDevelopmentsExceptionalEvents As String,  _
                    ByVal FutureBusinessDevelopmentsInvestments As String,  _
                    ByVal FutureBusinessDevelopmentsFinancing As String,  _
                    ByVal FutureBusinessDevelopmentsStaffing As String,  _
                    ByVal FutureBusinessDevelopmentsCircumstancesDevelopmentsRevenueProfitability As String) As virtualPMdtAlgemeenRow
            Dim rowvirtualPMdtAlgemeenRow As virtualPMdtAlgemeenRow = CType(Me.NewRow,virtualPMdtAlgemeenRow)
            Dim columnValuesArray() As Object = New Object() {GroupStructureUltimateParentName, GroupStructureUltimateParentLocation, MergersAcquisitions, SquareMeterSalesSurface, NumberLocations, SBICode, BalanceSheetBeforeAfterAppropriationResults, FinancialStatementType, StartDateForFinancialPeriod, EndDateForFinancialPeriod, DocumentCreationDate, DocumentAdoptionDate, DocumentApprovalDate, DocumentInformation, Namebusiness, StatutoryNameEntity, PlaceBusiness, DateEstablishmentEntity, DateChangeRegulationsEntity, LegalForm, ExclusiveVAT, DescriptionLocationAbroad, HouseNumberAbroad, HouseNumberAdditionAbroad, NameRegionAbroad, PlaceOfResidenceAbroad, POBoxNumberAbroad, PostalCodeAbroad, StreetNameAbroad, CountryNameISO_Abroad, DescriptionLocationNL, HouseNumberAdditionNL, HouseNumberNL, PlaceOfResidenceNL, PostalCodeNL, StreetNameNL, POBoxNumberNL, NameRegionNL, CountryNameISO_NL, DescriptionLocationNL_Stat, HouseNumberAdditionNL_Stat, HouseNumberNL_Stat, PlaceOfResidenceNL_Stat, PostalCodeNL_Stat, StreetNameNL_Stat, POBoxNumberNL_Stat, NameRegionNL_Stat, CountryNameISO_NL_Stat, NameIntermediary, DomicileIntermediary, QualificationIntermediary, TelephoneNumberIntermediary, NameCompiler, AccountNumberBank, CreditCode, BankName, ManagementReport, FutureBusinessDevelopments, FutureBusinessDevelopmentsExpectations, FutureBusinessDevelopmentsResearchAndDevelopment, FutureBusinessDevelopmentsExceptionalEvents, FutureBusinessDevelopmentsInvestments, FutureBusinessDevelopmentsFinancing, FutureBusinessDevelopmentsStaffing, FutureBusinessDevelopmentsCircumstancesDevelopmentsRevenueProfitability}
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
            Me.columnSBICode = MyBase.Columns("SBICode")
            Me.columnBalanceSheetBeforeAfterAppropriationResults = MyBase.Columns("BalanceSheetBeforeAfterAppropriationResults")
            Me.columnFinancialStatementType = MyBase.Columns("FinancialStatementType")
            Me.columnStartDateForFinancialPeriod = MyBase.Columns("StartDateForFinancialPeriod")
            Me.columnEndDateForFinancialPeriod = MyBase.Columns("EndDateForFinancialPeriod")
            Me.columnDocumentCreationDate = MyBase.Columns("DocumentCreationDate")
            Me.columnDocumentAdoptionDate = MyBase.Columns("DocumentAdoptionDate")
            Me.columnDocumentApprovalDate = MyBase.Columns("DocumentApprovalDate")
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
            Me.columnFutureBusinessDevelopments = MyBase.Columns("FutureBusinessDevelopments")
            Me.columnFutureBusinessDevelopmentsExpectations = MyBase.Columns("FutureBusinessDevelopmentsExpectations")
            Me.columnFutureBusinessDevelopmentsResearchAndDevelopment = MyBase.Columns("FutureBusinessDevelopmentsResearchAndDevelopment")
            Me.columnFutureBusinessDevelopmentsExceptionalEvents = MyBase.Columns("FutureBusinessDevelopmentsExceptionalEvents")
            Me.columnFutureBusinessDevelopmentsInvestments = MyBase.Columns("FutureBusinessDevelopmentsInvestments")
            Me.columnFutureBusinessDevelopmentsFinancing = MyBase.Columns("FutureBusinessDevelopmentsFinancing")
            Me.columnFutureBusinessDevelopmentsStaffing = MyBase.Columns("FutureBusinessDevelopmentsStaffing")
            Me.columnFutureBusinessDevelopmentsCircumstancesDevelopmentsRevenueProfitability = MyBase.Columns("FutureBusinessDevelopmentsCircumstancesDevelopmentsRevenueProfitability")
        End Sub
        
    End Class
    
End Class
End Namespace
