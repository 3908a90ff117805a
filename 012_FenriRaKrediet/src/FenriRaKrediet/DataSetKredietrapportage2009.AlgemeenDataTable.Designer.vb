Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtAlgemeenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtAlgemeenRow)
        
        Private columnDescriptionMostImportantActivitiesLegalEntity As Global.System.Data.DataColumn
        
        Private columnNameUltimateParentEntityOfGroup As Global.System.Data.DataColumn
        
        Private columnUltimateParentGroupLocation As Global.System.Data.DataColumn
        
        Private columnMergersAcquisitionsDisclosures As Global.System.Data.DataColumn
        
        Private columnSquareMeterSalesSurface As Global.System.Data.DataColumn
        
        Private columnNumberLocations As Global.System.Data.DataColumn
        
        Private columnSBICode As Global.System.Data.DataColumn
        
        Private columnBalanceSheetBeforeAfterAppropriationResults As Global.System.Data.DataColumn
        
        Private columnAnnualReportLocation As Global.System.Data.DataColumn
        
        Private columnFinancialStatementType As Global.System.Data.DataColumn
        
        Private columnStatementByAuditor As Global.System.Data.DataColumn
        
        Private columnOtherStatement As Global.System.Data.DataColumn
        
        Private columnStartDateForFinancialPeriod As Global.System.Data.DataColumn
        
        Private columnEndDateForFinancialPeriod As Global.System.Data.DataColumn
        
        Private columnDocumentCreationDate As Global.System.Data.DataColumn
        
        Private columnNamebusiness As Global.System.Data.DataColumn
        
        Private columnStatutoryNameEntity As Global.System.Data.DataColumn
        
        Private columnPlaceBusiness As Global.System.Data.DataColumn
        
        Private columnDateEstablishmentLegalPerson As Global.System.Data.DataColumn
        
        Private columnDateChangeRegulationsLegalPerson As Global.System.Data.DataColumn
        
        Private columnLegalForm As Global.System.Data.DataColumn
        
        Private columnOptForVAT As Global.System.Data.DataColumn
        
        Private columnDescriptionLocationAbroad As Global.System.Data.DataColumn
        
        Private columnHouseNumberAbroad As Global.System.Data.DataColumn
        
        Private columnNameRegion As Global.System.Data.DataColumn
        
        Private columnPlaceOfResidenceAbroad As Global.System.Data.DataColumn
        
        Private columnPOBoxNumber As Global.System.Data.DataColumn
        
        Private columnPostalCodeAbroad As Global.System.Data.DataColumn
        
        Private columnStreetNameAbroad As Global.System.Data.DataColumn
        
        Private columnCountryNameISO As Global.System.Data.DataColumn
        
        Private columnCountryCodeISO As Global.System.Data.DataColumn
        
        Private columnDescriptionLocationNL As Global.System.Data.DataColumn
        
        Private columnHouseNumberAddition As Global.System.Data.DataColumn
        
        Private columnHouseNumberNL As Global.System.Data.DataColumn
        
        Private columnPlaceOfResidenceNL As Global.System.Data.DataColumn
        
        Private columnPostalCodeNL As Global.System.Data.DataColumn
        
        Private columnStreetNameNL As Global.System.Data.DataColumn
        
        Private columnNameIntermediary As Global.System.Data.DataColumn
        
        Private columnDomicileIntermediary As Global.System.Data.DataColumn
        
        Private columnQualificationIntermediary As Global.System.Data.DataColumn
        
        Private columnTelephoneNumberIntermediary As Global.System.Data.DataColumn
        
        Private columnNameCompiler As Global.System.Data.DataColumn
        
        Private columnAccountNumberBank As Global.System.Data.DataColumn
        
        Private columnCreditCode As Global.System.Data.DataColumn
        
        Private columnBankName As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtAlgemeenRow( _
                    ByVal DescriptionMostImportantActivitiesLegalEntity As String,  _
                    ByVal NameUltimateParentEntityOfGroup As String,  _
                    ByVal UltimateParentGroupLocation As String,  _
                    ByVal MergersAcquisitionsDisclosures As String,  _
                    ByVal SquareMeterSalesSurface As String,  _
                    ByVal NumberLocations As String,  _
                    ByVal SBICode As String,  _
                    ByVal BalanceSheetBeforeAfterAppropriationResults As String,  _
                    ByVal AnnualReportLocation As String,  _
                    ByVal FinancialStatementType As String,  _
                    ByVal StatementByAuditor As String,  _
                    ByVal OtherStatement As String,  _
                    ByVal StartDateForFinancialPeriod As String,  _
                    ByVal EndDateForFinancialPeriod As String,  _
                    ByVal DocumentCreationDate As String,  _
                    ByVal Namebusiness As String,  _
                    ByVal StatutoryNameEntity As String,  _
                    ByVal PlaceBusiness As String,  _
                    ByVal DateEstablishmentLegalPerson As String,  _
                    ByVal DateChangeRegulationsLegalPerson As String,  _
                    ByVal LegalForm As String,  _
                    ByVal OptForVAT As Boolean,  _
                    ByVal DescriptionLocationAbroad As String,  _
                    ByVal HouseNumberAbroad As String,  _
                    ByVal NameRegion As String,  _
                    ByVal PlaceOfResidenceAbroad As String,  _
                    ByVal POBoxNumber As String,  _
                    ByVal PostalCodeAbroad As String,  _
                    ByVal StreetNameAbroad As String,  _
                    ByVal CountryNameISO As String,  _
                    ByVal CountryCodeISO As String,  _
                    ByVal DescriptionLocationNL As String,  _
                    ByVal HouseNumberAddition As String,  _
                    ByVal HouseNumberNL As String,  _
                    ByVal PlaceOfResidenceNL As String,  _
                    ByVal PostalCodeNL As String,  _
                    ByVal StreetNameNL As String,  _
                    ByVal NameIntermediary As String,  _
                    ByVal DomicileIntermediary As String,  _
                    ByVal QualificationIntermediary As String,  _
                    ByVal TelephoneNumberIntermediary As String,  _
                    ByVal NameCompiler As String,  _
                    ByVal AccountNumberBank As String,  _
                    ByVal CreditCode As String,  _
                    ByVal BankName As String) As virtualPMdtAlgemeenRow
            Dim rowvirtualPMdtAlgemeenRow As virtualPMdtAlgemeenRow = CType(Me.NewRow, virtualPMdtAlgemeenRow)
            Dim columnValuesArray() As Object = New Object() {DescriptionMostImportantActivitiesLegalEntity, NameUltimateParentEntityOfGroup, UltimateParentGroupLocation, MergersAcquisitionsDisclosures, SquareMeterSalesSurface, NumberLocations, SBICode, BalanceSheetBeforeAfterAppropriationResults, AnnualReportLocation, FinancialStatementType, StatementByAuditor, OtherStatement, StartDateForFinancialPeriod, EndDateForFinancialPeriod, DocumentCreationDate, Namebusiness, StatutoryNameEntity, PlaceBusiness, DateEstablishmentLegalPerson, DateChangeRegulationsLegalPerson, LegalForm, OptForVAT, DescriptionLocationAbroad, HouseNumberAbroad, NameRegion, PlaceOfResidenceAbroad, POBoxNumber, PostalCodeAbroad, StreetNameAbroad, CountryNameISO, CountryCodeISO, DescriptionLocationNL, HouseNumberAddition, HouseNumberNL, PlaceOfResidenceNL, PostalCodeNL, StreetNameNL, NameIntermediary, DomicileIntermediary, QualificationIntermediary, TelephoneNumberIntermediary, NameCompiler, AccountNumberBank, CreditCode, BankName}
            rowvirtualPMdtAlgemeenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvirtualPMdtAlgemeenRow)
            Return rowvirtualPMdtAlgemeenRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtAlgemeenDataTable = CType(MyBase.Clone, virtualPMdtAlgemeenDataTable)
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
            Me.columnDescriptionMostImportantActivitiesLegalEntity = MyBase.Columns("DescriptionMostImportantActivitiesLegalEntity")
            Me.columnNameUltimateParentEntityOfGroup = MyBase.Columns("NameUltimateParentEntityOfGroup")
            Me.columnUltimateParentGroupLocation = MyBase.Columns("UltimateParentGroupLocation")
            Me.columnMergersAcquisitionsDisclosures = MyBase.Columns("MergersAcquisitionsDisclosures")
            Me.columnSquareMeterSalesSurface = MyBase.Columns("SquareMeterSalesSurface")
            Me.columnNumberLocations = MyBase.Columns("NumberLocations")
            Me.columnSBICode = MyBase.Columns("SBICode")
            Me.columnBalanceSheetBeforeAfterAppropriationResults = MyBase.Columns("BalanceSheetBeforeAfterAppropriationResults")
            Me.columnAnnualReportLocation = MyBase.Columns("AnnualReportLocation")
            Me.columnFinancialStatementType = MyBase.Columns("FinancialStatementType")
            Me.columnStatementByAuditor = MyBase.Columns("StatementByAuditor")
            Me.columnOtherStatement = MyBase.Columns("OtherStatement")
            Me.columnStartDateForFinancialPeriod = MyBase.Columns("StartDateForFinancialPeriod")
            Me.columnEndDateForFinancialPeriod = MyBase.Columns("EndDateForFinancialPeriod")
            Me.columnDocumentCreationDate = MyBase.Columns("DocumentCreationDate")
            Me.columnNamebusiness = MyBase.Columns("Namebusiness")
            Me.columnStatutoryNameEntity = MyBase.Columns("StatutoryNameEntity")
            Me.columnPlaceBusiness = MyBase.Columns("PlaceBusiness")
            Me.columnDateEstablishmentLegalPerson = MyBase.Columns("DateEstablishmentLegalPerson")
            Me.columnDateChangeRegulationsLegalPerson = MyBase.Columns("DateChangeRegulationsLegalPerson")
            Me.columnLegalForm = MyBase.Columns("LegalForm")
            Me.columnOptForVAT = MyBase.Columns("OptForVAT")
            Me.columnDescriptionLocationAbroad = MyBase.Columns("DescriptionLocationAbroad")
            Me.columnHouseNumberAbroad = MyBase.Columns("HouseNumberAbroad")
            Me.columnNameRegion = MyBase.Columns("NameRegion")
            Me.columnPlaceOfResidenceAbroad = MyBase.Columns("PlaceOfResidenceAbroad")
            Me.columnPOBoxNumber = MyBase.Columns("POBoxNumber")
            Me.columnPostalCodeAbroad = MyBase.Columns("PostalCodeAbroad")
            Me.columnStreetNameAbroad = MyBase.Columns("StreetNameAbroad")
            Me.columnCountryNameISO = MyBase.Columns("CountryNameISO")
            Me.columnCountryCodeISO = MyBase.Columns("CountryCodeISO")
            Me.columnDescriptionLocationNL = MyBase.Columns("DescriptionLocationNL")
            Me.columnHouseNumberAddition = MyBase.Columns("HouseNumberAddition")
            Me.columnHouseNumberNL = MyBase.Columns("HouseNumberNL")
            Me.columnPlaceOfResidenceNL = MyBase.Columns("PlaceOfResidenceNL")
            Me.columnPostalCodeNL = MyBase.Columns("PostalCodeNL")
            Me.columnStreetNameNL = MyBase.Columns("StreetNameNL")
            Me.columnNameIntermediary = MyBase.Columns("NameIntermediary")
            Me.columnDomicileIntermediary = MyBase.Columns("DomicileIntermediary")
            Me.columnQualificationIntermediary = MyBase.Columns("QualificationIntermediary")
            Me.columnTelephoneNumberIntermediary = MyBase.Columns("TelephoneNumberIntermediary")
            Me.columnNameCompiler = MyBase.Columns("NameCompiler")
            Me.columnAccountNumberBank = MyBase.Columns("AccountNumberBank")
            Me.columnCreditCode = MyBase.Columns("CreditCode")
            Me.columnBankName = MyBase.Columns("BankName")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnDescriptionMostImportantActivitiesLegalEntity = New Global.System.Data.DataColumn("DescriptionMostImportantActivitiesLegalEntity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescriptionMostImportantActivitiesLegalEntity)
            Me.columnNameUltimateParentEntityOfGroup = New Global.System.Data.DataColumn("NameUltimateParentEntityOfGroup", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameUltimateParentEntityOfGroup)
            Me.columnUltimateParentGroupLocation = New Global.System.Data.DataColumn("UltimateParentGroupLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUltimateParentGroupLocation)
            Me.columnMergersAcquisitionsDisclosures = New Global.System.Data.DataColumn("MergersAcquisitionsDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMergersAcquisitionsDisclosures)
            Me.columnSquareMeterSalesSurface = New Global.System.Data.DataColumn("SquareMeterSalesSurface", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSquareMeterSalesSurface)
            Me.columnNumberLocations = New Global.System.Data.DataColumn("NumberLocations", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberLocations)
            Me.columnSBICode = New Global.System.Data.DataColumn("SBICode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSBICode)
            Me.columnBalanceSheetBeforeAfterAppropriationResults = New Global.System.Data.DataColumn("BalanceSheetBeforeAfterAppropriationResults", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetBeforeAfterAppropriationResults)
            Me.columnAnnualReportLocation = New Global.System.Data.DataColumn("AnnualReportLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnnualReportLocation)
            Me.columnFinancialStatementType = New Global.System.Data.DataColumn("FinancialStatementType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialStatementType)
            Me.columnStatementByAuditor = New Global.System.Data.DataColumn("StatementByAuditor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatementByAuditor)
            Me.columnOtherStatement = New Global.System.Data.DataColumn("OtherStatement", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherStatement)
            Me.columnStartDateForFinancialPeriod = New Global.System.Data.DataColumn("StartDateForFinancialPeriod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartDateForFinancialPeriod)
            Me.columnEndDateForFinancialPeriod = New Global.System.Data.DataColumn("EndDateForFinancialPeriod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndDateForFinancialPeriod)
            Me.columnDocumentCreationDate = New Global.System.Data.DataColumn("DocumentCreationDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentCreationDate)
            Me.columnNamebusiness = New Global.System.Data.DataColumn("Namebusiness", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNamebusiness)
            Me.columnStatutoryNameEntity = New Global.System.Data.DataColumn("StatutoryNameEntity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatutoryNameEntity)
            Me.columnPlaceBusiness = New Global.System.Data.DataColumn("PlaceBusiness", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlaceBusiness)
            Me.columnDateEstablishmentLegalPerson = New Global.System.Data.DataColumn("DateEstablishmentLegalPerson", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateEstablishmentLegalPerson)
            Me.columnDateChangeRegulationsLegalPerson = New Global.System.Data.DataColumn("DateChangeRegulationsLegalPerson", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateChangeRegulationsLegalPerson)
            Me.columnLegalForm = New Global.System.Data.DataColumn("LegalForm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalForm)
            Me.columnOptForVAT = New Global.System.Data.DataColumn("OptForVAT", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOptForVAT)
            Me.columnDescriptionLocationAbroad = New Global.System.Data.DataColumn("DescriptionLocationAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescriptionLocationAbroad)
            Me.columnHouseNumberAbroad = New Global.System.Data.DataColumn("HouseNumberAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHouseNumberAbroad)
            Me.columnNameRegion = New Global.System.Data.DataColumn("NameRegion", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameRegion)
            Me.columnPlaceOfResidenceAbroad = New Global.System.Data.DataColumn("PlaceOfResidenceAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlaceOfResidenceAbroad)
            Me.columnPOBoxNumber = New Global.System.Data.DataColumn("POBoxNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPOBoxNumber)
            Me.columnPostalCodeAbroad = New Global.System.Data.DataColumn("PostalCodeAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostalCodeAbroad)
            Me.columnStreetNameAbroad = New Global.System.Data.DataColumn("StreetNameAbroad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStreetNameAbroad)
            Me.columnCountryNameISO = New Global.System.Data.DataColumn("CountryNameISO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountryNameISO)
            Me.columnCountryCodeISO = New Global.System.Data.DataColumn("CountryCodeISO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCountryCodeISO)
            Me.columnDescriptionLocationNL = New Global.System.Data.DataColumn("DescriptionLocationNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescriptionLocationNL)
            Me.columnHouseNumberAddition = New Global.System.Data.DataColumn("HouseNumberAddition", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHouseNumberAddition)
            Me.columnHouseNumberNL = New Global.System.Data.DataColumn("HouseNumberNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHouseNumberNL)
            Me.columnPlaceOfResidenceNL = New Global.System.Data.DataColumn("PlaceOfResidenceNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlaceOfResidenceNL)
            Me.columnPostalCodeNL = New Global.System.Data.DataColumn("PostalCodeNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostalCodeNL)
            Me.columnStreetNameNL = New Global.System.Data.DataColumn("StreetNameNL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStreetNameNL)
            Me.columnNameIntermediary = New Global.System.Data.DataColumn("NameIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameIntermediary)
            Me.columnDomicileIntermediary = New Global.System.Data.DataColumn("DomicileIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDomicileIntermediary)
            Me.columnQualificationIntermediary = New Global.System.Data.DataColumn("QualificationIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQualificationIntermediary)
            Me.columnTelephoneNumberIntermediary = New Global.System.Data.DataColumn("TelephoneNumberIntermediary", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTelephoneNumberIntermediary)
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
            Me.columnOptForVAT.DefaultValue = CType(true,Boolean)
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
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetKredietrapportage2009 = New DataSetKredietrapportage2009()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "virtualPMdtAlgemeenDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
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
