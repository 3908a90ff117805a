Namespace FenriRaKrediet
Partial Public Class DataSetKredietrapportage2009
    Inherits Global.System.Data.DataSet
    
    Partial Public Class virtualPMdtToelichtingBalansMeervoudigDataTable
        Inherits Global.System.Data.TypedTableBase(Of virtualPMdtToelichtingBalansMeervoudigRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event virtualPMdtToelichtingBalansMeervoudigRowDeleted As virtualPMdtToelichtingBalansMeervoudigRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddvirtualPMdtToelichtingBalansMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansMeervoudigRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddvirtualPMdtToelichtingBalansMeervoudigRow( _
                    ByVal ID As String,  _
                    ByVal GUID As String,  _
                    ByVal ParticipatingInterestParentCompanyFullyLiablePartnerName As String,  _
                    ByVal ParticipatingInterestParentCompanyFullyLiablePartnerLocation As String,  _
                    ByVal ParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce As String,  _
                    ByVal ParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership As String,  _
                    ByVal ParticipatingInterestParentCompanyFullyLiablePartnerValueEquity As String,  _
                    ByVal ParticipatingInterestParentCompanyFullyLiablePartnerNetResult As String,  _
                    ByVal ParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosures As String,  _
                    ByVal ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName As String,  _
                    ByVal ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation As String,  _
                    ByVal ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce As String,  _
                    ByVal ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership As String,  _
                    ByVal ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity As String,  _
                    ByVal ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult As String,  _
                    ByVal ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures As String,  _
                    ByVal EquityBusinessNaturalPerson As String,  _
                    ByVal bank_IdentificationNumberPartner As String,  _
                    ByVal ObjectSecurities As String,  _
                    ByVal RankSecurities As String,  _
                    ByVal ValueSecurities As String,  _
                    ByVal ObjectIdentificationRentContracts As String,  _
                    ByVal MaturityInMonthsRentContracts As String,  _
                    ByVal ClosingDateRentContracts As String,  _
                    ByVal RentCostsYearlyRentContracts As String,  _
                    ByVal NameCompany As String,  _
                    ByVal MaturityInMonthsContractsOperatingLease As String,  _
                    ByVal ObligatoryLeaseContractYearly As String,  _
                    ByVal ClosingDateContractsOperatingLease As String) As virtualPMdtToelichtingBalansMeervoudigRow
            Dim virtualPMdtToelichtingBalansMeervoudigRowReturn As virtualPMdtToelichtingBalansMeervoudigRow = CType(Me.NewRow,virtualPMdtToelichtingBalansMeervoudigRow)
            Dim columnValuesArray() As Object = New Object() {ID, GUID, ParticipatingInterestParentCompanyFullyLiablePartnerName, ParticipatingInterestParentCompanyFullyLiablePartnerLocation, ParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce, ParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership, ParticipatingInterestParentCompanyFullyLiablePartnerValueEquity, ParticipatingInterestParentCompanyFullyLiablePartnerNetResult, ParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosures, ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName, ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation, ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce, ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership, ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity, ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult, ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures, EquityBusinessNaturalPerson, bank_IdentificationNumberPartner, ObjectSecurities, RankSecurities, ValueSecurities, ObjectIdentificationRentContracts, MaturityInMonthsRentContracts, ClosingDateRentContracts, RentCostsYearlyRentContracts, NameCompany, MaturityInMonthsContractsOperatingLease, ObligatoryLeaseContractYearly, ClosingDateContractsOperatingLease}
            virtualPMdtToelichtingBalansMeervoudigRowReturn.ItemArray = columnValuesArray
            Me.Rows.Add(virtualPMdtToelichtingBalansMeervoudigRowReturn)
            Return virtualPMdtToelichtingBalansMeervoudigRowReturn
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As virtualPMdtToelichtingBalansMeervoudigDataTable = CType(MyBase.Clone,virtualPMdtToelichtingBalansMeervoudigDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New virtualPMdtToelichtingBalansMeervoudigDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnGUID = MyBase.Columns("GUID")
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerName = MyBase.Columns("ParticipatingInterestParentCompanyFullyLiablePartnerName")
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerLocation = MyBase.Columns("ParticipatingInterestParentCompanyFullyLiablePartnerLocation")
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce = MyBase.Columns("ParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce")
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership = MyBase.Columns("ParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership")
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerValueEquity = MyBase.Columns("ParticipatingInterestParentCompanyFullyLiablePartnerValueEquity")
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerNetResult = MyBase.Columns("ParticipatingInterestParentCompanyFullyLiablePartnerNetResult")
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosures = MyBase.Columns("ParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosures")
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName = MyBase.Columns("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName")
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation = MyBase.Columns("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation")
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce = MyBase.Columns("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce")
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership = MyBase.Columns("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership")
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity = MyBase.Columns("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity")
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult = MyBase.Columns("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult")
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures = MyBase.Columns("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures")
            Me.columnEquityBusinessNaturalPerson = MyBase.Columns("EquityBusinessNaturalPerson")
            Me.columnbank_IdentificationNumberPartner = MyBase.Columns("bank_IdentificationNumberPartner")
            Me.columnObjectSecurities = MyBase.Columns("ObjectSecurities")
            Me.columnRankSecurities = MyBase.Columns("RankSecurities")
            Me.columnValueSecurities = MyBase.Columns("ValueSecurities")
            Me.columnObjectIdentificationRentContracts = MyBase.Columns("ObjectIdentificationRentContracts")
            Me.columnMaturityInMonthsRentContracts = MyBase.Columns("MaturityInMonthsRentContracts")
            Me.columnClosingDateRentContracts = MyBase.Columns("ClosingDateRentContracts")
            Me.columnRentCostsYearlyRentContracts = MyBase.Columns("RentCostsYearlyRentContracts")
            Me.columnNameCompany = MyBase.Columns("NameCompany")
            Me.columnMaturityInMonthsContractsOperatingLease = MyBase.Columns("MaturityInMonthsContractsOperatingLease")
            Me.columnObligatoryLeaseContractYearly = MyBase.Columns("ObligatoryLeaseContractYearly")
            Me.columnClosingDateContractsOperatingLease = MyBase.Columns("ClosingDateContractsOperatingLease")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnGUID = New Global.System.Data.DataColumn("GUID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGUID)
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerName = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyFullyLiablePartnerName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyFullyLiablePartnerName)
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerLocation = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyFullyLiablePartnerLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyFullyLiablePartnerLocation)
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce)
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership)
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerValueEquity = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyFullyLiablePartnerValueEquity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyFullyLiablePartnerValueEquity)
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerNetResult = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyFullyLiablePartnerNetResult", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyFullyLiablePartnerNetResult)
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosures = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosures)
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName)
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation)
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce)
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership)
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity)
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult)
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures = New Global.System.Data.DataColumn("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures)
            Me.columnEquityBusinessNaturalPerson = New Global.System.Data.DataColumn("EquityBusinessNaturalPerson", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEquityBusinessNaturalPerson)
            Me.columnbank_IdentificationNumberPartner = New Global.System.Data.DataColumn("bank_IdentificationNumberPartner", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbank_IdentificationNumberPartner)
            Me.columnObjectSecurities = New Global.System.Data.DataColumn("ObjectSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObjectSecurities)
            Me.columnRankSecurities = New Global.System.Data.DataColumn("RankSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRankSecurities)
            Me.columnValueSecurities = New Global.System.Data.DataColumn("ValueSecurities", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValueSecurities)
            Me.columnObjectIdentificationRentContracts = New Global.System.Data.DataColumn("ObjectIdentificationRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObjectIdentificationRentContracts)
            Me.columnMaturityInMonthsRentContracts = New Global.System.Data.DataColumn("MaturityInMonthsRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaturityInMonthsRentContracts)
            Me.columnClosingDateRentContracts = New Global.System.Data.DataColumn("ClosingDateRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClosingDateRentContracts)
            Me.columnRentCostsYearlyRentContracts = New Global.System.Data.DataColumn("RentCostsYearlyRentContracts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRentCostsYearlyRentContracts)
            Me.columnNameCompany = New Global.System.Data.DataColumn("NameCompany", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNameCompany)
            Me.columnMaturityInMonthsContractsOperatingLease = New Global.System.Data.DataColumn("MaturityInMonthsContractsOperatingLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaturityInMonthsContractsOperatingLease)
            Me.columnObligatoryLeaseContractYearly = New Global.System.Data.DataColumn("ObligatoryLeaseContractYearly", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObligatoryLeaseContractYearly)
            Me.columnClosingDateContractsOperatingLease = New Global.System.Data.DataColumn("ClosingDateContractsOperatingLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClosingDateContractsOperatingLease)
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership.DefaultValue = CType("0,00",String)
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerValueEquity.DefaultValue = CType("0",String)
            Me.columnParticipatingInterestParentCompanyFullyLiablePartnerNetResult.DefaultValue = CType("0",String)
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership.DefaultValue = CType("0,00",String)
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity.DefaultValue = CType("0",String)
            Me.columnParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult.DefaultValue = CType("0",String)
            Me.columnEquityBusinessNaturalPerson.DefaultValue = CType("0",String)
            Me.columnRankSecurities.DefaultValue = CType("0",String)
            Me.columnValueSecurities.DefaultValue = CType("0",String)
            Me.columnMaturityInMonthsRentContracts.DefaultValue = CType("0",String)
            Me.columnRentCostsYearlyRentContracts.DefaultValue = CType("0",String)
            Me.columnMaturityInMonthsContractsOperatingLease.DefaultValue = CType("0",String)
            Me.columnObligatoryLeaseContractYearly.DefaultValue = CType("0",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewvirtualPMdtToelichtingBalansMeervoudigRow() As virtualPMdtToelichtingBalansMeervoudigRow
            Return CType(Me.NewRow,virtualPMdtToelichtingBalansMeervoudigRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New virtualPMdtToelichtingBalansMeervoudigRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(virtualPMdtToelichtingBalansMeervoudigRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowChanged(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowChanging(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowDeleted(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent virtualPMdtToelichtingBalansMeervoudigRowDeleting(Me, New virtualPMdtToelichtingBalansMeervoudigRowChangeEvent(CType(e.Row,virtualPMdtToelichtingBalansMeervoudigRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemovevirtualPMdtToelichtingBalansMeervoudigRow(ByVal row As virtualPMdtToelichtingBalansMeervoudigRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
End Namespace
