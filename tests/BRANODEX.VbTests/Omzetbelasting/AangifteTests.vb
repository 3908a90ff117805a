Imports Xunit

Namespace Omzetbelasting

    ''' <summary>
    ''' The VAT return of a period: its rubrics computed at the rates of the year and period, a correction return
    ''' (suppletie), the payment reference and a return marked as sent.
    ''' </summary>
    Public Class AangifteTests
        Inherits FacturenExport.NederlandseTest

        Private Shared Function Aangifte(jaar As Integer, Optional begin As Date = Nothing, Optional eind As Date = Nothing, Optional periode As Integer = 1) As Venster
            Dim v As New Venster("VatReturnWindow")
            v.Startwaarden() : v.Zet("iAangifteJaar", jaar)
            If begin <> Nothing Then v.Kies("lvwAangiftes", Tijdvak(begin, eind, periode, 2))
            v.Roep("ZetAlgemeenTariefOf19en21") : v.Roep("ZetGereduceerdTariefOf6en9")
            Return v
        End Function

        Private Shared Function Tijdvak(begin As Date, eind As Date, periode As Integer, tijdvakNr As Integer) As DataRow
            Dim dt As New DataTable
            For Each k As String In {"Begindatum", "Einddatum", "Aangifteperiode", "Tijdvak"}
                dt.Columns.Add(k, If(k.EndsWith("datum"), GetType(Date), GetType(Integer)))
            Next
            Return dt.Rows.Add(begin, eind, periode, tijdvakNr)
        End Function

        <Fact>
        Public Sub KwartaalaangifteRekentDeRubriekenMetHetHogeEnVerlaagdeTarief()
            Dim v = Aangifte(2024)
            v("txtTaxedTurnoverSuppliesServicesGeneralTariff") = "1000" : v("txtTaxedTurnoverSuppliesServicesReducedTariff") = "500"
            v("txtValueAddedTaxOnSuppliesFromCountriesWithinTheEC") = "30" : v("txtValueAddedTaxOnInput") = "100" : v("txtBetaald") = "50"

            v.Roep("TotaalTellingAangifte", True)

            Assert.Equal({"210", "45", "285", "185", "185", "135"}, {v("txtValueAddedTaxSuppliesServicesGeneralTariff"), v("txtValueAddedTaxSuppliesServicesReducedTariff"),
                         v("txtValueAddedTaxOwed"), v("txtSubtotaal5c"), v("txtValueAddedTaxOwedToBePaidBack"), v("txtSchuld")})
            Assert.Equal("5g  Totaal te betalen", v("txtInfoOmschrijving5g"))
        End Sub

        <Theory>
        <InlineData(2024, "211", "1005")>
        <InlineData(2024, "-211", "-1005")>
        <InlineData(2011, "190", "1000")>
        Public Sub MetInvoerVanDeOmzetbelastingWordtDeOmzetTeruggerekendEnVanNulAfgerond(jaar As Integer, btw As String, omzet As String)
            Dim v = Aangifte(jaar)
            v.Vink("chkInvoerOmzetbelasting", True)
            v("txtValueAddedTaxSuppliesServicesGeneralTariff") = btw

            v.Roep("TotaalTellingAangifte", True)

            Assert.Equal(omzet, v("txtTaxedTurnoverSuppliesServicesGeneralTariff"))
        End Sub

        <Fact>
        Public Sub HetTariefVolgtHetTijdvakRondDeTariefwijzigingen()
            Dim q4 = Aangifte(2012, #10/1/2012#, #12/31/2012#)
            Dim q3 = Aangifte(2012, #7/1/2012#, #9/30/2012#)
            Dim jaar = Aangifte(2012, #1/1/2012#, #12/31/2012#, 2)
            Dim boekjaar = Aangifte(2019, #12/1/2018#, #2/28/2019#, 3)
            For Each v In {q4, q3, jaar}
                v("txtTaxedTurnoverSuppliesServicesGeneralTariff") = "1000"
                v.Roep("TotaalTellingAangifte", True)
            Next

            Assert.Equal({"210", "190", ""}, {q4("txtValueAddedTaxSuppliesServicesGeneralTariff"), q3("txtValueAddedTaxSuppliesServicesGeneralTariff"), jaar("txtValueAddedTaxSuppliesServicesGeneralTariff")})
            ' With both rates in the period both boxes are entered by hand and the free-entry box is hidden.
            Assert.Equal({True, False}, {CBool(jaar.Lees("b19en21")), CBool(q4.Lees("b19en21"))})
            Assert.Equal("Hidden", jaar.Lees("chkInvoerAlgemeenTariefVrij").Visibility.ToString())
            Assert.True(CBool(boekjaar.Lees("b6en9")))
        End Sub

        <Fact>
        Public Sub SuppletieBetaaltHetVerschilMetHetEerderAangegevenTotaal()
            Dim v = Aangifte(2024)
            v.Zet("IsSuppletieSbr", True)
            v("txtTaxedTurnoverSuppliesServicesGeneralTariff") = "1000" : v("txtValueAddedTaxAmountTotalOld") = "150"

            v.Roep("TotaalTellingAangifte", True)
            Assert.Equal({"210", "60", "5g  Totaal bij te betalen"}, {v("txtValueAddedTaxAmountTotalNew"), v("txtValueAddedTaxOwedToBePaidBack"), v("txtInfoOmschrijving5g")})

            v("txtValueAddedTaxAmountTotalOld") = "300"
            v.Roep("TotaalTellingAangifte", False)
            Assert.Equal({"-90", "5g  Totaal terug te vragen"}, {v("txtValueAddedTaxOwedToBePaidBack"), v("txtInfoOmschrijving5g")})
        End Sub

        <Fact>
        Public Sub BetalingskenmerkBestaatUitNummerJaarTijdvakEnControlecijfer()
            Dim v = Aangifte(2024, #4/1/2024#, #6/30/2024#)
            v("txtAangifteOmzetbelastingnummer") = "123456782B01"

            Assert.Equal("9123 4567 8140 1240", v.Roep("HaalBetalingskenmerk"))
            ' A period without a code gives no reference rather than a wrong one.
            Assert.Equal("", Aangifte(2024, #9/1/2024#, #11/30/2024#, 3).Roep("HaalBetalingskenmerk"))
        End Sub

        <Fact>
        Public Sub VerzondenAangifteWordtNietHerrekendEnBestaandeWordtNietOpnieuwAangemaakt()
            Dim v = Aangifte(2024)
            v.Db("CREATE TABLE tblOmzetbelasting (ID INTEGER PRIMARY KEY, RelatieID INT, Jaar INT, Tijdvak INT, Aangifteperiode INT, Categorie INT, Verzonden BIT)",
                 "INSERT INTO tblOmzetbelasting VALUES (7, 42, 2024, 2, 1, 0, 1)", "INSERT INTO tblOmzetbelasting VALUES (8, 42, 2024, 1, 2, 2, 0)")
            v.Zet("pub_iRelatieID", 42L) : v.Zet("iActieveAangifte", 7) : v.Zet("bVerzonden", True)
            v("txtValueAddedTaxOwed") = "285" : v("txtValueAddedTaxOnInput") = "100"

            v.Roep("TotaalTellingAangifte", True)

            Assert.Equal("", v("txtSubtotaal5c"))
            Assert.True(CBool(v.Roep("CheckVerzonden", True)))
            ' The period's return and the year's ledger row exist already: nothing is added.
            Assert.Equal({0L, 0L}, {v.Roep("AanmakenAangifte", 0, 2, 1, False), v.Roep("AanmakenAangifte", 2, 1, 2, False)})
        End Sub

        <Fact>
        Public Sub BedragDatGeenGetalIsWordtNietOpgeslagenEnBlijftEenWijziging()
            Dim v = Aangifte(2024)
            Dim db = v.Db("CREATE TABLE tblOmzetbelasting (ID INTEGER PRIMARY KEY, LaatsteFactuur INT, Betaald INT, Opmerking TEXT, Subtotaal5c INT, Schuld INT, Betaaldatum DATETIME, InvoerOmzetbelasting BIT, InvoerAlgemeenTariefVrij BIT, InvoerGereduceerdTariefVrij BIT)",
                          "INSERT INTO tblOmzetbelasting (ID, Betaald) VALUES (7, 100)")
            v.Kolommen("tblOmzetbelasting", "ID:int", "LaatsteFactuur:int", "Betaald:int", "Opmerking:varchar", "Subtotaal5c:int", "Schuld:int", "Betaaldatum:datetime",
                       "InvoerOmzetbelasting:bit", "InvoerAlgemeenTariefVrij:bit", "InvoerGereduceerdTariefVrij:bit")
            ' A sent return saves only the fields after the declared amounts.
            v.Zet("iActieveAangifte", 7) : v.Zet("bVerzonden", True)
            v("txtBetaald") = "1OO"

            v.Roep("OpslaanAangifte")

            Assert.Equal(100L, CLng(db.GetValue("Betaald", "tblOmzetbelasting", "ID=7")))
            Assert.True(CBool(v.Roep("CheckZijnErWijzigingen")))
        End Sub

        <Fact>
        Public Sub AangifteDieNietIsOpgeslagenWordtNietVerlaten()
            Dim v = Aangifte(2024)
            ' A database without tblOmzetbelasting: saving fails.
            v.Db()
            v.Zet("iActieveAangifte", 7) : v.Zet("bVerzonden", True)
            v("txtOpmerking") = "Gecontroleerd"

            ' The question whether to save is answered with Yes.
            Assert.False(CBool(v.Roep("CheckOpslaan")))
            ' The edits stay unsaved, so leaving later asks again.
            Assert.True(CBool(v.Roep("CheckZijnErWijzigingen")))
        End Sub

    End Class

End Namespace
