' Builds the period-by-period depreciation schedule of one asset row as an array of
' afschrijfRegel, with a BE set of columns and a fiscal set of columns kept side by side.
' DepreciationTable first makes sure the stored period amounts exist, settles the period count and
' residuals, and has one of four helper methods, chosen by the Methode column, produce the raw
' rows. It then runs a fixed sequence of passes over that same array: a WOZ floor on fiscal
' values, a clamp to the residuals, two passes over the mutation rows, a second clamp, a top-up of
' the last depreciating period, disposal handling and a final cap. Each pass reads what the
' earlier passes left in the rows, so their order matters. Row 0 stays an opening row that the i-1
' lookups from period 1 read.
Imports BRANODEX
Imports PM.Base.ClassesBase.ModelBase
Imports PM.Base.ClassesBase.ModuleBase
Imports PM.Base.DBaseBase.DataBase
Imports GaldaRio.DocFunctions
Imports PM.Base.ClassesBase.TransBase
Imports GaldaRio.Windows.Dialogen

Partial Module TallanoMain


#Region "Functies"

    ''' <summary>
    ''' Returns the schedule with index 0 as an opening row and the periods from index 1 on. The
    ''' array can grow past periodes + 1 when a mutation refers to a period beyond the end.
    ''' dtMutatie may be Nothing, which skips both mutation passes, and its rows are only read here.
    ''' With doVervroegd False the Vervroegd table is not queried, so isVervroegd stays False and
    ''' the fiscal top-up near the end is applied.
    ''' </summary>
    Public Function DepreciationTable(drTallano As DataRow, ByRef dtMutatie As DataTable, Optional doVervroegd As Boolean = True) As afschrijfRegel()
        Dim omsch = drTallano("Omschrijving").ToString.ToLower
        Dim tVerkoop As Integer = omsch.IndexOf("pennen")

        '---------------
        'declareringen
        '---------------
        Dim WOZ As Double = -1
        ' Set when a WOZ value acts as a floor on the fiscal book value. The fiscal top-up near
        ' the end then stops at WOZ instead of at the row's fiscal residual.
        Dim isWOZ As Boolean = False
        ' Starting period count from the asset row. It can be raised to the fiscal count below or
        ' forced to 1, and it bounds the loops that stamp laatstePeriodeBE and laatstePeriodeFisc
        ' onto the rows.
        Dim periodes As Integer = drTallano("Periodes")
        Dim periodesFiscaal As Integer = 0
        ' Cutoff date. Later code treats assets and periods on either side of it differently: for
        ' the fiscal residual, for the WOZ floor, and for which first-period and standard amounts
        ' a fiscal mutation uses.
        Dim grensDatum2007 As Date = #1/1/2007#



        '------------------------
        'Periodebedragen setten wanneer het actief via excel is aangemaakt
        '------------------------

        If IsDBNull(drTallano("StandaardPeriodeBedrag")) _
            Or IsDBNull(drTallano("StandaardPeriodeBedragFiscaal")) _
            Or IsDBNull(drTallano("EerstePeriodeBedrag")) _
            Or IsDBNull(drTallano("EerstePeriodeBedragFiscaal")) Then
            ' When any of the four stored period amounts is DBNull, SetPeriodeBedragen is called
            ' for this TallanoID. The record is then fetched again from the Tallano table, so
            ' drTallano carries what that call stored. Without the re-read, the zero defaults
            ' further down would apply instead.
            SetPeriodeBedragen(drTallano("TallanoID"))
            drTallano = GetRecord("SELECT * FROM Tallano WHERE TallanoID = " & drTallano("TallanoID").ToString)
        End If

        ' PeriodesFiscaal may be DBNull. It then stays 0, so the comparison below cannot raise the
        ' period count.
        If Not IsDBNull(drTallano("PeriodesFiscaal")) Then
            periodesFiscaal = drTallano("PeriodesFiscaal")
        End If

        ' Past the cutoff, the table must be long enough for the longer of the two runs. Example:
        ' Periodes 5 and PeriodesFiscaal 8 with Einddatum after the cutoff give 8 periods. With
        ' Einddatum before it, 5 periods stay.
        If CDate(drTallano("Einddatum")) > grensDatum2007 _
        AndAlso periodes < periodesFiscaal Then
            periodes = drTallano("PeriodesFiscaal")
        End If

        '----------------------------------
        'geen afschrijving
        '----------------------------------
        Dim geenAfschrijving As Boolean = False
        ' Methode 3 yields a single period flagged geenAfschrijving. That flag later skips the WOZ
        ' floor and the first mutation pass. It also sends the second mutation pass into its own
        ' branch, which only moves residuals or acquisition amounts.
        If drTallano("Methode") = 3 Then
            periodes = 1
            geenAfschrijving = True
        End If

        '-----------------------------
        'declareerrij met afschrijvingsTabel
        '-----------------------------
        Dim AT(periodes + 1) As afschrijfRegel

        '-----------------------
        'declareer eindBoekwaarderest
        '-----------------------
        Dim Restw_BE As Double = 0
        ' Asset-level residuals. The two clamp passes keep period end values from dropping below
        ' these, independently of the per-row Restwaarde fields that mutations change.
        Dim Restw_F As Double = 0
        ' Set once a clamp pass has raised a period to its residual. From then on, each later
        ' period is frozen at the previous end value with no write-off.
        Dim isRestw_BE As Boolean = False
        Dim isRestw_F As Boolean = False

        Dim laatstePeriodeBE As Integer = 0
        Dim laatstePeriodeFisc As Integer = 0

        ' isVervroegd marks that Vervroegd rows exist. dictVervroegd maps each Jaar to its
        ' PeriodeBedrag and is passed only to DoPercentageAanschafwaarde.
        Dim isVervroegd As Boolean = False
        Dim dictVervroegd As New Hashtable

        '-------------
        'startdatum en einddatum
        '-------------
        Dim startDatum As Date = drTallano("DatumIngebruik")
        Dim einddatum As Date = drTallano("DatumAanschaf")
        ' Depreciation start handed to the helpers. Methode 4 replaces it with BWDatum, while
        ' startDatum itself still dates any periods appended later.
        Dim boekwaardeStartDatum As Date = startDatum

        '-----------------------------
        'Restwaarde: is nullable: als Null dan 0 afschrijven
        '-----------------------------
        Try
            ' Converting DBNull to Double throws. The exception is caught here and the residual
            ' stays 0, so a missing residual means depreciating down to zero.
            Restw_BE = drTallano("Restwaarde")
        Catch ex As Exception

        End Try

        Try
            ' Same fallback for the fiscal residual.
            Restw_F = drTallano("RestwaardeFiscaal")
        Catch ex As Exception

        End Try

        ' For an asset whose Einddatum lies before the cutoff, the fiscal columns are clamped to
        ' the BE residual rather than to a fiscal one.
        If CDate(drTallano("Einddatum")) < grensDatum2007 Then
            Restw_F = Restw_BE
        End If

        If drTallano("Methode") = 4 Then
            ' Methode 4 takes its starting book value date from BWDatum, which
            ' DoTussentijdseBoekwaarde receives.
            boekwaardeStartDatum = drTallano("BWDatum")
        End If

        '-----------------------------------
        'als restwaarden null niet bestaan deze record
        '-----------------------------------
        If IsDBNull(drTallano("EerstePeriodeBedrag")) Then drTallano("EerstePeriodeBedrag") = 0
        ' Zero defaults are written on the row itself. Later reads of these columns, such as the
        ' standard fiscal amount read in the WOZ mutation branch, then get 0 instead of DBNull.
        If IsDBNull(drTallano("EerstePeriodeBedragFiscaal")) Then drTallano("EerstePeriodeBedragFiscaal") = 0
        If IsDBNull(drTallano("StandaardPeriodeBedrag")) Then drTallano("StandaardPeriodeBedrag") = 0
        If IsDBNull(drTallano("StandaardPeriodeBedragFiscaal")) Then drTallano("StandaardPeriodeBedragFiscaal") = 0


        '--------------------------------
        'als vervroegd in excels dan vervroegdList vullen
        '--------------------------------
        If doVervroegd Then
            ' Vervroegd rows are only looked up when doVervroegd is True.
            Dim dtVervroegd As New DataTable
            'vervroegd
            If GetData("SELECT Jaar, Bedrag, PeriodeBedrag FROM Vervroegd WHERE TallanoID = " & drTallano("TallanoID").ToString, dtVervroegd) > 0 Then
                ' A positive result from GetData marks the asset as vervroegd. That later
                ' suppresses the fiscal top-up of the last period.
                isVervroegd = True
                For Each dr As DataRow In dtVervroegd.Rows
                    ' Hashtable.Add throws on a key that is already present, so two Vervroegd rows
                    ' with the same Jaar make this call fail.
                    dictVervroegd.Add(dr("Jaar"), dr("PeriodeBedrag"))
                Next
            End If
        End If


        'eerste regel van boekstuk wordt altijd toegevoegd
        AT(0) = New afschrijfRegel(0)


        '---------------------
        'afschrijving rijen aanmaken
        '---------------------

        'geen afschrijving
        If geenAfschrijving Then
            ' The helper's result is assigned over AT. The table's length is therefore whatever
            ' the helper returns, and the row 0 set just before no longer counts.
            ' DoGeenAfschrijving receives raw column values and the residuals instead of the whole
            ' row.
            AT = DoGeenAfschrijving(periodes, drTallano("Aanschafwaarde"), drTallano("InitAfschrijving"), drTallano("Herinvestering"), Restw_BE, Restw_F, startDatum)
            'percentage v boekwaarde
        ElseIf drTallano("Methode") = 5 Then
            ' Methode 5 and Methode 4 both start from boekwaardeStartDatum, which differs from
            ' startDatum only for Methode 4.
            AT = DoPercentageVanBoekwaarde(periodes, drTallano, Restw_F, Restw_BE, boekwaardeStartDatum)
            'tussentijds
        ElseIf drTallano("Methode") = 4 Then
            AT = DoTussentijdseBoekwaarde(periodes, drTallano, Restw_F, Restw_BE, boekwaardeStartDatum)
            'percentage van aanschaf
        Else
            ' Every other Methode value lands here, and only this helper receives the Vervroegd
            ' data.
            AT = DoPercentageAanschafwaarde(periodes, drTallano, Restw_F, Restw_BE, boekwaardeStartDatum, isVervroegd, dictVervroegd)
        End If

        '-----------------
        ' eerste rij resetten
        '-----------------
        AT(0) = New afschrijfRegel(0)

        '----------------------
        'Braamt woz toe aan woz in excel
        '----------------------

        If CDate(drTallano("Einddatum")) > grensDatum2007 _
            And drTallano("GroepCode") = 3 _
            And Not geenAfschrijving Then

            ' Only assets past the cutoff with GroepCode 3 that do depreciate get a fiscal floor
            ' from WOZ. A DBNull WOZ becomes 0, which the WOZ > 0 test below treats as no floor.
            If IsDBNull(drTallano("WOZ")) Then
                WOZ = 0
            Else
                WOZ = drTallano("WOZ")
            End If


            ' With EigenGebruik the floor is half the WOZ value. For example, 200000 becomes
            ' 100000.
            If drTallano("EigenGebruik") = True Then WOZ = WOZ / 2


            ' Without a positive floor, the fiscal columns stay as the helper built them.
            If WOZ > 0 Then
                Dim startPeriode As Integer = 0
                isWOZ = True

                ' Looks for the first period starting on or after the cutoff in which the fiscal
                ' value reaches the floor, then stops, and startPeriode records the period after
                ' it. Row i itself is only reshaped when it is period 1 or the first period on or
                ' after the cutoff. Otherwise it keeps its amounts, and only the later periods are
                ' frozen.
                For i As Integer = 1 To AT.Length - 1
                    If grensDatum2007 <= AT(i).StartDatum Then
                        ' When start value plus acquisitions is already at or under the floor, the
                        ' period writes nothing off fiscally. It ends at its start value plus
                        ' acquisitions.
                        If AT(i).BoekwaardeStartFisc + AT(i).BedragAanschafFisc <= WOZ Then
                            If grensDatum2007 > AT(i - 1).StartDatum Or i = 1 Then
                                AT(i).BoekwaardeEindFisc = AT(i).BoekwaardeStartFisc + AT(i).BedragAanschafFisc
                                AT(i).BedragFisc = 0
                            End If

                            startPeriode = i + 1
                            Exit For
                        ElseIf AT(i).BoekwaardeEindFisc < WOZ Then
                            If grensDatum2007 > AT(i - 1).StartDatum Or i = 1 Then
                                AT(i).BoekwaardeEindFisc = WOZ
                                AT(i).BedragFisc = AT(i).BoekwaardeStartFisc - AT(i).BoekwaardeEindFisc
                                AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc + AT(i).BedragFisc
                            End If
                            startPeriode = i + 1
                            Exit For
                        End If
                    End If
                Next

                ' startPeriode is 0 when no period reached the floor, and at least 2 otherwise.
                ' Each period after the one found carries the previous fiscal end value forward
                ' with no write-off and an unchanged cumulative total.
                If startPeriode > 1 Then
                    For i As Integer = startPeriode To AT.Length - 1
                        AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeEindFisc
                        AT(i).BedragFisc = 0
                        AT(i).BoekwaardeEindFisc = AT(i).BoekwaardeStartFisc
                        AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc
                    Next
                End If

            End If
        End If

        '----------------------------
        'onderstaande zorgt dat de bedraggen lineair in_ en afnemen
        '----------------------------

        isRestw_BE = False
        isRestw_F = False

        ' First clamp. The first period whose end value falls below the asset residual is raised
        ' to it, and its write-off shrinks to start minus residual; every following period is
        ' frozen. Example: residual 1000, start 1500 and write-off 800 give end 700, which becomes
        ' 1000 with a write-off of 500. A period ending exactly on the residual does not trigger
        ' the freeze; the next period that drops below it does.
        For i As Integer = 1 To AT.Length - 1

            If isRestw_BE = False Then
                If AT(i).BoekwaardeEindBE < Restw_BE Then
                    AT(i).BoekwaardeEindBE = Restw_BE
                    AT(i).BedragBE = AT(i).BoekwaardeStartBE - AT(i).BoekwaardeEindBE
                    AT(i).CumBedragBE = AT(i - 1).CumBedragBE + AT(i).BedragBE

                    isRestw_BE = True
                End If
            Else
                AT(i).BoekwaardeStartBE = AT(i - 1).BoekwaardeEindBE
                AT(i).BedragBE = 0
                AT(i).BoekwaardeEindBE = AT(i - 1).BoekwaardeEindBE
                AT(i).CumBedragBE = AT(i - 1).CumBedragBE
            End If

            ' Same rule for the fiscal columns, checked against Restw_F independently of the BE
            ' side.
            If isRestw_F = False Then
                If AT(i).BoekwaardeEindFisc < Restw_F Then
                    AT(i).BoekwaardeEindFisc = Restw_F
                    AT(i).BedragFisc = AT(i).BoekwaardeStartFisc - AT(i).BoekwaardeEindFisc
                    AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc + AT(i).BedragFisc

                    isRestw_F = True
                End If
            Else
                AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeEindFisc
                AT(i).BedragFisc = 0
                AT(i).BoekwaardeEindFisc = AT(i - 1).BoekwaardeEindFisc
                AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc

            End If
        Next

        '--------------------
        'dtMutatie: mutatieLijst uitlezen en afschrijvingstabel vullen
        '--------------------

        If Not dtMutatie Is Nothing Then
            ' First mutation pass. It handles only rows with RestwaardeAanpassing set, and only
            ' when the asset depreciates. EersteTallanoPeriode is used directly as the index of
            ' the period in which the change starts.
            For Each drMutatie As DataRow In dtMutatie.Rows

                '---------------------------
                'Kijken of iets in de afschrijffTabel veranderen moet
                '---------------------------
                If drMutatie("RestwaardeAanpassing") <> False AndAlso Not geenAfschrijving Then
                    Dim rule As Integer = drMutatie("EersteTallanoPeriode")

                    Dim doBE As Boolean = False
                    Dim doF As Boolean = False


                    ' A mutation beyond the table's last period appends rows up to it. Each new
                    ' row has zero amounts and copies the previous row's values and residuals. Its
                    ' dates come from AddPerioden on startDatum, ending one day before the next
                    ' period starts.
                    If rule >= AT.Count Then
                        doBE = False
                        For i As Integer = AT.Count To rule
                            ReDim Preserve AT(i)
                            AT(i) = New afschrijfRegel(i)
                            AT(i).BedragAanschafBE = 0
                            AT(i).BedragAanschafFisc = 0
                            AT(i).BedragBE = 0
                            AT(i).BedragFisc = 0
                            AT(i).BedragVerkoop = 0
                            AT(i).BedragWinstBE = 0
                            AT(i).BedragWinstFisc = 0
                            AT(i).BoekwaardeEindBE = AT(i - 1).BoekwaardeEindBE
                            AT(i).BoekwaardeEindFisc = AT(i - 1).BoekwaardeEindFisc
                            AT(i).BoekwaardeStartBE = AT(i - 1).BoekwaardeStartBE
                            AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeStartFisc
                            AT(i).CumBedragBE = AT(i - 1).CumBedragBE
                            AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc
                            AT(i).StartDatum = AddPerioden(startDatum, i - 1)
                            AT(i).EindDatum = AddPerioden(startDatum, i).AddDays(-1)
                            AT(i).Restwaarde = AT(i - 1).Restwaarde
                            AT(i).RestwaardeFisc = AT(i - 1).RestwaardeFisc
                            AT(i).Verkocht = False
                        Next
                    End If

                    ' doBE and doF depend on whether the target period still writes something off
                    ' on that side. An appended row has zero amounts, so a mutation beyond the end
                    ' takes the branches for periods without a write-off.
                    If rule > AT.Count Or AT(rule).BedragBE > 0 Then doBE = True
                    If rule > AT.Count Or AT(rule).BedragFisc > 0 Then doF = True

                    '-----------------------------------------------
                    'als BedrijfsEconomisch dan Restwaarde aanpassing nu alleen als restwaarde afschrijven
                    '-----------------------------------------------
                    If drMutatie("BedrijfsEconomisch") = True Then
                        If doBE Then
                            ' The new residual lies above this period's end value. The difference
                            ' computed here is therefore negative, so the clamp sets the write-off
                            ' to 0 and the period ends at its start value. The residual then rises
                            ' by Bedrag, and every later period is frozen carrying that residual.
                            ' Example: end 5000, residual 3000 and Bedrag 2500 give 5500 > 5000
                            ' and a write-off of 0.
                            If AT(rule).Restwaarde + drMutatie("Bedrag") > AT(rule).BoekwaardeEindBE Then
                                Dim teAfschrijven As Double = Math.Round(AT(rule).BoekwaardeEindBE - (AT(rule).Restwaarde + drMutatie("Bedrag")), 2)
                                If teAfschrijven < 0 Then teAfschrijven = 0

                                AT(rule).BedragBE = teAfschrijven
                                AT(rule).BoekwaardeEindBE = AT(rule).BoekwaardeStartBE - teAfschrijven
                                AT(rule).CumBedragBE = AT(rule - 1).CumBedragBE + teAfschrijven
                                AT(rule).Restwaarde += Math.Round(drMutatie("Bedrag"), 2)

                                For i As Integer = rule + 1 To AT.Length - 1
                                    AT(i).BedragBE = 0
                                    AT(i).BoekwaardeStartBE = AT(i - 1).BoekwaardeEindBE
                                    AT(i).BoekwaardeEindBE = AT(i).BoekwaardeStartBE
                                    AT(i).CumBedragBE = AT(i - 1).CumBedragBE
                                    AT(i).Restwaarde = AT(i - 1).Restwaarde
                                Next
                            Else
                                ' A one-off negative amount is written off extra in this period.
                                ' Example: −300 adds 300 to this period and lowers the residual by
                                ' 300. The next period, if the table has one, gets back the
                                ' amount this period had before.
                                If drMutatie("Eenmalig") = True Then
                                    ' Only the negative part of Bedrag is written off extra. A
                                    ' positive one-off amount adds nothing to the write-off here,
                                    ' though the residual below still moves by the unrounded
                                    ' Bedrag.
                                    Dim teRAfschrijven As Double = Math.Round(drMutatie("Bedrag") * -1, 2)
                                    If teRAfschrijven < 0 Then teRAfschrijven = 0

                                    Dim bedrag As Double = AT(rule).BedragBE

                                    AT(rule).BedragBE += teRAfschrijven
                                    AT(rule).BoekwaardeEindBE = AT(rule).BoekwaardeStartBE - AT(rule).BedragBE
                                    AT(rule).CumBedragBE = AT(rule - 1).CumBedragBE + AT(rule).BedragBE
                                    AT(rule).Restwaarde += drMutatie("Bedrag")

                                    If rule < AT.Length - 1 Then
                                        rule += 1
                                        AT(rule).BedragBE = bedrag
                                        AT(rule).BoekwaardeStartBE = AT(rule - 1).BoekwaardeEindBE
                                        AT(rule).BoekwaardeEindBE = AT(rule).BoekwaardeStartBE - AT(rule).BedragBE
                                        AT(rule).CumBedragBE = AT(rule - 1).CumBedragBE + AT(rule).BedragBE
                                        AT(rule).Restwaarde = AT(rule - 1).Restwaarde
                                    End If
                                Else
                                    ' A lasting change only moves this period's residual, floored
                                    ' at 0. This period's write-off stays as it is, and the loop
                                    ' below reshapes the later periods.
                                    AT(rule).Restwaarde += Math.Round(drMutatie("Bedrag"), 2)
                                    If AT(rule).Restwaarde < 0 Then AT(rule).Restwaarde = 0
                                End If

                                'nabewerking opvolgende perioden
                                For i As Integer = rule + 1 To AT.Length - 1
                                    ' Each later period takes the previous write-off and residual.
                                    ' It is then cut so it does not end below its residual, and it
                                    ' is never negative. Example: start 2000, inherited 800 and
                                    ' residual 1500 give 500. After a one-off change this loop
                                    ' starts after the period that got its old amount back,
                                    ' because rule was advanced.
                                    AT(i).BedragBE = AT(i - 1).BedragBE
                                    AT(i).Restwaarde = AT(i - 1).Restwaarde
                                    AT(i).BoekwaardeStartBE = AT(i - 1).BoekwaardeEindBE
                                    If AT(i).BoekwaardeStartBE - AT(i).BedragBE < AT(i).Restwaarde Then AT(i).BedragBE = AT(i).BoekwaardeStartBE - AT(i).Restwaarde
                                    If AT(i).BedragBE < 0 Then AT(i).BedragBE = 0
                                    AT(i).BoekwaardeEindBE = AT(i).BoekwaardeStartBE - AT(i).BedragBE
                                    AT(i).CumBedragBE = AT(i - 1).CumBedragBE + AT(i).BedragBE
                                Next
                            End If
                        Else
                            ' The target period has no BE write-off. If the new residual would
                            ' exceed its end value, only the residual of this and every later
                            ' period rises by Bedrag; amounts and book values are untouched.
                            If AT(rule).Restwaarde + drMutatie("Bedrag") > AT(rule).BoekwaardeEindBE Then
                                For i As Integer = rule To AT.Length - 1
                                    AT(i).Restwaarde += Math.Round(drMutatie("Bedrag"), 2)
                                Next
                            ElseIf drMutatie("Eenmalig") = True Then
                                'eenmalig
                                'bepalen wat afgeboekt moet worden zodat de regel kloppend is
                                AT(rule).Restwaarde += Math.Round(drMutatie("Bedrag"), 2)

                                ' One-off change on a period without a write-off. The residual
                                ' moves first, and the write-off becomes whatever takes the end
                                ' value down to it. Example: end 4000 with the residual raised to
                                ' 2500 gives a write-off of 1500 and, with no acquisition, an end
                                ' of 2500. Later periods are then frozen.
                                Dim teAfschrijven As Double = AT(rule).BoekwaardeEindBE - AT(rule).Restwaarde
                                AT(rule).BedragBE = teAfschrijven
                                AT(rule).BoekwaardeEindBE = AT(rule).BoekwaardeStartBE - teAfschrijven
                                AT(rule).CumBedragBE += teAfschrijven

                                For i As Integer = rule + 1 To AT.Length - 1
                                    AT(i).BedragBE = 0
                                    AT(i).BoekwaardeStartBE = AT(i - 1).BoekwaardeEindBE
                                    AT(i).BoekwaardeEindBE = AT(i).BoekwaardeStartBE
                                    AT(i).CumBedragBE = AT(i - 1).CumBedragBE
                                    AT(i).Restwaarde = AT(i - 1).Restwaarde
                                Next
                            Else
                                'restwaarde en pennen aanpassen
                                'terugzoeken naar perioden met bedrag > 0 dit bedrag als basis
                                'gebruiken voor bedrag periodes
                                AT(rule).Restwaarde += Math.Round(drMutatie("Bedrag"), 2)

                                'waar is bedrag aangepast, dan dat gebruiken
                                Dim pennen As Double = 0
                                ' Searches back from the previous period for the latest one that
                                ' wrote something off while still ending above its residual, and
                                ' reuses that amount, so depreciation restarts at the earlier
                                ' pace. If no such period exists the amount is 0, and the later
                                ' periods inherit 0.
                                For i As Integer = rule - 1 To 1 Step -1
                                    If AT(i).BedragBE > 0 And AT(i).BoekwaardeEindBE > AT(i).Restwaarde Then
                                        pennen = AT(i).BedragBE
                                        Exit For
                                    End If
                                Next

                                ' The period writes off that amount from its start value. Its
                                ' cumulative total grows by the same amount, and the loop below
                                ' rolls it forward with the residual cap.
                                AT(rule).BedragBE = pennen
                                AT(rule).BoekwaardeEindBE = AT(rule).BoekwaardeStartBE - pennen
                                AT(rule).CumBedragBE += pennen

                                For i As Integer = rule + 1 To AT.Length - 1
                                    AT(i).BedragBE = AT(i - 1).BedragBE
                                    AT(i).Restwaarde = AT(i - 1).Restwaarde
                                    AT(i).BoekwaardeStartBE = AT(i - 1).BoekwaardeEindBE
                                    If AT(i).BoekwaardeStartBE - AT(i).BedragBE < AT(i).Restwaarde Then AT(i).BedragBE = AT(i).BoekwaardeStartBE - AT(i).Restwaarde
                                    If AT(i).BedragBE < 0 Then AT(i).BedragBE = 0
                                    AT(i).BoekwaardeEindBE = AT(i).BoekwaardeStartBE - AT(i).BedragBE
                                    AT(i).CumBedragBE = AT(i - 1).CumBedragBE + AT(i).BedragBE
                                Next
                            End If
                        End If
                    End If

                    If drMutatie("Fiscaal") = True Then
                        ' rule is read again because the one-off BE branch may have advanced it to
                        ' the next period. doF was fixed before the BE changes, and those touch no
                        ' fiscal column.
                        rule = drMutatie("EersteTallanoPeriode")
                        'aanpassing werkt in de toekomst
                        'herinvestering en investering

                        If doF Then
                            ' The fiscal branches mirror the BE ones above, using BedragFisc, the
                            ' fiscal book values, CumBedragFisc and RestwaardeFisc. Here too, a
                            ' residual above the end value clears the write-off and freezes the
                            ' later periods.
                            If AT(rule).RestwaardeFisc + drMutatie("Bedrag") > AT(rule).BoekwaardeEindFisc Then
                                Dim teAfschrijven As Double = Math.Round(AT(rule).BoekwaardeEindFisc - (AT(rule).RestwaardeFisc + drMutatie("Bedrag")), 2)
                                If teAfschrijven < 0 Then teAfschrijven = 0

                                AT(rule).BedragFisc = teAfschrijven
                                AT(rule).BoekwaardeEindFisc = AT(rule).BoekwaardeStartFisc - teAfschrijven
                                AT(rule).CumBedragFisc = AT(rule - 1).CumBedragFisc + teAfschrijven
                                AT(rule).RestwaardeFisc += Math.Round(drMutatie("Bedrag"), 2)

                                For i As Integer = rule + 1 To AT.Length - 1
                                    AT(i).BedragFisc = 0
                                    AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeEindFisc
                                    AT(i).BoekwaardeEindFisc = AT(i).BoekwaardeStartFisc
                                    AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc
                                    AT(i).RestwaardeFisc = AT(i - 1).RestwaardeFisc
                                Next
                            Else
                                ' Fiscal counterpart of the one-off BE case above, with the same
                                ' handling of positive and negative Bedrag.
                                If drMutatie("Eenmalig") = True Then
                                    Dim teRAfschrijven As Double = Math.Round(drMutatie("Bedrag") * -1, 2)
                                    If teRAfschrijven < 0 Then teRAfschrijven = 0

                                    Dim bedrag As Double = AT(rule).BedragFisc

                                    AT(rule).BedragFisc += teRAfschrijven
                                    AT(rule).BoekwaardeEindFisc = AT(rule).BoekwaardeStartFisc - AT(rule).BedragFisc
                                    AT(rule).CumBedragFisc = AT(rule - 1).CumBedragFisc + AT(rule).BedragFisc
                                    AT(rule).RestwaardeFisc += drMutatie("Bedrag")

                                    If rule < AT.Length - 1 Then
                                        rule += 1
                                        AT(rule).BedragFisc = bedrag
                                        AT(rule).BoekwaardeStartFisc = AT(rule - 1).BoekwaardeEindFisc
                                        AT(rule).BoekwaardeEindFisc = AT(rule).BoekwaardeStartFisc - AT(rule).BedragFisc
                                        AT(rule).CumBedragFisc = AT(rule - 1).CumBedragFisc + AT(rule).BedragFisc
                                        AT(rule).RestwaardeFisc = AT(rule - 1).RestwaardeFisc
                                    End If
                                Else
                                    ' A lasting fiscal change moves only RestwaardeFisc of this
                                    ' period, floored at 0.
                                    AT(rule).RestwaardeFisc += Math.Round(drMutatie("Bedrag"), 2)
                                    If AT(rule).RestwaardeFisc < 0 Then AT(rule).RestwaardeFisc = 0
                                End If

                                ' Rolls the fiscal write-off forward, capped at the fiscal
                                ' residual, the same way the BE loop does.
                                For i As Integer = rule + 1 To AT.Length - 1
                                    AT(i).BedragFisc = AT(i - 1).BedragFisc
                                    AT(i).RestwaardeFisc = AT(i - 1).RestwaardeFisc
                                    AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeEindFisc
                                    If AT(i).BoekwaardeStartFisc - AT(i).BedragFisc < AT(i).RestwaardeFisc Then AT(i).BedragFisc = AT(i).BoekwaardeStartFisc - AT(i).RestwaardeFisc
                                    If AT(i).BedragFisc < 0 Then AT(i).BedragFisc = 0
                                    AT(i).BoekwaardeEindFisc = AT(i).BoekwaardeStartFisc - AT(i).BedragFisc
                                    AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc + AT(i).BedragFisc
                                Next
                            End If
                        Else
                            ' The target period has no fiscal write-off. Raising the residual past
                            ' the end value only shifts RestwaardeFisc from this period on.
                            If AT(rule).RestwaardeFisc + drMutatie("Bedrag") > AT(rule).BoekwaardeEindFisc Then
                                For i As Integer = rule To AT.Length - 1
                                    AT(i).RestwaardeFisc += Math.Round(drMutatie("Bedrag"), 2)
                                Next
                            ElseIf drMutatie("Eenmalig") = True Then
                                'eenmalig
                                'bepalen wat afgeboekt moet worden zodat de regel kloppend is
                                AT(rule).RestwaardeFisc += Math.Round(drMutatie("Bedrag"), 2)

                                ' The write-off brings the end value down to the new fiscal
                                ' residual, and the later periods are frozen.
                                Dim teAfschrijven As Double = AT(rule).BoekwaardeEindFisc - AT(rule).RestwaardeFisc
                                AT(rule).BedragFisc = teAfschrijven
                                AT(rule).BoekwaardeEindFisc = AT(rule).BoekwaardeStartFisc - teAfschrijven
                                AT(rule).CumBedragFisc += teAfschrijven

                                For i As Integer = rule + 1 To AT.Length - 1
                                    AT(i).BedragFisc = 0
                                    AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeEindFisc
                                    AT(i).BoekwaardeEindFisc = AT(i).BoekwaardeStartFisc
                                    AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc
                                    AT(i).RestwaardeFisc = AT(i - 1).RestwaardeFisc
                                Next
                            Else
                                'restwaarde en pennen aanpassen
                                'terugzoeken naar perioden met bedrag > 0 dit bedrag als basis
                                'gebruiken voor bedrag periodes
                                AT(rule).RestwaardeFisc += Math.Round(drMutatie("Bedrag"), 2)

                                'waar is bedrag aangepast, dan dat gebruiken
                                Dim pennen As Double = 0
                                ' Reuses the latest earlier fiscal amount that was written off
                                ' while still above the residual, or 0 if there is none.
                                For i As Integer = rule - 1 To 1 Step -1
                                    If AT(i).BedragFisc > 0 And AT(i).BoekwaardeEindFisc > AT(i).RestwaardeFisc Then
                                        pennen = AT(i).BedragFisc
                                        Exit For
                                    End If
                                Next

                                AT(rule).BedragFisc = pennen
                                AT(rule).BoekwaardeEindFisc = AT(rule).BoekwaardeStartFisc - pennen
                                AT(rule).CumBedragFisc += pennen

                                For i As Integer = rule + 1 To AT.Length - 1
                                    AT(i).BedragFisc = AT(i - 1).BedragFisc
                                    AT(i).RestwaardeFisc = AT(i - 1).RestwaardeFisc
                                    AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeEindFisc
                                    If AT(i).BoekwaardeStartFisc - AT(i).BedragFisc < AT(i).RestwaardeFisc Then AT(i).BedragFisc = AT(i).BoekwaardeStartFisc - AT(i).RestwaardeFisc
                                    If AT(i).BedragFisc < 0 Then AT(i).BedragFisc = 0
                                    AT(i).BoekwaardeEindFisc = AT(i).BoekwaardeStartFisc - AT(i).BedragFisc
                                    AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc + AT(i).BedragFisc
                                Next
                            End If
                        End If
                    End If
                End If
            Next
        End If

        '---------------------------------------
        'pennen is true dan lineaire afschrijving aanpassen
        'niet null kijken bedrijfseconomisch of fiscaal
        '---------------------------------------

        If Not dtMutatie Is Nothing Then
            ' Second mutation pass. It takes every row the first pass skipped: changes that are
            ' not residual adjustments, plus residual adjustments on assets that do not
            ' depreciate. It runs after the first pass, so it sees the residuals and amounts that
            ' pass set.
            For Each drMutatie As DataRow In dtMutatie.Rows
                If Not (drMutatie("RestwaardeAanpassing") = True And Not geenAfschrijving) Then


                    ' A zero Bedrag or a missing start period changes nothing, so the row is
                    ' skipped.
                    If drMutatie("Bedrag") = 0 Then Continue For

                    If IsDBNull(drMutatie("EersteTallanoPeriode")) Then Continue For

                    Dim rule As Integer = Math.Round(drMutatie("EersteTallanoPeriode"), 2)

                    Dim teveelAfgeschreven As Integer = laatstePeriodeBE - rule
                    Dim teveelAfgeschrevenF As Integer = laatstePeriodeFisc - rule

                    '-----------------------------------
                    'kijken of restwaarde aanpassing buiten bereik TKZ ligt
                    '-----------------------------------
                    If rule >= AT.Count Then
                        ' Same appending of empty periods as in the first pass when the change
                        ' starts beyond the table.
                        For i As Integer = AT.Count To rule
                            ReDim Preserve AT(i)
                            AT(i) = New afschrijfRegel(i)
                            AT(i).BedragAanschafBE = 0
                            AT(i).BedragAanschafFisc = 0
                            AT(i).BedragBE = 0
                            AT(i).BedragFisc = 0
                            AT(i).BedragVerkoop = 0
                            AT(i).BedragWinstBE = 0
                            AT(i).BedragWinstFisc = 0
                            AT(i).BoekwaardeEindBE = AT(i - 1).BoekwaardeEindBE
                            AT(i).BoekwaardeEindFisc = AT(i - 1).BoekwaardeEindFisc
                            AT(i).BoekwaardeStartBE = AT(i - 1).BoekwaardeStartBE
                            AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeStartFisc
                            AT(i).CumBedragBE = AT(i - 1).CumBedragBE
                            AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc
                            AT(i).StartDatum = AddPerioden(startDatum, i - 1)
                            AT(i).EindDatum = AddPerioden(startDatum, i).AddDays(-1)
                            AT(i).Restwaarde = AT(i - 1).Restwaarde
                            AT(i).RestwaardeFisc = AT(i - 1).RestwaardeFisc
                            AT(i).Verkocht = False
                        Next
                    End If


                    Dim doBE As Boolean = False
                    Dim doF As Boolean = False

                    ' Unlike the first pass, the sides here come straight from the mutation's
                    ' Fiscaal and BedrijfsEconomisch flags.
                    If drMutatie("Fiscaal") = True Then
                        doF = True
                    End If

                    If drMutatie("BedrijfsEconomisch") = True Then
                        doBE = True
                    End If

                    '----------------------------
                    'nieuwe WOZ waarde als tallano wordt aangepast
                    '----------------------------
                    If drMutatie("WOZAanpassing") = True _
                        And Not geenAfschrijving _
                        And doF Then

                        ' A WOZ mutation on a depreciating asset changes only the fiscal floor.
                        ' The new floor is the stored WOZ plus Bedrag, halved with EigenGebruik;
                        ' for example WOZ 180000, Bedrag 20000 and own use give 100000. This value
                        ' replaces the earlier WOZ, and it is what the fiscal top-up near the end
                        ' uses when isWOZ is set.
                        If IsDBNull(drTallano("WOZ")) Then
                            WOZ = 0
                        Else
                            WOZ = Math.Round(drTallano("WOZ"), 2)
                        End If

                        WOZ += Math.Round(drMutatie("Bedrag"), 2)

                        If drTallano("EigenGebruik") = True Then WOZ = Math.Round(WOZ / 2, 2)

                        ' A higher floor. Starting at period 1 rather than at the mutation's
                        ' period, this finds the first period whose fiscal end value is at or
                        ' under the new WOZ, stopping short of the last row.
                        If drMutatie("Bedrag") > 0 Then
                            Dim x As Integer = 1
                            Do While x < AT.Length - 1 AndAlso AT(x).BoekwaardeEindFisc > WOZ
                                x += 1
                            Loop

                            If x < AT.Length - 1 Then
                                ' That period's write-off drops by the gap to the floor, so it
                                ' ends at WOZ. Example: end 95000, write-off 10000 and WOZ 100000
                                ' give 5000 and an end of 100000. Later periods then carry that
                                ' value with no write-off. If the search reached the last row,
                                ' nothing changes.
                                AT(x).BedragFisc = AT(x).BedragFisc - (WOZ - AT(x).BoekwaardeEindFisc)
                                AT(x).CumBedragFisc = AT(x - 1).CumBedragFisc + AT(x).BedragFisc
                                AT(x).BoekwaardeEindFisc = WOZ

                                For i As Integer = x + 1 To AT.Length - 1
                                    AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeEindFisc
                                    AT(i).BedragFisc = 0
                                    AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc
                                    AT(i).BoekwaardeEindFisc = AT(i).BoekwaardeStartFisc
                                Next
                            End If

                        Else
                            ' A lower floor, so depreciation resumes. lineairWaarde is the asset's
                            ' standard fiscal amount, standaardBedrag is the mutation's, and
                            ' mutatieBedragF is the mutation's first-period amount.
                            Dim lineairWaarde As Double = Math.Round(drTallano("standaardPeriodeBedragFiscaal"), 2)
                            Dim standaardBedrag As Double = Math.Round(drMutatie("standaardPeriodeBedragFiscaal"), 2)

                            Dim dagenMutatie As Integer = GetTotalDaysOfPeriod(drMutatie("MutDat"))
                            Dim dagenTillMutatie As Integer = GetDaysTillDateInPeriod(drMutatie("MutDat"))
                            Dim dagenRest As Integer = dagenMutatie - dagenTillMutatie

                            Dim mutatieBedragF As Double = Math.Round(drMutatie("EerstePeriodeBedragFiscaal"), 2)

                            ' Applies only when the mutation's period still ends above the new
                            ' floor. Its write-off grows by the first-period amount, capped so it
                            ' goes no lower than WOZ. Example: end 110000, amount 15000 and WOZ
                            ' 100000 add 10000.
                            If AT(rule).BoekwaardeEindFisc > WOZ Then
                                '---------------------
                                'Periode waarin de waarde is vastgesteld afschrijven
                                'Heeft lineaire waarde
                                '---------------------
                                isWOZ = True

                                ' The note is added only in this case, where the period ends above
                                ' the new floor.
                                AT(rule).Opmerking += drMutatie("Soort") + " - " + CDbl(drMutatie("Bedrag")).ToString("c") + " "

                                If AT(rule).BoekwaardeEindFisc - mutatieBedragF < WOZ Then mutatieBedragF = AT(rule).BoekwaardeEindFisc - WOZ

                                AT(rule).BedragFisc += mutatieBedragF
                                AT(rule).CumBedragFisc += mutatieBedragF
                                AT(rule).BoekwaardeEindFisc = AT(rule).BoekwaardeStartFisc - AT(rule).BedragFisc

                                Dim bedrag As Double = 0
                                Dim startFout As Boolean = False
                                ' teveelAfgeschreven starts at the period after the mutation's. If
                                ' no further period is written, the freeze below starts there.
                                teveelAfgeschreven = rule + 1

                                If AT(rule).BoekwaardeEindFisc > WOZ Then
                                    ' Each following period above the floor writes off
                                    ' lineairWaarde plus standaardBedrag. The first one that would
                                    ' go below WOZ instead takes exactly the remainder, and the
                                    ' loop ends. Example: previous end 103000 with 2000 + 1500
                                    ' would give 99500, so that period writes off 3000 and ends at
                                    ' 100000.
                                    For i As Integer = rule + 1 To AT.Length - 1
                                        bedrag = standaardBedrag
                                        If AT(i - 1).BoekwaardeEindFisc > WOZ Then
                                            If AT(i - 1).BoekwaardeEindFisc - lineairWaarde - standaardBedrag < WOZ Then
                                                bedrag = AT(i - 1).BoekwaardeEindFisc - WOZ
                                                startFout = True
                                            Else
                                                bedrag = lineairWaarde + standaardBedrag
                                            End If

                                            AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeEindFisc
                                            AT(i).BedragFisc = bedrag
                                            AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc + bedrag
                                            AT(i).BoekwaardeEindFisc = AT(i).BoekwaardeStartFisc - AT(i).BedragFisc
                                        End If
                                        teveelAfgeschreven = i + 1

                                        If startFout Then Exit For
                                    Next
                                End If

                                ' Periods from teveelAfgeschreven on keep the fiscal end value of
                                ' the period before them and write nothing off.
                                If teveelAfgeschreven > rule And teveelAfgeschreven <= AT.Length - 1 Then
                                    For i As Integer = teveelAfgeschreven To AT.Length - 1
                                        AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeEindFisc
                                        AT(i).BedragFisc = 0
                                        AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc
                                        AT(i).BoekwaardeEindFisc = AT(i).BoekwaardeStartFisc
                                    Next
                                End If
                            End If

                        End If
                        ' Any WOZ mutation, whichever branch ran, skips the regular handling
                        ' below.
                        Continue For
                    End If


                    'Normale restwaarde aanpassing
                    Dim standaardBedrag2 As Double = Math.Round(drMutatie("standaardPeriodeBedragFiscaal"), 2)
                    Dim standaardBEBedrag As Double = Math.Round(drMutatie("standaardPeriodeBedrag"), 2)

                    Dim dagenMutatie2 As Integer = GetTotalDaysOfPeriod(drMutatie("MutDat"))
                    Dim dagenTillMutatie2 As Integer = GetDaysTillDateInPeriod(drMutatie("MutDat"))
                    Dim dagenRest2 As Integer = dagenMutatie2 - dagenTillMutatie2

                    Dim mutatieBedragF2 As Double = Math.Round(drMutatie("EerstePeriodeBedragFiscaal"), 2)

                    Dim mutatieBedagBE2 As Double = Math.Round(drMutatie("EerstePeriodeBedrag"), 2)

                    ' For an asset without depreciation nothing is recomputed. A residual
                    ' adjustment adds Bedrag to both residuals of its period; any other change
                    ' adds it to both acquisition amounts of that period.
                    If geenAfschrijving Then

                        'mutatiedatum is > eerste periode en meer periodes dan 1

                        If AT.Length - 1 < rule + 1 Then

                            For i As Integer = AT.Length To rule

                                AT(i) = New afschrijfRegel(i)

                                AT(i).StartDatum = AddPerioden(startDatum, i - 1).AddDays(1)

                                AT(i).EindDatum = AddPerioden(startDatum, i)

                                AT(i).BedragAanschafBE = 0
                                AT(i).BedragAanschafFisc = 0

                                AT(i).BoekwaardeStartBE = AT(i - 1).BoekwaardeStartBE
                                AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeStartFisc

                                AT(i).BoekwaardeEindBE = AT(i - 1).BoekwaardeEindBE
                                AT(i).BoekwaardeEindFisc = AT(i - 1).BoekwaardeEindFisc

                                AT(i).BedragBE = 0
                                AT(i).BedragFisc = 0
                                AT(i).CumBedragBE = 0
                                AT(i).CumBedragFisc = 0
                                AT(i).BedragVerkoop = 0

                                AT(i).Restwaarde = AT(i - 1).Restwaarde
                                AT(i).RestwaardeFisc = AT(i - 1).RestwaardeFisc
                            Next

                        End If


                        If drMutatie("RestwaardeAanpassing") = True Then
                            'Restwaarde en pennen aanpassen
                            'pennen is nieuw bedrag na investering / aanschaf buiten inwerking zijnde

                            AT(rule).Restwaarde += Math.Round(drMutatie("Bedrag"), 2)
                            AT(rule).RestwaardeFisc += Math.Round(drMutatie("Bedrag"), 2)


                        Else
                            'lineaire afschrijving aanpassen
                            AT(rule).BedragAanschafBE += Math.Round(drMutatie("Bedrag"), 2)
                            AT(rule).BedragAanschafFisc += Math.Round(drMutatie("Bedrag"), 2)

                        End If


                    Else
                        ' The acquisition grows by Bedrag and the write-off by the mutation's
                        ' first-period amount, and the end value is start plus acquisitions minus
                        ' write-off. Example: start 10000, no earlier acquisition, Bedrag 3000,
                        ' existing write-off 1000 and a first-period amount of 250 give an end of
                        ' 11750.
                        If doBE Then
                            AT(rule).BedragAanschafBE += Math.Round(drMutatie("Bedrag"), 2)

                            AT(rule).BedragBE += mutatieBedagBE2
                            AT(rule).CumBedragBE += mutatieBedagBE2

                            AT(rule).BoekwaardeEindBE = AT(rule).BoekwaardeStartBE + AT(rule).BedragAanschafBE - AT(rule).BedragBE
                        End If

                        If doF Then
                            AT(rule).BedragAanschafFisc += Math.Round(drMutatie("Bedrag"), 2)

                            ' A period starting before the cutoff adds the BE first-period amount
                            ' on the fiscal side as well. Later periods use the fiscal
                            ' first-period amount.
                            If grensDatum2007 > AT(rule).StartDatum Then
                                'Lineaire waarden niet wegschrijven
                                AT(rule).BedragFisc += mutatieBedagBE2
                                AT(rule).CumBedragFisc += mutatieBedagBE2
                            Else
                                AT(rule).BedragFisc += mutatieBedragF2
                                AT(rule).CumBedragFisc += mutatieBedragF2
                            End If

                            AT(rule).BoekwaardeEindFisc = AT(rule).BoekwaardeStartFisc + AT(rule).BedragAanschafFisc - AT(rule).BedragFisc
                        End If

                        ' The change is noted on its period as Soort plus the amount, formatted
                        ' with the current culture's currency format.
                        AT(rule).Opmerking += drMutatie("Soort") + " - " + CDbl(drMutatie("Bedrag")).ToString("c") + " "

                        If Not geenAfschrijving Then

                            ' Spreads the change over the later periods. Each period adds the
                            ' standard amount to what it already writes off, unless that would
                            ' take it below its residual. In that case the period writes off
                            ' exactly down to the residual, and that capped amount replaces
                            ' standaardBEBedrag for every period after it. Example: previous end
                            ' 5000, own 1000, standard 500 and residual 4000 give 3500, so the
                            ' period writes off 1000.
                            For i As Integer = rule + 1 To AT.Length - 1
                                If doBE Then

                                    If AT(i - 1).BoekwaardeEindBE - AT(i).BedragBE - standaardBEBedrag < AT(i).Restwaarde Then
                                        'mutatiebedrag kan niet worden afgeschreven
                                        'afschrijven tot restwaarde is bereikt
                                        'dit wordt dan het mutatiebedrag
                                        standaardBEBedrag = AT(i - 1).BoekwaardeEindBE - AT(i).Restwaarde
                                        AT(i).BedragBE = standaardBEBedrag
                                    Else
                                        AT(i).BedragBE += standaardBEBedrag
                                    End If

                                    AT(i).BoekwaardeStartBE = AT(i - 1).BoekwaardeEindBE
                                    If AT(i).BedragBE < 0 Then AT(i).BedragBE = 0
                                    AT(i).CumBedragBE = AT(i - 1).CumBedragBE + AT(i).BedragBE

                                    AT(i).BoekwaardeEindBE = AT(i).BoekwaardeStartBE + AT(i).BedragAanschafBE - AT(i).BedragBE
                                End If

                                If doF Then
                                    AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeEindFisc
                                    Dim mutatieBedagFisc2 As Double = 0

                                    ' mutatieBedagFisc2 is declared inside the loop, so it starts
                                    ' at 0 for each period. Periods before the cutoff take
                                    ' standaardBEBedrag, including any value capped on the BE side
                                    ' in this or an earlier period. Later periods take the
                                    ' mutation's standard fiscal amount.
                                    If grensDatum2007 > AT(i).StartDatum Then
                                        mutatieBedagFisc2 = standaardBEBedrag
                                    Else
                                        mutatieBedagFisc2 += standaardBedrag2
                                    End If

                                    ' Same cap against RestwaardeFisc as on the BE side, but here
                                    ' the capped amount is not carried to later periods.
                                    If AT(i - 1).BoekwaardeEindFisc - AT(i).BedragFisc - mutatieBedagFisc2 < AT(i).RestwaardeFisc Then
                                        'mutatiebedrag kan niet worden afgeschreven
                                        'afschrijven tot restwaarde is bereikt
                                        'dit wordt dan het mutatiebedrag
                                        mutatieBedagFisc2 = AT(i - 1).BoekwaardeEindFisc - AT(i).RestwaardeFisc
                                        AT(i).BedragFisc = mutatieBedagFisc2
                                    Else
                                        AT(i).BedragFisc += mutatieBedagFisc2
                                    End If

                                    If AT(i).BedragFisc < 0 Then AT(i).BedragFisc = 0
                                    AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc + AT(i).BedragFisc

                                    AT(i).BoekwaardeEindFisc = AT(i).BoekwaardeStartFisc + AT(i).BedragAanschafFisc - AT(i).BedragFisc
                                End If

                            Next
                        End If
                    End If
                End If
            Next
        End If

        '-------------------
        'onderstaande zorgt dat de bedraggen lineair in_ en afnemen
        '-------------------

        isRestw_BE = False
        isRestw_F = False

        ' Second clamp with the same rule as the first, needed because the mutation passes can
        ' take end values below the asset residuals again. It compares with Restw_BE and Restw_F,
        ' not with the per-row residuals that the mutations changed.
        For i As Integer = 1 To AT.Length - 1

            If isRestw_BE = False Then
                If AT(i).BoekwaardeEindBE < Restw_BE Then
                    AT(i).BoekwaardeEindBE = Restw_BE
                    AT(i).BedragBE = AT(i).BoekwaardeStartBE - AT(i).BoekwaardeEindBE
                    AT(i).CumBedragBE = AT(i - 1).CumBedragBE + AT(i).BedragBE

                    isRestw_BE = True
                End If
            Else
                AT(i).BoekwaardeStartBE = AT(i - 1).BoekwaardeEindBE
                AT(i).BedragBE = 0
                AT(i).BoekwaardeEindBE = AT(i - 1).BoekwaardeEindBE
                AT(i).CumBedragBE = AT(i - 1).CumBedragBE
            End If

            If isRestw_F = False Then
                If AT(i).BoekwaardeEindFisc < Restw_F Then
                    AT(i).BoekwaardeEindFisc = Restw_F
                    AT(i).BedragFisc = AT(i).BoekwaardeStartFisc - AT(i).BoekwaardeEindFisc
                    AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc + AT(i).BedragFisc

                    isRestw_F = True
                End If
            Else
                AT(i).BoekwaardeStartFisc = AT(i - 1).BoekwaardeEindFisc
                AT(i).BedragFisc = 0
                AT(i).BoekwaardeEindFisc = AT(i - 1).BoekwaardeEindFisc
                AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc

            End If
        Next

        '----------------
        'laatste periode met afschrijving vinden
        '----------------

        Dim maxLengteBE As Integer = -1
        Dim maxLengteFisc As Integer = -1

        ' Scans backwards for the last period with a positive write-off on each side, taking the
        ' row's Periode value. A side with no such period stays -1.
        For i As Integer = AT.Length - 1 To 1 Step -1
            If maxLengteBE = -1 AndAlso AT(i).BedragBE > 0 Then
                maxLengteBE = AT(i).Periode
            End If

            If maxLengteFisc = -1 AndAlso AT(i).BedragFisc > 0 Then
                maxLengteFisc = AT(i).Periode
            End If

            If maxLengteBE > -1 And maxLengteFisc > -1 Then Exit For
        Next

        ' Both results are stamped on rows 1 to periodes + 1, whatever the table's final length.
        For i As Integer = 1 To periodes + 1
            AT(i).laatstePeriodeBE = maxLengteBE
            AT(i).laatstePeriodeFisc = maxLengteFisc
        Next

        'laatste periode betaling fout opvangen
        If maxLengteBE > 0 Then
            ' Any value left above the row residual in the last BE period is written off there, so
            ' that period ends on its residual. Example: end 1030.27 and residual 1000 add 30.27.
            ' maxLengteBE is used as the array index here.
            Dim bedrag As Double = AT(maxLengteBE).BoekwaardeEindBE - AT(maxLengteBE).Restwaarde
            If bedrag > 0 Then
                AT(maxLengteBE).BedragBE += bedrag
                AT(maxLengteBE).CumBedragBE += bedrag
                AT(maxLengteBE).BoekwaardeEindBE -= bedrag
            End If
        End If

        If maxLengteFisc > 0 Then
            ' The fiscal top-up works the same way, but aims at WOZ when a floor applied. It is
            ' skipped entirely for assets with Vervroegd rows.
            Dim restFisc As Double = AT(maxLengteFisc).RestwaardeFisc

            If isWOZ Then
                restFisc = WOZ
            End If


            If Not isVervroegd Then
                Dim bedrag As Double = AT(maxLengteFisc).BoekwaardeEindFisc - restFisc
                If bedrag > 0 Then
                    AT(maxLengteFisc).BedragFisc += bedrag
                    AT(maxLengteFisc).CumBedragFisc += bedrag
                    AT(maxLengteFisc).BoekwaardeEindFisc -= bedrag
                End If
            End If
        End If

        '-------------------------------
        'als actief is verkocht dan betreffende rij aanpassen tm verkoopdatum
        'en restwaarde kolom => 0
        '-------------------------------

        Dim afvoerDatum As Date? = drTallano.NullableValueOf(Of Date?)("AfvoerDatum", CType(Nothing, Date?))

        ' Disposal handling runs only when AfvoerDatum is set and falls no later than the last
        ' period's end date; any time of day on that last date still counts.
        If afvoerDatum IsNot Nothing _
            AndAlso afvoerDatum < (AT(AT.Length - 1).EindDatum.Date.AddDays(1)) Then

            Dim teAfschrijvenRegelNum As Integer = 0

            'zoek de periode waarin de afvoerdatum valt

            For i As Integer = 1 To AT.Length - 1
                ' The search leaves the last period selected when the date lies in none of the
                ' periods, for instance before period 1 starts.
                teAfschrijvenRegelNum = i
                If (afvoerDatum >= AT(i).StartDatum) AndAlso (afvoerDatum <= AT(i).EindDatum) Then
                    Exit For
                End If
            Next


            If teAfschrijvenRegelNum > AT.Length - 1 Then
                Dim aantalRijen As Integer = AT.Length
                ReDim Preserve AT(teAfschrijvenRegelNum)

                For n As Integer = aantalRijen To teAfschrijvenRegelNum
                    AT(n) = New afschrijfRegel(n)
                    AT(n).StartDatum = AddPerioden(startDatum, n - 1)
                    AT(n).EindDatum = AddPerioden(startDatum, n).AddDays(-1)
                    AT(n).BedragAanschafBE = 0
                    AT(n).BedragAanschafFisc = 0
                    AT(n).BedragBE = 0
                    AT(n).BedragFisc = 0
                    AT(n).BedragVerkoop = 0
                    AT(n).BedragWinstBE = 0
                    AT(n).BedragWinstFisc = 0
                    AT(n).BoekwaardeEindBE = AT(n - 1).BoekwaardeEindBE
                    AT(n).BoekwaardeEindFisc = AT(n - 1).BoekwaardeEindFisc
                    AT(n).BoekwaardeStartBE = AT(n - 1).BoekwaardeEindBE
                    AT(n).BoekwaardeStartFisc = AT(n - 1).BoekwaardeEindFisc
                    AT(n).CumBedragBE = AT(n - 1).CumBedragBE
                    AT(n).CumBedragFisc = AT(n - 1).CumBedragFisc
                    AT(n).Restwaarde = AT(n - 1).Restwaarde
                    AT(n).RestwaardeFisc = AT(n - 1).RestwaardeFisc
                Next
            End If

            'als maxLengteBE <= TeAfschrijvenrij maxLengte
            '=> is in zelfde jaar => == alles afschrijven tm maxlength

            If maxLengteBE < teAfschrijvenRegelNum Then
                For i As Integer = 1 To periodes + 1
                    AT(i).laatstePeriodeBE = teAfschrijvenRegelNum
                Next
            End If


            If maxLengteFisc < teAfschrijvenRegelNum Then
                For i As Integer = 1 To periodes + 1
                    AT(i).laatstePeriodeFisc = teAfschrijvenRegelNum
                Next
            End If

            ' Compares the days up to the disposal date within its period, minus one, with the
            ' period's total days. Example: a 365-day period and 91 returned give 90, so a
            ' write-off of 1200 becomes 1200 / 365 * 90, about 295.89.
            Dim daysInPeriod As Integer = GetDaysTillDateInPeriod(afvoerDatum.Value) - 1
            Dim daysTotal As Integer = GetTotalDaysOfPeriod(afvoerDatum.Value)

            ' The sale amount and both gains from the asset row are booked on the disposal period,
            ' which is marked Verkocht.
            AT(teAfschrijvenRegelNum).BedragVerkoop = drTallano.ValueOf(Of Double)("VerkoopBedrag", 0.0)
            AT(teAfschrijvenRegelNum).BedragWinstBE = drTallano.ValueOf(Of Double)("Boekwinst", 0.0)
            AT(teAfschrijvenRegelNum).BedragWinstFisc = drTallano.ValueOf(Of Double)("BoekwinstFiscaal", 0.0)

            AT(teAfschrijvenRegelNum).Verkocht = True

            ' Only a period that still depreciates is prorated. Its book value and residual are
            ' set to 0 either way.
            If maxLengteBE >= teAfschrijvenRegelNum Then
                'BE gemeten tm verkoopdatum
                AT(teAfschrijvenRegelNum).BedragBE = (AT(teAfschrijvenRegelNum).BedragBE / daysTotal) * daysInPeriod
                AT(teAfschrijvenRegelNum).CumBedragBE = AT(teAfschrijvenRegelNum - 1).CumBedragBE + AT(teAfschrijvenRegelNum).BedragBE
            End If

            'Boekwaarde = 0
            AT(teAfschrijvenRegelNum).BoekwaardeEindBE = 0

            'restwaarde => 0 zodat bij nuljaarsafschrijving rest = 0
            AT(teAfschrijvenRegelNum).Restwaarde = 0

            ' Fiscal proration follows the same rule, using BedragFisc.
            If maxLengteFisc >= teAfschrijvenRegelNum Then
                'fiscaal gemeten tm verkoopdatum
                AT(teAfschrijvenRegelNum).BedragFisc = (AT(teAfschrijvenRegelNum).BedragFisc / daysTotal) * daysInPeriod
                AT(teAfschrijvenRegelNum).CumBedragFisc = AT(teAfschrijvenRegelNum - 1).CumBedragFisc + AT(teAfschrijvenRegelNum).BedragFisc
            End If

            'boekwaarde => 0
            AT(teAfschrijvenRegelNum).BoekwaardeEindFisc = 0
            'restwaarde => 0
            AT(teAfschrijvenRegelNum).RestwaardeFisc = 0

            ' The note records afvoerReden and the sale amount in currency format.
            AT(teAfschrijvenRegelNum).Opmerking += String.Format("{0} - {1}", drTallano.ValueOf(Of String)("afvoerReden", CType(Nothing, String)), drTallano.ValueOf(Of Double)("VerkoopBedrag", 0.0).ToString("c"))

            ' Every period after disposal has zero book values, residuals and write-offs, and
            ' carries the cumulative totals forward unchanged.
            For i As Integer = teAfschrijvenRegelNum + 1 To AT.Length - 1
                'boekwaarde begin => 0
                AT(i).BoekwaardeStartBE = 0
                AT(i).BedragBE = 0
                'boekwaarde => 0
                AT(i).BoekwaardeEindBE = 0
                'restwaarde => 0
                AT(i).Restwaarde = 0
                AT(i).CumBedragBE = AT(i - 1).CumBedragBE
                'boekwaarde begin => 0
                AT(i).BoekwaardeStartFisc = 0
                AT(i).BedragFisc = 0
                'boekwaarde => 0
                AT(i).BoekwaardeEindFisc = 0
                'restwaarde => 0
                AT(i).RestwaardeFisc = 0
                AT(i).CumBedragFisc = AT(i - 1).CumBedragFisc
            Next
        End If

        '----------------------------------------------------
        'cum: controle tot de vaste periodelengte!!
        '----------------------------------------------------

        For i As Integer = 2 To AT.Length - 1
            ' Final cap from period 2 on. A write-off larger than the period's starting book value
            ' is cut to that value, the cumulative total is corrected by the difference, and the
            ' period ends at 0. Example: start 400, write-off 650 and cumulative 5650 give 400 and
            ' 5400. Period 1 is not checked.
            If AT(i).BedragBE > AT(i).BoekwaardeStartBE Then
                AT(i).CumBedragBE = Math.Round(AT(i).CumBedragBE - AT(i).BedragBE + AT(i).BoekwaardeStartBE, 2)
                AT(i).BedragBE = AT(i).BoekwaardeStartBE
                AT(i).BoekwaardeEindBE = AT(i).BoekwaardeStartBE - AT(i).BedragBE
            End If

            ' Same cap on the fiscal side.
            If AT(i).BedragFisc > AT(i).BoekwaardeStartFisc Then
                AT(i).CumBedragFisc = Math.Round(AT(i).CumBedragFisc - AT(i).BedragFisc + AT(i).BoekwaardeStartFisc, 2)
                AT(i).BedragFisc = AT(i).BoekwaardeStartFisc
                AT(i).BoekwaardeEindFisc = AT(i).BoekwaardeStartFisc - AT(i).BedragFisc
            End If
        Next i


        '-------------------
        Return AT
    End Function


#End Region

End Module
