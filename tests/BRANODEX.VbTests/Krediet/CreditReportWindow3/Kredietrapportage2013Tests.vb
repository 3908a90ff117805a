Imports System.IO
Imports FenriRaKrediet
Imports Xunit

Namespace Krediet.CreditReportWindow3

    ''' <summary>The credit report of taxonomy year 2013 (CreditReportWindow3): its steps as its handlers call them.</summary>
    Public Class Kredietrapportage2013Tests

        ''' <summary>
        ''' A new report of 2013 takes over the report of 2012: its period and adoption as this report's previous period,
        ''' the participating interests as rows of the previous period and the rent contracts as rows of this period.
        ''' </summary>
        <Fact>
        Public Sub RapportageVan2012Overnemen()
            Dim v As New Jaarvenster("CreditReportWindow3", 2013)
            Dim vorig As New DataSetKredietrapportage2012
            vorig.virtualPMdtAlgemeen.Rows.Add(vorig.virtualPMdtAlgemeen.NewRow())
            With vorig.virtualPMdtAlgemeen.Rows(0)
                .Item("StartDateForFinancialPeriod") = #1/1/2012# : .Item("EndDateForFinancialPeriod") = #12/31/2012# : .Item("DocumentAdoptionStatus") = True
            End With
            For Each w In {"ParticipatingInterestsSpecification|False|Dochter BV", "RentContractsSpecification|False|Pand A", "RentContractsSpecification|True|Pand B"}
                Dim r = vorig.virtualPMdtToelichtingBalansMeervoudig.NewRow()
                r("ID") = w.Split("|"c)(0) : r("GUID") = w : r("IsVorigePeriode") = w.Split("|"c)(1)
                r(If(w.StartsWith("Rent"), "ObjectIdentificationRentContracts", "EntityName")) = w.Split("|"c)(2)
                vorig.virtualPMdtToelichtingBalansMeervoudig.Rows.Add(r)
            Next
            Dim xml As New StringWriter
            vorig.WriteXml(xml, XmlWriteMode.IgnoreSchema)

            v.Roep("ImportBancaireToelichtingVorigJaar", xml.ToString())

            Assert.Equal(#12/31/2012#, CDate(v.Lees("txtEndDateForFinancialPeriodVorigePeriode").SelectedDate))
            Assert.True(CBool(v.Lees("chkDocumentAdoptionStatusVorigePeriode").IsChecked))
            Dim rijen = CType(v.Lees("virtualPMdtToelichtingBalansMeervoudig"), DataTable).Select("", "ID")
            Assert.Equal({"ParticipatingInterestsSpecification|True|Dochter BV", "RentContractsSpecification|False|Pand A"},
                         rijen.Select(Function(r) r("ID") & "|" & r("IsVorigePeriode") & "|" & r("EntityName") & r("ObjectIdentificationRentContracts")).ToArray())
        End Sub

        ''' <summary>
        ''' The data file for the 2013 bank taxonomy: elements that do not apply to the legal form or the address
        ''' left out, each specification row written from its own columns and closed; and the client data SBR Manager gets.
        ''' </summary>
        <Fact>
        Public Sub XbrlDatabestandVan2013()
            Dim v = New Jaarvenster("CreditReportWindow3", 2013)
            Dim xml = v.Databestand(2013)

            Assert.Contains("Datagroup for 2013", xml)
            Assert.Contains(">Goodwill</", xml)
            Assert.Contains(">StreetNameNL</", xml)
            Assert.DoesNotContain("POBoxNumberNL", xml)
            Assert.DoesNotContain("EquityBusinessNaturalPersons", xml)
            Assert.Matches(">RentContractsSpecification,ObjectIdentificationRentContracts<.*>Pand A<.*<dbsx:Finalize", xml)
            Assert.DoesNotContain("Dochter BV", xml)
            Assert.Contains("KvKBedrijf=12345678|SbicodeBedrijf=|NaamBedrijf=|AdresBedrijf=Dorpsstraat|", CStr(v.Roep("XbrlKlantDataGenerate")))
            Assert.Contains("|Verslagjaar=2013|PeriodeStartDatum=2013-01-01|PeriodeEindDatum=2013-12-31|", CStr(v.Roep("XbrlKlantDataGenerate")))
        End Sub

        ''' <summary>
        ''' An amount typed with a thousands dot and a decimal comma keeps its value in the check of the field and in the
        ''' check of the report, which both write it back as "12500,00".
        ''' </summary>
        <Fact>
        Public Sub BedragMetDuizendtalpunt()
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("nl-NL")
            Dim v As New Jaarvenster("CreditReportWindow3", 2013)
            Dim spec = CType(v.Lees("virtualPMdtToelichtingBalansMeervoudig"), DataTable)
            Dim r = spec.NewRow() : r("ID") = "ParticipatingInterestsSpecification" : r("GUID") = "g1" : r("IsVorigePeriode") = False
            r("EntityInterestInShareCapital") = "12.500,00"
            spec.Rows.Add(r)
            Dim i = spec.Columns("EntityInterestInShareCapital").Ordinal

            v.Roep("CheckDataRow", spec, r, i, i, "Toelichting op de balans", False)
            Assert.Equal("12500,00", r("EntityInterestInShareCapital"))

            Dim tb = v.Lees("txtNameBusiness")
            tb.Name = "txtEntityInterestInShareCapital" : tb.Text = "12.500,00"
            v.Zet("currentTextBox", tb)
            v.Roep("CheckDataIndividueleTextBox", spec, Nothing, Nothing, Nothing)
            Assert.Equal("12500,00", tb.Text)
        End Sub

        ''' <summary>A result that is not a number is not posted to equity, and the equity amount stays.</summary>
        <Fact>
        Public Sub ResultaatZonderBedragLaatEigenVermogenStaan()
            Dim v As New Jaarvenster("CreditReportWindow3", 2013)
            v.Zet("sActieveRechtsvorm", "Besloten vennootschap")
            v("txtRetainedEarnings") = "1000" : v("txtResultForTheYear") = "n.v.t."

            v.Roep("cmdBalansVerwerkenResultaat_Click", Nothing, Nothing)

            Assert.Equal("1000", v("txtRetainedEarnings"))
        End Sub

    End Class

End Namespace
