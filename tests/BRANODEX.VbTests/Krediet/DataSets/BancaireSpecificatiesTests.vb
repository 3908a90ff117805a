Imports System.Xml
Imports Xunit

Namespace Krediet.DataSets

    ''' <summary>The bank specifications of the 2013 DataSet as the 2013 window writes them to its data file.</summary>
    Public Class BancaireSpecificatiesTests

        ''' <summary>
        ''' A receivables row and a subordinated-loan row are written over the full column range the window reads
        ''' (receivables 3 to 10, subordinated loans 3 to 15), including the last columns of each.
        ''' </summary>
        <Fact>
        Public Sub VorderingenEnAchtergesteldeLeningenIn2013()
            Dim v = New CreditReportWindow3.Jaarvenster("CreditReportWindow3", 2013)
            v.Databestand(2013)
            Dim vord = CType(v.Lees("virtualPMdtToelichtingBalansBancairVorderingenMeervoudig"), DataTable)
            Dim r = vord.NewRow() : r("ID") = "ReceivablesOtherCurrentSpecification" : r("GUID") = "g1"
            r("NameCounterpartyReceivables") = "Bank BV" : r("SecurityReceivables") = True : vord.Rows.Add(r)
            Dim schuld = CType(v.Lees("virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig"), DataTable)
            Dim s = schuld.NewRow() : s("ID") = "SubordinatedLoansCurrentSpecification" : s("GUID") = "g2"
            s("FamilyFriendsSubordinatedLoansIndicator") = True : schuld.Rows.Add(s)

            Dim doc As New XmlDocument
            v.Roep("MaakXmlDeclaration", doc)
            Dim root = v.Roep("MaakXmlRoot", doc)
            Dim groep = v.Roep("MaakXmlDataGroup", doc, v.Roep("MaakXmlDatasource", doc, root), False)
            v.Roep("MaakXmlMeervoudig", doc, groep, vord, "", "", False, False)
            v.Roep("MaakXmlMeervoudig", doc, groep, schuld, "", "", False, False)

            Assert.Matches(">ReceivablesOtherCurrentSpecification,NameCounterpartyReceivables<.*>Bank BV<", doc.OuterXml)
            Assert.Matches(">ReceivablesOtherCurrentSpecification,SecurityReceivables<.*>true<", doc.OuterXml)
            Assert.Matches(">SubordinatedLoansCurrentSpecification,FamilyFriendsSubordinatedLoansIndicator<.*>true<", doc.OuterXml)
        End Sub

    End Class

End Namespace
