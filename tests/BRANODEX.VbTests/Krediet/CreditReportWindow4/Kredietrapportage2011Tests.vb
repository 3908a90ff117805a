Imports System.Globalization
Imports System.Threading
Imports System.Xml
Imports Xunit

Namespace Krediet.Vensters2011en2012

    ''' <summary>The credit report of taxonomy year 2011 (CreditReportWindow4): its steps as its handlers call them.</summary>
    Public Class Kredietrapportage2011Tests

        ''' <summary>
        ''' The XML for the banks (databridge): a datagroup per period with the client's dates, the balance sheet of the
        ''' year without the elements of the other legal form, the directors but not the partners of a BV, and the
        ''' previous period from its own tables.
        ''' </summary>
        <Fact>
        Public Sub XmlVoorDeBanken()
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
            Dim v As New Jaarvenster("CreditReportWindow4", 2011)
            v.Zet("sActieveRechtsvorm", "Besloten vennootschap")
            v("txtNamebusiness") = "Jansen BV"
            v.Rij("Krediet")
            Dim alg = v.Rij("Algemeen")
            alg("StartDateForFinancialPeriod") = "01-01-2011" : alg("EndDateForFinancialPeriod") = "31-12-2011"
            alg("StreetNameNL") = "Dorpsstraat" : alg("StreetNameAbroad") = "Rue Haute"
            v.Rij("Balans")("Goodwill") = "100" : v.Rij("Balans")("EquityBusinessNaturalPersons") = "50"
            v.Rij("BalansVorigePeriode")("Goodwill") = "90"
            Dim overige = CType(v.Lees("virtualPMdtOverigeToelichtingenMeervoudig"), DataTable)
            overige.Rows.Add("PartnersSpecification", "p1", False, "Pietersen")
            overige.Rows.Add("DirectorsSupervisoryDirectorsSpecification", "d1", False, "Jansen")

            Dim doc As New XmlDocument
            v.Roep("MaakXmlDeclaration", doc)
            Dim root = v.Roep("MaakXmlRoot", doc)
            v.Roep("MaakXmlHeader", doc, root)
            Dim bron = v.Roep("MaakXmlDatasource", doc, root)
            Dim groep = v.Roep("MaakXmlDataGroup", doc, bron, False)
            v.Roep("MaakXmlEnkelvoudig", doc, groep, alg.Table, "Algemeen")
            v.Roep("MaakXmlEnkelvoudig", doc, groep, v.Lees("virtualPMdtBalans"), "Balans")
            v.Roep("MaakXmlMeervoudig", doc, groep, overige, "", "")
            groep = v.Roep("MaakXmlDataGroup", doc, bron, True)
            v.Roep("MaakXmlRowIndividueelElement", doc, groep, "NumberOfDirectorsInFTEs", "2", "0,00")
            v.Roep("MaakXmlEnkelvoudig", doc, groep, v.Lees("virtualPMdtBalansVorigePeriode"), "Balans")

            Dim xml = doc.OuterXml
            Assert.Contains("<!--  Datagroup for 2011  --><dbsx:DataGroup><common:PeriodStart>2011-01-01</common:PeriodStart><common:PeriodEnd>2011-12-31<", xml)
            Assert.Contains("<!--  Datagroup for 2010  --><dbsx:DataGroup><common:PeriodStart>2010-01-01</common:PeriodStart><common:PeriodEnd>2010-12-31<", xml)
            Assert.Contains("<dbsx:AccountValue>2</dbsx:AccountValue><common:RoundingMethod><common:Decimals>2<", xml)
            Dim groepen = Jaarvenster.Datagroepen(doc)
            Assert.Superset(New HashSet(Of String)({"StartDateForFinancialPeriod=2011-01-01", "StreetNameNL=Dorpsstraat", "Goodwill=100", "DirectorsSupervisoryDirectorsSpecification,FamilyName=Jansen"}), New HashSet(Of String)(groepen(0)))
            Assert.DoesNotContain(groepen(0), Function(r) r.StartsWith("StreetNameAbroad") OrElse r.StartsWith("EquityBusinessNaturalPersons") OrElse r.Contains("Pietersen"))
            Assert.Equal({"NumberOfDirectorsInFTEs=2", "Goodwill=90"}, groepen(1).Take(2))
        End Sub

        ''' <summary>An amount with two decimals that reads like a day and month, such as 2,1 FTE, goes out as a number.</summary>
        <Fact>
        Public Sub BedragDatOpEenDatumLijktBlijftEenGetal()
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nl-NL")
            Dim v As New Jaarvenster("CreditReportWindow4", 2011)
            Dim alg = v.Rij("Algemeen")
            alg("StartDateForFinancialPeriod") = "01-01-2011" : alg("EndDateForFinancialPeriod") = "31-12-2011"
            Dim doc As New XmlDocument
            v.Roep("MaakXmlDeclaration", doc)
            Dim root = v.Roep("MaakXmlRoot", doc)
            Dim groep = v.Roep("MaakXmlDataGroup", doc, v.Roep("MaakXmlDatasource", doc, root), False)

            v.Roep("MaakXmlRowIndividueelElement", doc, groep, "NumberOfPartnersInFTEs", "2,1", "0,00")

            Assert.Equal({"NumberOfPartnersInFTEs=2.1"}, Jaarvenster.Datagroepen(doc)(0))
        End Sub

        ''' <summary>
        ''' A new report takes the bank specifications of the client's report of 2010 under the IDs of 2011, in this
        ''' period's table and in the previous period's; the rent contracts come as this period and give their total.
        ''' </summary>
        <Fact>
        Public Sub SpecificatiesUitHetVorigeJaar()
            Dim v As New Jaarvenster("CreditReportWindow4", 2011)
            Dim vorig As New FenriRaKrediet.DataSetKredietrapportage2010
            vorig.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig.Rows.Add("OtherReceivablesSpecification", "g1", "NL01")
            vorig.virtualPMdtToelichtingBalansMeervoudig.Rows.Add("RentContractsSpecification", "g2").Item("RentCostsYearlyRentContracts") = "1200"
            Dim xml As New IO.StringWriter
            vorig.WriteXml(xml, XmlWriteMode.IgnoreSchema)

            v.Roep("ImportBancaireToelichtingVorigJaar", xml.ToString())

            Dim huidig = CType(v.Lees("virtualPMdtToelichtingBalansBancairVorderingenMeervoudig"), DataTable).Rows(0)
            Dim vorigePeriode = CType(v.Lees("virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode"), DataTable).Rows(0)
            Assert.Equal({"OtherReceivablesCurrentSpecification", "NL01"}, {huidig("ID"), huidig("IdentificationNumberReceivables")})
            Assert.Equal("OtherReceivablesCurrentSpecification", vorigePeriode("ID"))
            Assert.NotEqual(huidig("GUID"), vorigePeriode("GUID"))
            Assert.Equal("1200", v("txtRentContracts"))
        End Sub

    End Class

End Namespace
