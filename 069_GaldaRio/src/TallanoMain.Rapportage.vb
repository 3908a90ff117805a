Imports System
Imports System.Data
Imports System.Data.OleDb
Imports BRANODEX
Imports BRANODEX.Services

Partial Module TallanoMain

#Region " Public globale variable AdoDotNet"

#End Region


#Region " Reporting Methoden"

    ''' <summary>
    ''' Fills and returns the module-level DS_Calc with one AStaat header row and one CalcValue row
    ''' per asset in scope. Callers share that instance, so each call replaces the previous result.
    ''' </summary>
    Public Function CalcValues4(ByVal Boekjaar As Integer, ByVal Periode As Integer, _
                                ByVal cOrder As String, _
                                Optional ByVal Materieel As Char = "M"c, _
                                Optional ByVal Fisc As Boolean = True, _
                                Optional ByVal Verkort As Boolean = False, _
                                Optional ByVal Groep As Integer = -1, _
                                Optional ByVal SubGroep As String = "", _
                                Optional ByVal SelectieCode As String = "") As dsAfschrijfStaat

        Dim SubselectString As String

        ' Clear empties Groep and SubGroep as well, and both are refilled below before the lookups
        ' at the end of the loop.
        DS_Calc.Clear()

        SubselectString = ""

        If Groep <> -1 Then
            SubselectString &= " AND GroepCode = " & Groep & " "
        End If

        If SubGroep <> "" Then
            SubselectString &= " AND SubGroepCode = ? "
        End If

        If SelectieCode <> "" Then
            SubselectString &= " AND Selectie = ? "
        End If

        Dim selectString As String = "SELECT * FROM Tallano WHERE Groepcode IS NOT NULL "
        ' Materieel "M" keeps group codes below 10 and "I" keeps those above 9. Any other value
        ' keeps every row with a group code.
        If Materieel = "M" Then selectString = "SELECT * FROM Tallano WHERE Groepcode < 10 "
        If Materieel = "I" Then selectString = "SELECT * FROM Tallano WHERE Groepcode > 9 "

        selectString &= SubselectString & " ORDER BY " & cOrder

        Dim ds As New DataSet

        Try
            DA1 = New OleDbDataAdapter(selectString, Conn1)
            ' OleDb binds the ? markers by position and ignores the names, so these two parameters
            ' must be added in the same order as their markers were appended above: SubGroep
            ' first, then Selectie.
            If SubGroep <> "" Then DA1.SelectCommand.Parameters.AddWithValue("@SubGroep", SubGroep)
            If SelectieCode <> "" Then DA1.SelectCommand.Parameters.AddWithValue("@Selectie", SelectieCode)
            DA1.Fill(ds, "Tallano")

            'Fill the Groep-Table
            DA1 = New OleDbDataAdapter("Select * from Groep", Conn1)
            DA1.Fill(DS_Calc, "Groep")

            'Fill the SubGroep-Table
            DA1 = New OleDbDataAdapter("Select * from SubGroep", Conn1)
            DA1.Fill(DS_Calc, "SubGroep")

        Catch ex As Exception
            ' The error is reported, and the method returns the emptied DS_Calc.
            Boodschap.Show(ex.Message, "Fout bij ophalen data")
            Return DS_Calc
        End Try

        'Maak een header
        Dim AstaatRow As DataRow
        AstaatRow = DS_Calc.Tables("AStaat").NewRow

        Dim arrTitel() As String = New String() {"Staat van materiële vaste tallano en afschrijvingen", "Staat van immateriële vaste tallano en afschrijvingen", "Staat van alle tallano en afschrijvingen", "Verkort overzicht materiële vaste tallano en afschrijvingen", "Verkort overzicht immateriële vaste tallano en afschrijvingen", "Verkort overzicht alle tallano en afschrijvingen"}

        Dim SelectieID As Integer = 3
        If Materieel = "M" Then SelectieID = 1
        If Materieel = "I" Then SelectieID = 2
        If Verkort Then SelectieID += 3
        ' SelectieID is a zero-based index into arrTitel. Example: "I" and Verkort give 2 + 3 - 1
        ' = 4, the short intangible title.
        SelectieID -= 1

        AstaatRow("Titel") = arrTitel(SelectieID)

        If Fisc Then AstaatRow("Titel") += " (Fiscaal)"

        Dim dtum1 As Date = New Date(Boekjaar, 1, 1)

        Dim dtum2 As Date = GetEndDateOfPeriodInYear(Boekjaar, Periode)

        AstaatRow("SubTitel") = "Boekjaar " & Boekjaar & " t/m periode " & Periode & " (bedragen in Euro's)"

        AstaatRow("Boekjaar") = Boekjaar

        AstaatRow("KopBW1") = "Boekwaarde " & vbCrLf & dtum1.ToShortDateString()
        AstaatRow("KopBW2") = "Boekwaarde " & vbCrLf & dtum2.ToShortDateString()

        AstaatRow("Voet") = pBedrijf

        ' Because of the Clear above, the table holds exactly one header row per call.
        DS_Calc.Tables("AStaat").Rows.Add(AstaatRow)

        Dim CalcRow As DataRow
        For Each atvRow As DataRow In ds.Tables("Tallano").Rows
            Dim TallanoID As Integer = atvRow("TallanoID")
            Dim Code, Omschrijving As String
            Dim r As Integer


            Code = atvRow("Code")

            ' Two passes reduce runs of up to four spaces to one. Five spaces become two.
            Omschrijving = Replace(Replace(atvRow("Omschrijving"), "  ", " "), "  ", " ")
            r = Omschrijving.ToLower.IndexOf("test")
            Dim DatumIngebruik As Date = atvRow("DatumIngebruik")
            Dim DatumAanschaf As Date = atvRow("DatumAanschaf")
            Dim EindDatum As Date = atvRow("Einddatum")
            ' MaxValue stands for "not disposed", so every date comparison treats the asset as
            ' still present.
            Dim AfvoerDatum As Date = DateTime.MaxValue
            If Not IsDBNull(atvRow("Afvoerdatum")) Then AfvoerDatum = CType(atvRow("Afvoerdatum"), DateTime)

            ' The asset is listed only if it was acquired by the period end and not disposed
            ' before the start of the year.
            If DatumAanschaf <= dtum2 AndAlso AfvoerDatum >= dtum1 Then
                If IsDBNull(atvRow("EinddatumFiscaal")) Then
                    ' This fills the missing fiscal end date in the local Tallano row only, so the
                    ' later fiscal end date reads do not meet DBNull. Nothing here writes it back
                    ' to the database.
                    atvRow("EinddatumFiscaal") = atvRow("Einddatum")
                End If
                If Fisc Then
                    If GetValue("SELECT count(*) FROM Vervroegd WHERE TallanoID = " & TallanoID.ToString, 0) > 0 Then
                        Omschrijving &= " (Vervroegd afgeschreven)"
                    End If

                    Dim FiscEindDatum As Date = atvRow("EinddatumFiscaal")
                End If

                CalcRow = DS_Calc.Tables("CalcValue").NewRow
                CalcRow("TallanoID") = TallanoID
                CalcRow("Code") = Code
                CalcRow("Omschrijving") = Omschrijving
                CalcRow("Jaar") = DatumAanschaf.Year
                CalcRow("Periode") = GetPeriodOfDate(DatumAanschaf)

                'bepaal i.g.v. WOZ-waarde op laatste dag v/h begin van boekjaar

                If Fisc AndAlso (atvRow("WOZ") > 0) Then
                    'geen indexatie regels invoeren, gewoon vd einddatumboekjaar-
                    CalcRow("WOZWaarde") = atvRow("WOZ")

                    Dim BegindatumVrzPeriode As Date = AddPerioden(New Date(Boekjaar, 1, 1), Periode)

                    ' Access date literals between # marks are read as month/day/year, hence the
                    ' fixed MM/dd/yyyy order. Only WOZ adjustments dated up to the day before
                    ' BegindatumVrzPeriode are summed.
                    Dim DatumString As String = Format(BegindatumVrzPeriode.AddDays(-1), "MM/dd/yyyy")
                    Dim bedr As Double = GetValue("SELECT sum( bedrag ) as Bedrag FROM Mutatie WHERE TallanoID = " & TallanoID.ToString & " AND WOZAanpassing = True AND MutDat <= #" & DatumString & "#", 0)

                    CalcRow("WOZWaarde") += bedr

                    If atvRow("EigenGebruik") = True Then
                        CalcRow("EigenGebruik") = "V"
                        ' Own use counts half of the WOZ value, rounded to cents. Example: 250000
                        ' plus 10000 in adjustments gives 130000.
                        CalcRow("WOZWaarde") = Math.Round(CalcRow("WOZWaarde") / 2, 2)
                    End If
                End If

                ' The acquisition value is shown net of the initial depreciation.
                CalcRow("Aanschafwaarde") = atvRow("Aanschafwaarde") - atvRow("Initafschrijving")


                CalcRow("Herinvestering") = 0

                Dim AstaatMethode As Integer = 1
                Dim AstaatPeriode As Integer = Periode
                Dim AstaatPeriodes As Integer = atvRow("Periodes")
                Dim AstaatRestwaarde As Double = atvRow("Restwaarde")
                Dim AstaatPercentage As Double = atvRow("Percentage")


                'Indien fiscaal, waarden overnemen van Fiscaal...
                If Fisc And dtum1 >= New Date(2007, 1, 1) Then
                    If IsDBNull(atvRow("Herinvestering")) Then
                        CalcRow("Herinvestering") = 0
                    Else
                        CalcRow("Herinvestering") = atvRow("Herinvestering")
                    End If

                    AstaatPeriodes = atvRow("PeriodesFiscaal")
                    AstaatRestwaarde = atvRow("RestwaardeFiscaal")
                    AstaatPercentage = atvRow("PercentageFiscaal")
                End If

                Dim Aanschafwaarde As Double = CalcRow("Aanschafwaarde") - CalcRow("Herinvestering")
                ' This caps the requested period at the asset's own period count, and a count of 0
                ' means no cap. Example: Periode 12 with Periodes 6 gives 6.
                If AstaatPeriode > AstaatPeriodes And AstaatPeriodes > 0 Then
                    AstaatPeriode = AstaatPeriodes
                End If

                Dim AanschafBoekJaar As Double = 0
                Dim AfschrijfBoekJaar As Double = 0
                Dim AfvoerDatumAfsluitDatum As Date = DateTime.MaxValue
                If Not IsDBNull(atvRow("AfvoerDatum")) Then
                    AfvoerDatumAfsluitDatum = CType(atvRow("AfvoerDatum"), DateTime)
                    AstaatRestwaarde = 0 'Fiscale restwaarde mag niet nadeliger uitpakken i.g.v. verkoop met verlies : 
                End If
                Dim BoekwaardeBegin As Double = 0
                Dim BoekwaardeEind As Double = 0
                Dim BoekWinst As Double = 0
                Dim BoekWaardeAfvoer As Double = 0
                Dim BoekwaardeVerkocht As Boolean = False

                CalcRow("Omschrijving") = Omschrijving   'Reset Omschrijving

                'Bepaal nu de boekwaarden 
                Dim Weergave() As afschrijfRegel

                ' The depreciation table is looked up by TallanoID as a string key, and a Hashtable
                ' returns Nothing for a missing key. The amounts passed in start at 0.
                Weergave = SetView(DepreciationTables(TallanoID.ToString), Boekjaar, AstaatMethode, AstaatPeriode, Fisc, BoekwaardeBegin, BoekwaardeEind, AanschafBoekJaar, AfschrijfBoekJaar, BoekwaardeVerkocht, BoekWaardeAfvoer, BoekWinst, atvRow.Item("DatumAanschaf"), AstaatRestwaarde, AfvoerDatum)

                ' A NaN would otherwise end up in the report amounts.
                If Double.IsNaN(AfschrijfBoekJaar) Then AfschrijfBoekJaar = 0
                CalcRow("BoekWaardeBegin") = BoekwaardeBegin
                CalcRow("BoekwaardeEind") = BoekwaardeEind
                CalcRow("AanschafBoekJaar") = AanschafBoekJaar


                'Indien de datum aanschaf < dan datum ingebruik nog geen aanschafwaarde weergeven (dat gebeurt eerst in de juiste periode)
                If DatumAanschaf.Year < DatumIngebruik.Year Then
                    CalcRow("AanschafBoekJaar") = 0

                    'Indien het Boekjaar kleiner is dan het boekjaar van ingebruikname
                    'dan afschrijfdata en aanschafwaarde naar 0 zetten 
                    If Boekjaar < DatumIngebruik.Year AndAlso Boekjaar = DatumAanschaf.Year Then
                        CalcRow("Aanschafwaarde") = 0
                        CalcRow("AanschafBoekJaar") = AanschafBoekJaar
                    End If
                End If

                CalcRow("AfschrijfBoekJaar") = AfschrijfBoekJaar

                'Voor verkochte en gehele vervangen tallano
                Dim AanpassingBoekwaardeEindGelijkAfschrijfperiode As Boolean = False
                Dim AanpassingRestWaarde As Boolean = False

                ' The fiscal branch uses EindDatumFiscaal and BoekWinstFiscaal, and the commercial
                ' branch mirrors it with EindDatum and BoekWinst. Assets disposed within the year
                ' get residual 0. Assets already at end of life at year start, except Methode 4,
                ' show Restwaarde as both begin and end value.
                If Fisc Then

                    'indien fiscaal in boekjaar verkocht, afgevoerd of vervangen
                    If AfvoerDatumAfsluitDatum >= dtum1 And AfvoerDatumAfsluitDatum <= dtum2 Then
                        'dit moet de waarde betreffen uit de afschrijftabel, dus niet de initiele waarde
                        'en niet de restwaarde uit van het afschrtabel-laatste record !!
                        'dus de eerdere uitwerking verkeerd;  verkeerd ook = onthouden van afschrijving voorgaand boekjaar 
                        If AfschrijfBoekJaar > 0 Then
                            CalcRow("AfschrijfBoekJaar") = AfschrijfBoekJaar
                            ' This keeps Restwaarde at the 0 set below instead of letting the
                            ' later default overwrite it. AstaatRestwaarde is already 0 for
                            ' disposed assets.
                            AanpassingRestWaarde = True
                        Else
                            CalcRow("BoekWaardeBegin") = atvRow("Restwaarde")
                        End If
                        'Geen WinstVerliesFiscaal gebruiken (slaat nergens op, waarom langszij ontheffingspercentage)
                        'ik gebruik het BoekwWinstFiscaal wat altijd anders uitpakt dan onder Winstverlies.  Dit klopt wel
                        BoekWinst = atvRow("BoekWinstFiscaal")
                        CalcRow("Restwaarde") = 0
                        AanpassingBoekwaardeEindGelijkAfschrijfperiode = True
                        'Items die fiscaal in voorgaand boekjaar uit beeld zijn geraakt, maar fin in lopend boekjaar nog loopt
                        'dit geldt zowel indien li in w.o.o. zit als buiten w.o.o.
                        'maak ook lege tabelregels
                    ElseIf atvRow("EindDatumFiscaal") <= dtum1 And atvRow("Methode") <> 4 Then
                        CalcRow("BoekWaardeBegin") = atvRow("Restwaarde")   'Uitzondering voor niet meer te verantwoorden (stap 1).  Raad: Bij voorgaand boekjaar reeds ingebracht (stap 2). 
                        CalcRow("BoekWaardeEind") = atvRow("Restwaarde")    'Uitzondering voor niet meer te verantwoorden (stap 1). 
                        CalcRow("Restwaarde") = atvRow("Restwaarde")
                        AanpassingBoekwaardeEindGelijkAfschrijfperiode = True
                    End If
                Else
                    'indien niet-fiscaal in boekjaar verkocht, afgevoerd of vervangen
                    If AfvoerDatumAfsluitDatum >= dtum1 And AfvoerDatumAfsluitDatum <= dtum2 Then
                        If AfschrijfBoekJaar > 0 Then
                            CalcRow("AfschrijfBoekjaar") = AfschrijfBoekJaar
                            AanpassingRestWaarde = True
                        Else
                            CalcRow("BoekWaardeBegin") = atvRow("Restwaarde")
                        End If

                        BoekWinst = atvRow("BoekWinst")
                        CalcRow("Restwaarde") = 0
                        AanpassingBoekwaardeEindGelijkAfschrijfperiode = True
                        'in niet-fiscaal, maak ook lege tabelregels
                    ElseIf atvRow("EindDatum") <= dtum1 And atvRow("Methode") <> 4 Then
                        CalcRow("BoekWaardeBegin") = atvRow("Restwaarde")   'Uitzondering voor niet meer te verantwoorden (stap 1).  Raad: Bij voorgaand boekjaar reeds ingebracht (stap 2). 
                        CalcRow("BoekWaardeEind") = atvRow("Restwaarde")    'Uitzondering voor niet meer te verantwoorden (stap 1). 
                        CalcRow("Restwaarde") = atvRow("Restwaarde")
                        AanpassingBoekwaardeEindGelijkAfschrijfperiode = True
                    End If
                End If
                'indien nog niet gegevens zijn meegegeven: bv niet meer te verantwoorden, dan gebruik de gegevens uit de afschrijftabel.
                If Not AanpassingBoekwaardeEindGelijkAfschrijfperiode Then
                    CalcRow("BoekWaardeBegin") = BoekwaardeBegin
                    CalcRow("BoekwaardeEind") = BoekwaardeEind
                End If

                ' This resets AanschafBoekJaar after the disposal handling, so the delayed-use
                ' check below must stay after this line. Without it, assets put into use in a
                ' later year would show their acquisition again.
                CalcRow("AanschafBoekJaar") = AanschafBoekJaar

                'Voor verschafte tallano
                'Indien de datum aanschaf < dan datum ingebruik nog geen aanschafwaarde weergeven (dat gebeurt eerst in de juiste periode)
                If DatumAanschaf.Year < DatumIngebruik.Year Then
                    CalcRow("AanschafBoekJaar") = 0

                    'Indien het Boekjaar kleiner is dan het boekjaar van ingebruikname
                    'dan afschrijfdata en aanschafwaarde naar 0 zetten 
                    If Boekjaar < DatumIngebruik.Year AndAlso Boekjaar = DatumAanschaf.Year Then
                        CalcRow("Aanschafwaarde") = 0
                        CalcRow("AanschafBoekJaar") = AanschafBoekJaar
                    End If
                End If

                CalcRow("AfschrijfBoekJaar") = AfschrijfBoekJaar

                'Bedrag van verkoop toevoegen, anders null!
                If AfvoerDatumAfsluitDatum < AddPerioden(dtum1, AstaatPeriode) Then
                    CalcRow("VerkoopWaarde") = atvRow.ValueOf(Of Double)("VerkoopBedrag", 0)
                    CalcRow("Boekwinst") = BoekWinst
                    CalcRow("BoekwaardeEind") = 0
                    CalcRow("Omschrijving") += Environment.NewLine + "(" + atvRow("AfvoerReden") + " " + AfvoerDatumAfsluitDatum + ")"

                End If

                'Restwaarde instellen
                If Not AanpassingRestWaarde Then
                    CalcRow("Restwaarde") = AstaatRestwaarde
                End If

                CalcRow("Percentage") = AstaatPercentage

                Try
                    ' Find gives Nothing for an unknown group, and the indexer then throws, so any
                    ' failure shows "Onbekend".
                    CalcRow("GroepCode") = DS_Calc.Tables("Groep").Rows.Find(atvRow("GroepCode"))("Groep")
                Catch ex As Exception
                    CalcRow("GroepCode") = "Onbekend"
                End Try

                Try
                    Dim Rows() As DataRow
                    ' Without a matching subgroup, Rows(0) throws and the row shows "Onbekend".
                    Rows = DS_Calc.Tables("SubGroep").Select("SubGroepCode = '" + atvRow("SubGroepCode") + "' AND GroepCode = '" + atvRow("GroepCode").ToString + "'")
                    CalcRow("SubGroepCode") = Rows(0)("SubGroep")
                Catch ex As Exception
                    CalcRow("SubGroepCode") = "Onbekend"
                End Try

                ' This combines the subgroup name, or "Onbekend", with the asset's own selection
                ' code.
                CalcRow("Selectie") = CalcRow("SubGroepCode") & " - " & atvRow("Selectie")
                DS_Calc.Tables("CalcValue").Rows.Add(CalcRow)
            End If


        Next


        Return DS_Calc
    End Function

#End Region


End Module
