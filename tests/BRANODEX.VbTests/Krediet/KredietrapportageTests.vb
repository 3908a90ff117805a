Imports FenriRaKrediet
Imports Xunit

Namespace Krediet

    Public Class KredietrapportageTests

        ''' <summary>
        ''' The Accept data transport of a 2017 credit report for the banks, from a filled DataSet: entity and
        ''' scenario of a fiscal, consolidated report, and each amount with the decimals its column default sets.
        ''' </summary>
        <Fact>
        Public Sub DataTransportVoorDeBankenUitDeDataSet()
            Dim ds As New DataSetKredietrapportage2017
            Dim balans = ds.virtualPMdtBalans.NewvirtualPMdtBalansRow()
            balans("Assets") = "125000"
            ds.virtualPMdtBalans.AddvirtualPMdtBalansRow(balans)
            Dim krediet = ds.virtualPMdtKrediet.NewvirtualPMdtKredietRow()
            krediet("AverageNumberEmployeesVorigePeriode") = "12,50"
            ds.virtualPMdtKrediet.AddvirtualPMdtKredietRow(krediet)

            Dim adt As New AcceptDataTransport(AcceptDataTransport.UitvragendePartijen.Banken, 2017,
                AcceptDataTransport.BasisOfPreparationMember.FiscalMember, AcceptDataTransport.FinancialStatementsTypeMember.ConsolidatedMember)
            adt.MaakAcceptDoc()
            adt.KvkNummer = "12345678"
            Dim groep = adt.MaakXmlDataGroupScenario(adt.MaakAcceptCommonDataGroup(#1/1/2017#, #12/31/2017#), True, True)
            For Each kolom In {ds.virtualPMdtBalans.AssetsColumn, ds.virtualPMdtKrediet.AverageNumberEmployeesVorigePeriodeColumn}
                adt.MaakAcceptDataElement(groep, "bd_" & kolom.ColumnName, kolom.Table.Rows(0)(kolom).ToString(), String.Format("{0}", kolom.DefaultValue))
            Next

            Dim xml = adt.AcceptDoc.OuterXml
            Assert.Contains("<common:entity scheme=""http://www.bank.nl/bank-id"">12345678</common:entity>", xml)
            Assert.Contains("<common:startDate>2017-01-01</common:startDate><common:endDate>2017-12-31</common:endDate>", xml)
            Assert.Contains("dimension=""bank-kr-dim:BasisOfPreparationAxis"">bank-dm-bop:FiscalMember<", xml)
            Assert.Contains("dimension=""bank-kr-dim:FinancialStatementsTypeAxis"">bank-dm-fst:ConsolidatedMember<", xml)
            Assert.Contains("<dbarc:elementId>bd_Assets</dbarc:elementId><dbarc:elementValue>125000</dbarc:elementValue><common:facts><common:decimals>INF<", xml)
            Assert.Contains("<dbarc:elementValue>12.50</dbarc:elementValue><common:facts><common:decimals>2<", xml)
        End Sub

        ''' <summary>
        ''' The checks on the taxonomy year's own lists: SBI codes (split and dropped codes after 2013) and the
        ''' embedded country list that the land code pickers show.
        ''' </summary>
        <Fact>
        Public Sub SbiCodesEnLandenPerTaxonomieJaar()
            Dim f As New clsFuncties(2017)
            Assert.Equal("NL", f.PMdtLandCodes.Select("Naam='Nederland'").Single()("Alpha2"))
            Assert.True(f.CheckSbiCode("011301", 2012))
            Assert.False(f.CheckSbiCode("011301", 2017))
            Assert.True(f.CheckSbiCode("4791", 2013))
            Assert.False(f.CheckSbiCode("4791", 2017))
            Assert.True(f.CheckSbiCode("47911", 2017))
            Assert.False(f.CheckSbiCode("56103", 2014))
            Assert.False(f.CheckSbiCode("", 2017))
        End Sub
    End Class
End Namespace
