Option Strict Off
Option Explicit On

Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2010
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtAlgemeenDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtAlgemeenRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnGroupStructureUltimateParentName = New Global.System.Data.DataColumn("GroupStructureUltimateParentName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroupStructureUltimateParentName)
            Me.columnGroupStructureUltimateParentLocation = New Global.System.Data.DataColumn("GroupStructureUltimateParentLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroupStructureUltimateParentLocation)
            Me.columnMergersAcquisitions = New Global.System.Data.DataColumn("MergersAcquisitions", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMergersAcquisitions)
            Me.columnSquareMeterSalesSurface = New Global.System.Data.DataColumn("SquareMeterSalesSurface", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSquareMeterSalesSurface)
            Me.columnNumberLocations = New Global.System.Data.DataColumn("NumberLocations", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberLocations)
            Me.columnSBICode = New Global.System.Data.DataColumn("SBICode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSBICode)
            Me.columnBalanceSheetBeforeAfterAppropriationResults = New Global.System.Data.DataColumn("BalanceSheetBeforeAfterAppropriationResults", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalanceSheetBeforeAfterAppropriationResults)
            Me.columnFinancialStatementType = New Global.System.Data.DataColumn("FinancialStatementType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFinancialStatementType)
            Me.columnStartDateForFinancialPeriod = New Global.System.Data.DataColumn("StartDateForFinancialPeriod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartDateForFinancialPeriod)
            Me.columnEndDateForFinancialPeriod = New Global.System.Data.DataColumn("EndDateForFinancialPeriod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndDateForFinancialPeriod)
            Me.columnDocumentCreationDate = New Global.System.Data.DataColumn("DocumentCreationDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentCreationDate)
            Me.columnDocumentAdoptionDate = New Global.System.Data.DataColumn("DocumentAdoptionDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentAdoptionDate)
            Me.columnDocumentApprovalDate = New Global.System.Data.DataColumn("DocumentApprovalDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentApprovalDate)
            Me.columnDocumentInformation = New Global.System.Data.DataColumn("DocumentInformation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocumentInformation)
            Me.columnNamebusiness = New Global.System.Data.DataColumn("Namebusiness", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNamebusiness)
            Me.columnStatutoryNameEntity = New Global.System.Data.DataColumn("StatutoryNameEntity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatutoryNameEntity)
            Me.columnPlaceBusiness = New Global.System.Data.DataColumn("PlaceBusiness", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlaceBusiness)
            Me.columnDateEstablishmentEntity = New Global.System.Data.DataColumn("DateEstablishmentEntity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateEstablishmentEntity)
            Me.columnDateChangeRegulationsEntity = New Global.System.Data.DataColumn("DateChangeRegulationsEntity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateChangeRegulationsEntity)
            Me.columnLegalForm = New Global.System.Data.DataColumn("LegalForm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLegalForm)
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
            Me.columnManagementReport = New Global.System.Data.DataColumn("ManagementReport", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnManagementReport)
            Me.columnFutureBusinessDevelopments = New Global.System.Data.DataColumn("FutureBusinessDevelopments", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFutureBusinessDevelopments)
            Me.columnFutureBusinessDevelopmentsExpectations = New Global.System.Data.DataColumn("FutureBusinessDevelopmentsExpectations", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFutureBusinessDevelopmentsExpectations)
            Me.columnFutureBusinessDevelopmentsResearchAndDevelopment = New Global.System.Data.DataColumn("FutureBusinessDevelopmentsResearchAndDevelopment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFutureBusinessDevelopmentsResearchAndDevelopment)
            Me.columnFutureBusinessDevelopmentsExceptionalEvents = New Global.System.Data.DataColumn("FutureBusinessDevelopmentsExceptionalEvents", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFutureBusinessDevelopmentsExceptionalEvents)
            Me.columnFutureBusinessDevelopmentsInvestments = New Global.System.Data.DataColumn("FutureBusinessDevelopmentsInvestments", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFutureBusinessDevelopmentsInvestments)
            Me.columnFutureBusinessDevelopmentsFinancing = New Global.System.Data.DataColumn("FutureBusinessDevelopmentsFinancing", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFutureBusinessDevelopmentsFinancing)
            Me.columnFutureBusinessDevelopmentsStaffing = New Global.System.Data.DataColumn("FutureBusinessDevelopmentsStaffing", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFutureBusinessDevelopmentsStaffing)
            Me.columnFutureBusinessDevelopmentsCircumstancesDevelopmentsRevenueProfitability = New Global.System.Data.DataColumn("FutureBusinessDevelopmentsCircumstancesDevelopmentsRevenueProfitability", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFutureBusinessDevelopmentsCircumstancesDevelopmentsRevenueProfitability)
            Me.columnSquareMeterSalesSurface.DefaultValue = CType("0", String)
            Me.columnNumberLocations.DefaultValue = CType("0", String)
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
            Dim ds As DataSetKredietrapportage2010 = New DataSetKredietrapportage2010()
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
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class virtualPMdtBalansDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtBalansRow)
        
        Private columnGoodwill As Global.System.Data.DataColumn
        
        Private columnFundingCostsAndSharesIssueCosts As Global.System.Data.DataColumn
        
        Private columnActivatedCostsResearchAndDevelopment As Global.System.Data.DataColumn
        
        Private columnConcessionsAndLicensesAndIntellectualProperty As Global.System.Data.DataColumn
        
        Private columnIntangibleFixedAssetsPaidInAdvance As Global.System.Data.DataColumn
        
        Private columnProductionRights As Global.System.Data.DataColumn
        
        Private columnOtherIntangibleFixedAssets As Global.System.Data.DataColumn
        
        Private columnIntangibleAssets As Global.System.Data.DataColumn
        
        Private columnBusinessPremises As Global.System.Data.DataColumn
        
        Private columnLand As Global.System.Data.DataColumn
        
        Private columnLandAndBuildings As Global.System.Data.DataColumn
        
        Private columnLesseesInvestments As Global.System.Data.DataColumn
        
        Private columnAircraftsBalanceSheetValue As Global.System.Data.DataColumn
        
        Private columnShipsBalanceSheetValue As Global.System.Data.DataColumn
        
        Private columnMachinery As Global.System.Data.DataColumn
        
        Private columnFixturesAndFittings As Global.System.Data.DataColumn
        
        Private columnCarsAndOtherTransportMeans As Global.System.Data.DataColumn
        
        Private columnConstructionInProgressFairValueWhenCostPrice As Global.System.Data.DataColumn
        
        Private columnPrepaymentsTangibleFixedAssets As Global.System.Data.DataColumn
        
        Private columnPropertyPlantEquipmentNotUsedOperations As Global.System.Data.DataColumn
        
        Private columnOtherTangibleFixedAssets As Global.System.Data.DataColumn
        
        Private columnPropertyPlantEquipment As Global.System.Data.DataColumn
        
        Private columnReceivablesShareholdersParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesGroupCompaniesNonCurrent As Global.System.Data.DataColumn
        
        Private columnParticipatingInterests As Global.System.Data.DataColumn
        
        Private columnOtherSecurities As Global.System.Data.DataColumn
        
        Private columnOtherFinancialFixedAssets As Global.System.Data.DataColumn
        
        Private columnFinancialAssets As Global.System.Data.DataColumn
        
        Private columnAssetsNonCurrent As Global.System.Data.DataColumn
        
        Private columnReceivablesShareholdersParticipatingInterestsCurrent As Global.System.Data.DataColumn
        
        Private columnTradeReceivables As Global.System.Data.DataColumn
        
        Private columnReceivablesGroupCompaniesCurrent As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermReceivablesGroupCompanies As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermReceivablesParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnAccruedIncome As Global.System.Data.DataColumn
        
        Private columnOtherReceivables As Global.System.Data.DataColumn
        
        Private columnTaxesReceivable As Global.System.Data.DataColumn
        
        Private columnReceivables As Global.System.Data.DataColumn
        
        Private columnWorkInProgress As Global.System.Data.DataColumn
        
        Private columnRawMaterials As Global.System.Data.DataColumn
        
        Private columnFinishedGoods As Global.System.Data.DataColumn
        
        Private columnOtherInventories As Global.System.Data.DataColumn
        
        Private columnInventories As Global.System.Data.DataColumn
        
        Private columnConstructionContracts As Global.System.Data.DataColumn
        
        Private columnSecurities As Global.System.Data.DataColumn
        
        Private columnBankCredits As Global.System.Data.DataColumn
        
        Private columnBalanceGBankAccounts As Global.System.Data.DataColumn
        
        Private columnOtherLiquidAssets As Global.System.Data.DataColumn
        
        Private columnCashAndCashEquivalents As Global.System.Data.DataColumn
        
        Private columnAssetsCurrent As Global.System.Data.DataColumn
        
        Private columnAssets As Global.System.Data.DataColumn
        
        Private columnShareCapital As Global.System.Data.DataColumn
        
        Private columnEquityBusinessNaturalPersons As Global.System.Data.DataColumn
        
        Private columnSharePremium As Global.System.Data.DataColumn
        
        Private columnRevaluationReserve As Global.System.Data.DataColumn
        
        Private columnStatutoryReserves As Global.System.Data.DataColumn
        
        Private columnOtherLegalReserves As Global.System.Data.DataColumn
        
        Private columnReinvestmentReserve As Global.System.Data.DataColumn
        
        Private columnOtherFiscalReserves As Global.System.Data.DataColumn
        
        Private columnOtherReserves As Global.System.Data.DataColumn
        
        Private columnResultForTheYear As Global.System.Data.DataColumn
        
        Private columnEquity As Global.System.Data.DataColumn
        
        Private columnAnnuityReservePensionProvision As Global.System.Data.DataColumn
        
        Private columnOtherOperationalProvisions As Global.System.Data.DataColumn
        
        Private columnOtherNotOperationalProvisions As Global.System.Data.DataColumn
        
        Private columnOtherProvisions As Global.System.Data.DataColumn
        
        Private columnStandingRightProvision As Global.System.Data.DataColumn
        
        Private columnProvisions As Global.System.Data.DataColumn
        
        Private columnConstructionContractsCredit As Global.System.Data.DataColumn
        
        Private columnTradePayablesCurrent As Global.System.Data.DataColumn
        
        Private columnSubordinatedLoansCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesShareholdersParticipatingInterestsCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesGroupCompaniesCurrent As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermPayablesShareholdersParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnBankOverdraftsCurrent As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermPayablesCreditInstitutions As Global.System.Data.DataColumn
        
        Private columnShortTermPartLongTermPayablesGroupCompanies As Global.System.Data.DataColumn
        
        Private columnTaxPayablesCurrent As Global.System.Data.DataColumn
        
        Private columnReceivedAdvancePaymentsWorkInProgress As Global.System.Data.DataColumn
        
        Private columnDividendsPayables As Global.System.Data.DataColumn
        
        Private columnAccrualsCurrent As Global.System.Data.DataColumn
        
        Private columnOtherPayablesCurrent As Global.System.Data.DataColumn
        
        Private columnLiabilitiesCurrent As Global.System.Data.DataColumn
        
        Private columnSubordinatedLoansNonCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesShareholdersParticipatingInterestsNonCurrent As Global.System.Data.DataColumn
        
        Private columnPayablesGroupCompaniesNonCurrent As Global.System.Data.DataColumn
        
        Private columnOtherLongTermPayables As Global.System.Data.DataColumn
        
        Private columnBankOverdraftsNonCurrent As Global.System.Data.DataColumn
        
        Private columnTaxPayablesNonCurrent As Global.System.Data.DataColumn
        
        Private columnLiabilitiesNonCurrent As Global.System.Data.DataColumn
        
        Private columnEquityAndLiabilities As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "virtualPMdtBalans"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtBalansRowChanging As virtualPMdtBalansRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtBalansRowChanged As virtualPMdtBalansRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtBalansRowDeleting As virtualPMdtBalansRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtBalansRowDeleted As virtualPMdtBalansRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
