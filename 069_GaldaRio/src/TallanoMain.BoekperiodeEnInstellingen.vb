' Closes booking periods and holds the module-wide settings that the rest of the program reads.
' Boekperiode parses pBoekperiode and loads the period's new assets, disposed assets,
' still-depreciating assets and value changes through Conn1. It totals them per subgroup and
' appends one PeriodeBoeking row per subgroup. Each row's running totals continue the previous
' period's row, or start from prior-year figures from CalcAWTBJ and CalcCUHM; the routine then
' advances pBoekperiode and stores it in Algemeen. pPeriode and pBoekperiode must be set before
' Boekperiode runs, and pGroep must already hold the tables that AddSelectie and AddVerzekeraar
' reload after inserting. The remaining helpers read an executable path and version from the
' registry, find or create a per-year depreciation row, and spread Vervroegd amounts over periods.
Partial Module TallanoMain

    Public Sub Boekperiode()

        Dim nBjaar As Integer
        Dim nPer As Integer
        Dim cFrom As DateTime
        Dim cTo As DateTime
        Dim DS, dZoek As New DataSet
        Dim dA As OleDb.OleDbDataAdapter
        Dim cFD, cTD, iFilAct, cGrp As String
        Dim rZoek As DataRow
        Dim cG, cB, cSql, cSG As String
        Dim nInv, nAWD, nCAO, nHER, nAFS, nCUM, nHOK, nTINV, nTAWD, nTHER, nTCAO, nTHOK, nAWTBJ, nCUHM, nHW, nFS As Double
        Dim iDV As DataRowView
        Dim cGrName As String
        Dim drAct As DataRow

        ' pBoekperiode must have the form "yyyy-pp" with a two-digit period, because the year and
        ' period are cut at fixed positions; for example "2023-03" gives year 2023 and period 3.
        nBjaar = Mid(pBoekperiode, 1, 4)
        nPer = Mid(pBoekperiode, 6, 2)
        ' The window runs from one day after the point nPer-1 periods past 1 January up to the
        ' point nPer periods past it. The queries below include both ends, so the end date of one
        ' period and the start date of the next never coincide.
        cFrom = AddPerioden(New DateTime(nBjaar, 1, 1), nPer - 1)                          ' is start vorige periode
        cFrom = cFrom.AddDays(1)                                                            ' is vandaag
        cTo = AddPerioden(New DateTime(nBjaar, 1, 1), nPer)                                 ' is start 
        ' The dates are written month-first because the SQL embeds them as #...# literals, which
        ' the OleDb Jet/Access dialect reads in US order regardless of the machine's locale.
        cFD = Format(cFrom, "MM/dd/yyyy")
        cTD = Format(cTo, "MM/dd/yyyy")
        dA = New OleDb.OleDbDataAdapter("SELECT * FROM Subgroep ORDER BY Groepcode,Subgroepcode", Conn1)  ' vul met alle subgroepen
        dA.Fill(DS, "Subgroep")
        ' This loads approved assets bought inside the window that were not yet disposed at its
        ' end (an asset with a disposal date after the window still counts).
        cSql = "SELECT * FROM Tallano WHERE Akkoord=True AND (Afgevoerd=False OR (Afgevoerd=True AND Afvoerdatum>#" & cTD & "#)) AND (Datumaanschaf >= #" & cFD & "#) AND (Datumaanschaf <= #" & cTD & "#)"
        dA = New OleDb.OleDbDataAdapter(cSql, Conn1)                                 ' nieuw aangeschaft
        dA.Fill(DS, "Nieuw")
        Dim x As Integer = DS.Tables("Nieuw").Rows.Count
        For Each rZoek In DS.Tables("Nieuw").Rows
            Dim y = CStr(rZoek("Datumaanschaf"))
        Next
        ' This loads assets disposed inside the window; unlike the other asset queries it does not
        ' check Akkoord.
        cSql = "SELECT * FROM Tallano WHERE Afgevoerd=True AND (Afvoerdatum >= #" & cFD & "#) AND (Afvoerdatum <= #" & cTD & "#)" ' afgevoerd dit jaar
        dA = New OleDb.OleDbDataAdapter(cSql, Conn1)
        dA.Fill(DS, "Afvoer")
        ' The join adds each mutation's group and subgroup codes, so the rows can be filtered per
        ' subgroup with the same filter string as the asset tables.
        cSql = "SELECT Mutatie.Bedrag,Tallano.Groepcode,Tallano.Subgroepcode FROM Mutatie INNER JOIN Tallano ON Mutatie.TallanoID=Tallano.TallanoID " &
                "WHERE (Mutatie.MutDat >= #" & cFD & "#) AND (Mutatie.MutDat <= #" & cTD & "#)"
        dA = New OleDb.OleDbDataAdapter(cSql, Conn1)
        dA.Fill(DS, "Mutatie")
        ' This loads approved assets still held at the window end, bought by that end, whose
        ' Einddatum reaches at least the window start: the assets that still depreciate in this
        ' period.
        cSql = "SELECT * FROM Tallano WHERE Akkoord=True AND (Afgevoerd=False OR (Afgevoerd=True AND Afvoerdatum>#" & cTD & "#)) AND Datumaanschaf <= #" & cTD & "# AND Einddatum >= #" & cFD & "#"
        dA = New OleDb.OleDbDataAdapter(cSql, Conn1)              ' nog te boeken
        dA.Fill(DS, "Tallano")
        ' en nu de subgroepen 
        ' we open de tabel periodeboeking en kijken of er een vorige periode is. Zo ja worden de gegevens daarvandaan gehaald
        ' als er geen vorige periode is worden de gegevens op 0 gesteld en aangemaakt
        If nPer > 1 Then
            ' The previous period's rows are loaded only from period 2 on. For period 1 the
            ' running totals are built from prior-year figures instead.
            cSql = "SELECT * FROM PeriodeBoeking WHERE Boekjaar=" & nBjaar & " AND Periode=" & nPer - 1
            Dim dA1 As New OleDb.OleDbDataAdapter(cSql, Conn1)
            dA1.Fill(dZoek, "Vorige")   ' eventueel
        End If
        cSql = "SELECT * FROM PeriodeBoeking WHERE Boekjaar=" & nBjaar & " AND Periode=" & nPer   ' kijk of we er al zijn voor deze periode
        dA = New OleDb.OleDbDataAdapter(cSql, Conn1)
        ' The command builder derives the INSERT from dA's SELECT on PeriodeBoeking, so dA must
        ' not be reassigned before the Update after the loop, or the new rows would go to the
        ' wrong table.
        Dim dZ As New OleDb.OleDbCommandBuilder(dA)
        dA.Fill(dZoek, "Periode")
        ' Every subgroup gets a row, even one with no activity, in which case all period amounts
        ' are zero.
        For Each dr As DataRow In DS.Tables("Subgroep").Rows
            cG = dr("Groepcode")                                                   '  hoofdgroep
            cSG = dr("SubGroepCode")                                               ' en subgroep
            ' The same filter string is applied to the Nieuw, Afvoer, Tallano and Mutatie views,
            ' because all four carry the Groepcode and Subgroepcode columns.
            iFilAct = "Groepcode='" & cG & "' AND Subgroepcode='" & cSG & "'"       ' filter voor subgroep
            DS.Tables("Nieuw").DefaultView.RowFilter = iFilAct
            nInv = 0
            nHER = 0
            Dim nCount As Integer = DS.Tables("Nieuw").DefaultView.Count
            For Each iDV In DS.Tables("Nieuw").DefaultView            '  nieuw aangeschaft dit jaar
                Dim test = CStr(iDV("ActivaiD"))
                ' Investment counts cost net of the initial write-off; for example, Aanschafwaarde
                ' 1000 with InitAfschrijving 200 adds 800.
                nInv = nInv + (iDV("Aanschafwaarde") - iDV("InitAfschrijving"))
                nHER = nHER + iDV("Herinvestering")
            Next
            DS.Tables("Afvoer").DefaultView.RowFilter = iFilAct       ' afgevoerd dit jaar tot nu toe
            nAWD = 0
            nHW = 0
            nFS = 0
            For Each iDV In DS.Tables("Afvoer").DefaultView
                nAWD = nAWD + (iDV("Aanschafwaarde") - iDV("InitAfschrijving"))                  ' aanschafwaarde
                drAct = iDV.Row
                ' The book values at the window end are summed here, so that nCAO below becomes
                ' the depreciation already taken on the disposed assets; for example, net cost 800
                ' minus book value 300 gives 500.
                nHW = nHW + BoekWaarde(drAct, cTo, False, False, False)                       ' boekwaarde per einde periode 
                nFS = nFS + iDV("HerBedrag")
            Next
            nCAO = nAWD - nHW                                                           ' cumulatieve afschrijving afgevoerde tallano
            DS.Tables("Tallano").DefaultView.RowFilter = iFilAct                         ' nog te boeken tallano
            nAFS = 0
            nHW = 0
            nCUM = 0
            For Each iDV In DS.Tables("Tallano").DefaultView                             '  van nog te boeken tallano
                drAct = iDV.Row
                ' nHW is overwritten for each asset, not summed. afschrijvingBE is read straight
                ' after each BoekWaarde call and added per asset, so the call must stay before
                ' that read.
                nHW = BoekWaarde(drAct, cFrom, False, False, False)                     ' boekwaarde
                nAFS = nAFS + afschrijvingBE                                            '   afschrijving dit boekjaar
                ' Per asset this adds the depreciation taken before the window start: net cost
                ' minus the book value at cFrom.
                nCUM = nCUM + (iDV("Aanschafwaarde") - iDV("InitAfschrijving") - nHW)
            Next
            ' This adds the period's depreciation to the earlier depreciation; for example, 800
            ' net cost minus 500 start value gives 300, and 50 for this period makes nCUM 350.
            nCUM = nCUM + nAFS                                                          ' dit is wat je eigenlijk expres niet wilt...
            DS.Tables("Mutatie").DefaultView.RowFilter = iFilAct
            nHOK = 0
            For Each iDV In DS.Tables("Mutatie").DefaultView                            '  alle mutaties
                nHOK = nHOK + iDV("Bedrag")                                             ' waardevermeerderingen
            Next
            ' maak nu een nieuwe rij aan 
            drAct = dZoek.Tables("Periode").NewRow()
            drAct("Groep") = cG
            drAct("Subgroep") = cSG
            drAct("Boekjaar") = nBjaar
            drAct("Periode") = nPer
            drAct("INVBJ") = nInv
            drAct("AWDES") = nAWD
            drAct("CADES") = nCAO
            drAct("HERIN") = nHER
            drAct("AFSBJ") = nAFS
            drAct("CUMAFS") = nCUM
            drAct("HMBJ") = nHOK
            drAct("TINVBJ") = 0
            drAct("TAWDES") = 0
            drAct("THERIN") = 0
            drAct("TCADES") = 0
            drAct("THMBJ") = 0
            drAct("AWTBJ") = 0
            drAct("CUHM") = 0
            ' In the first period the running totals equal the period amounts, and AWTBJ and CUHM
            ' are computed as at the end of the previous year.
            If nPer = 1 Then                                                            ' er is geen vorige
                drAct("TINVBJ") = nInv
                drAct("TAWDES") = nAWD
                drAct("THERIN") = nHER
                drAct("TCADES") = nCAO
                drAct("THMBJ") = nHOK
                drAct("AWTBJ") = CalcAWTBJ(cG, cSG, nBjaar - 1)
                drAct("CUHM") = CalcCUHM(cG, cSG, nBjaar - 1)
            Else
                If Not (dZoek.Tables("Vorige")) Is Nothing Then                                 ' is er een vorige?
                    ' The PeriodeBoeking columns are named Groep and SubGroep, not the Groepcode
                    ' and Subgroepcode used in the asset tables.
                    iFilAct = "Groep = '" & cG & "' AND SubGroep='" & cSG & "'"
                    dZoek.Tables("Vorige").DefaultView.RowFilter = iFilAct
                    For Each iDV In dZoek.Tables("Vorige").DefaultView
                        ' Only the first matching earlier row is used, because of the Exit For.
                        ' Totals accumulate, for example a previous TINVBJ of 1200 plus nInv 300
                        ' gives 1500. AWTBJ and CUHM are carried over unchanged. If no row
                        ' matches, the loop does not run and the totals keep the zeros set above.
                        drAct("TINVBJ") = iDV("TINVBJ") + nInv                                  ' is dat van deze routine. Periode is daar maar 1
                        drAct("TAWDES") = iDV("TAWDES") + nAWD
                        drAct("AWTBJ") = iDV("AWTBJ")                                           '  die kunnen bij aanvullen weer veranderen.....
                        drAct("THERIN") = iDV("THERIN") + nHER
                        drAct("TCADES") = iDV("TCADES") + nCAO
                        drAct("THMBJ") = iDV("THMBJ") + nHOK
                        drAct("CUHM") = iDV("CUHM")
                        Exit For
                    Next
                Else
                    ' With no previous-period table, the row is started the same way as in period
                    ' 1.
                    drAct("TINVBJ") = nInv
                    drAct("TAWDES") = nAWD
                    drAct("THERIN") = nHER
                    drAct("TCADES") = nCAO
                    drAct("THMBJ") = nHOK
                    drAct("AWTBJ") = CalcAWTBJ(cG, cSG, nBjaar - 1)
                    drAct("CUHM") = CalcCUHM(cG, cSG, nBjaar - 1)

                End If
            End If
            dZoek.Tables("Periode").Rows.Add(drAct)
        Next
        Try
            ' If saving fails, the error is shown and the booking period is not advanced.
            dA.Update(dZoek, "Periode")
        Catch ex As Exception
            Boodschap.Show(ex.ToString)
            Exit Sub
        End Try
        ' After the last period of the year the period wraps to 1 of the next year; with pPeriode
        ' 12, "2023-12" becomes "2024-01".
        nPer = nPer + 1   ' verhoog de periode
        If nPer > pPeriode Then
            nPer = 1
            nBjaar = nBjaar + 1
        End If
        ' Zero-padding keeps the "yyyy-pp" layout, so the fixed-position parsing at the start of
        ' Boekperiode still works next time.
        If nPer < 10 Then
            pBoekperiode = nBjaar & "-0" & nPer
        Else
            pBoekperiode = nBjaar & "-" & nPer
        End If
        ' The new period is written to the Algemeen row with ID 2. The connection is opened
        ' explicitly and closed in Finally, even when the update throws.
        Dim dC As New OleDb.OleDbCommand("UPDATE Algemeen SET BoekPeriode=? WHERE ID=2", Conn1)
        dC.Parameters.AddWithValue("BoekPeriode", pBoekperiode)
        Conn1.Open()
        Try
            dC.ExecuteNonQuery()
        Finally
            Conn1.Close()
        End Try
    End Sub

    Private Function CalcAWTBJ(cGroep As String, cSub As String, nJaar As Integer) As Double

        ' The query returns all groups, and the filtering to one group and subgroup happens in the
        ' loop. The cut-off is 31 December of nJaar: assets bought by then and not disposed by
        ' then count.
        Dim cSql = "SELECT * FROM Tallano WHERE Akkoord=True AND (Afgevoerd=False OR (Afgevoerd=True AND Afvoerdatum>#12/31/" & nJaar & "#)) AND Datumaanschaf<= #12/31/" & nJaar & "#"
        Dim dA As New OleDb.OleDbDataAdapter(cSql, Conn1)
        Dim DT As New DataTable
        Dim drD As DataRow
        Dim nTot As Double = 0
        Try
            dA.Fill(DT)
        Catch ex As Exception
            ' If the fill fails, the message is shown and the loop sums whatever rows were loaded,
            ' which gives 0 when none were.
            Boodschap.Show(ex.ToString)
        End Try
        For Each drD In DT.Rows
            ' The sum is net cost (Aanschafwaarde minus InitAfschrijving), matching how the period
            ' investment is measured in Boekperiode.
            If drD("groepcode") = cGroep And drD("Subgroepcode") = cSub Then
                nTot = nTot + (drD("Aanschafwaarde") - drD("InitAfschrijving"))
            End If
        Next
        dA.Dispose()
        Return nTot
    End Function

    Private Function CalcCUHM(cGroep As String, cSub As String, nJaar As Integer) As Double

        ' This sums all mutation amounts dated up to 31 December of nJaar for approved assets
        ' still held at that date, so the value changes of disposed assets drop out.
        Dim cSql = "SELECT Mutatie.Bedrag,Tallano.Groepcode,Tallano.Subgroepcode FROM Mutatie INNER JOIN Tallano ON Mutatie.TallanoID=Tallano.TallanoID " &
                  "WHERE (Mutatie.MutDat <= #12/31/" & nJaar & "#) AND Tallano.Akkoord=True AND (Tallano.Afgevoerd=False OR (Tallano.Afgevoerd = true AND Afvoerdatum>#12/31/" & nJaar & "#))"
        Dim dA As New OleDb.OleDbDataAdapter(cSql, Conn1)
        Dim DT As New DataTable
        Dim drD As DataRow
        Dim nTot As Double = 0
        Try
            dA.Fill(DT)
        Catch ex As Exception
            Boodschap.Show(ex.ToString)
        End Try
        For Each drD In DT.Rows
            If drD("groepcode") = cGroep And drD("Subgroepcode") = cSub Then
                nTot = nTot + drD("Bedrag")
            End If
        Next
        Return nTot
    End Function

    Public Function FillDSAss1() As Verzekering
        ' The shared DS_Ass1 is cleared and refilled on each call. DA1 is reused for three fills
        ' and ends up holding the SubGroep adapter.
        DS_Ass1.Clear()
        ' Only assets with a non-empty VerzekerMij are loaded, sorted by the date they entered
        ' use, with the group and subgroup names joined in.
        DA1 = New OleDb.OleDbDataAdapter("Select tallano.*, Groep.Groep as Groep, SubGroep.SubGroep as SubGroep from Tallano, groep, subgroep where groep.groepcode = tallano.groepcode and subgroep.subgroepcode = tallano.subgroepcode and  VerzekerMij <> '' order by Datumingebruik", Conn1)
        DA1.Fill(DS_Ass1, "Tallano")
        DA1 = New OleDb.OleDbDataAdapter("Select * from Groep", Conn1)
        DA1.Fill(DS_Ass1, "Groep")
        DA1 = New OleDb.OleDbDataAdapter("Select * from SubGroep", Conn1)
        DA1.Fill(DS_Ass1, "SubGroep")
        Return DS_Ass1
    End Function

    Public Property pLicentie As String
        Get
            Return mLicentie
        End Get
        Set(value As String)
            mLicentie = value
        End Set
    End Property

    Public Property pDemo As Boolean
        Get
            Return mDemo
        End Get
        Set(value As Boolean)
            mDemo = value
        End Set
    End Property

    Public Property pInitI As Boolean
        Get
            Return mInitI
        End Get
        Set(value As Boolean)
            mInitI = value
        End Set
    End Property

    Public Property pInitG As Boolean
        Get
            Return mInitG
        End Get
        Set(value As Boolean)
            mInitG = value
        End Set
    End Property

    Public Property pAfwijking As Boolean
        Get
            Return mAfwijking
        End Get
        Set(value As Boolean)
            mAfwijking = value
        End Set
    End Property

    Public Property pMelding As Boolean
        Get
            Return mMelding
        End Get
        Set(value As Boolean)
            mMelding = value
        End Set
    End Property

    Public Property pVA As Boolean
        Get
            Return mVA
        End Get
        Set(value As Boolean)
            mVA = value
        End Set
    End Property

    Public Property pBoekjaar As Boolean
        Get
            Return mBoekjaar
        End Get
        Set(value As Boolean)
            mBoekjaar = value
        End Set
    End Property

    Public Property pBoekBegin As String
        Get
            Return mBoekBegin
        End Get
        Set(value As String)
            mBoekBegin = value
        End Set
    End Property

    Public Property pBoekEind As String
        Get
            Return mBoekEind
        End Get
        Set(value As String)
            mBoekEind = value
        End Set
    End Property

    Public Property pGroep As DataSet
        Get
            Return mGroep
        End Get
        Set(value As DataSet)
            mGroep = value
        End Set
    End Property

    Public Property pMaxBedrag As String
        Get
            Return mMaxBedrag
        End Get
        Set(value As String)
            mMaxBedrag = value
        End Set
    End Property


    Public Property pTest As DataSet
        Get
            Return mTest
        End Get
        Set(value As DataSet)
            mTest = value
        End Set
    End Property

    Public Property pSubDir As String
        Get
            Return mSubDir
        End Get
        Set(value As String)
            mSubDir = value
        End Set
    End Property

    Public Property pSelDir As String
        Get
            Return mSelDir
        End Get
        Set(value As String)
            mSelDir = value
        End Set
    End Property

    Public Property pBedrijf As String
        Get
            Return mBedrijf
        End Get
        Set(value As String)
            mBedrijf = value
        End Set
    End Property

    Public Property pRelatie As String
        Get
            Return mRelatie
        End Get
        Set(value As String)
            mRelatie = value
        End Set
    End Property

    Public Property pMethode As String
        Get
            Return mMethode
        End Get
        Set(value As String)
            mMethode = value
        End Set
    End Property

    ''' <summary>
    ''' pPeriode is the number of periods in a booking year. Boekperiode wraps after it, and
    ''' SetPeriodeBedragenVervroegd divides full years by it, so it must be at least 1.
    ''' </summary>
    Public Property pPeriode As Integer
        Get
            Return mPeriode
        End Get
        Set(value As Integer)
            mPeriode = value
        End Set
    End Property

    Public Property pCalc As String
        Get
            Return mCalc
        End Get
        Set(value As String)
            mCalc = value
        End Set
    End Property

    Public Property pGroepeer As String
        Get
            Return mGroepeer
        End Get
        Set(value As String)
            mGroepeer = value
        End Set
    End Property

    Public Property pAfrond As String
        Get
            Return mAfrond
        End Get
        Set(value As String)
            mAfrond = value
        End Set
    End Property

    Public Property pFormaat As String
        Get
            Return mFormaat
        End Get
        Set(value As String)
            mFormaat = value
        End Set
    End Property

    Public Property pPass As String
        Get
            Return mPass
        End Get
        Set(value As String)
            mPass = value
        End Set
    End Property

    Public Property pBoekperiode As String
        Get
            Return mBoekperiode
        End Get
        Set(value As String)
            ' Nothing is stored as an empty string. Boekperiode still needs the "yyyy-pp" form,
            ' because converting an empty year part to Integer throws.
            mBoekperiode = If(value, "")
        End Set
    End Property

    Public Property pOK As Boolean
        Get
            Return mOK
        End Get
        Set(value As Boolean)
            mOK = value
        End Set
    End Property

    ' Function to add a Selectie Record
    Public Sub AddSelectie(cSelectie As String)
        ' The code is passed as a parameter. On failure the connection is closed and the error
        ' rethrown; on success pGroep's Selectie table is reloaded so that bound lists show the
        ' new code.
        Dim cSql As String = "INSERT INTO Selectie (Selectiecode) VALUES (?)"
        Dim dC As New OleDb.OleDbCommand(cSql, Conn1)
        dC.Parameters.AddWithValue("Selectiecode", cSelectie)
        Conn1.Open()
        Try
            dC.ExecuteNonQuery()
        Catch
            Conn1.Close()
            Throw
        End Try
        ' pGroep must already contain a Selectie table, otherwise this Clear fails after the
        ' insert has been committed.
        pGroep.Tables("Selectie").Clear()
        Dim dA1 As New OleDb.OleDbDataAdapter("SELECT * FROM Selectie ORDER by Selectiecode", Conn1)
        dA1.Fill(pGroep, "Selectie")
        Conn1.Close()
    End Sub

    Public Sub AddVerzekeraar(cVerzeker As String)
        ' This follows the same pattern as AddSelectie: a parameterised insert, close and rethrow
        ' on failure, then reloading pGroep's Verzekermij table while the connection is still
        ' open.
        Dim cSql As String = "INSERT INTO Verzekermij (Verzekeraar) VALUES (?)"
        Dim dC As New OleDb.OleDbCommand(cSql, Conn1)
        dC.Parameters.AddWithValue("Verzekeraar", cVerzeker)
        Conn1.Open()
        Try
            dC.ExecuteNonQuery()
        Catch
            Conn1.Close()
            Throw
        End Try
        pGroep.Tables("Verzekermij").Clear()
        Dim dA1 As New OleDb.OleDbDataAdapter("SELECT * FROM Verzekermij ORDER by Verzekeraar", Conn1)
        dA1.Fill(pGroep, "Verzekermij")
        Conn1.Close()
    End Sub

    Public Function GetOfficeComponentPath(ByVal OfficeComponent As OfficeComponents) As String
        ' The default value under App Paths\<exe> holds the full executable path. The current
        ' user's hive is tried first, then the machine hive, and an empty string is returned when
        ' neither has it or when the component is not one of the four cases.
        Dim ProgName As String = "Software\Microsoft\Windows\CurrentVersion\App Paths"
        Dim OfficeProg As String = String.Empty
        Dim ExecName As String = String.Empty
        Select Case OfficeComponent
            Case OfficeComponents.Word : ExecName = "winword.exe"
            Case OfficeComponents.Excel : ExecName = "excel.exe"
            Case OfficeComponents.PowerPoint : ExecName = "powerpnt.exe"
            Case OfficeComponents.Outlook : ExecName = "outlook.exe"
        End Select

        Dim RegKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
        Try
            RegKey = RegKey.OpenSubKey(ProgName & "\" & ExecName, False)
            If RegKey IsNot Nothing Then OfficeProg = RegKey.GetValue(String.Empty).ToString
        Catch ex As Exception
        End Try

        ' The current-user key is closed before RegKey is switched to the machine hive. Exceptions
        ' above are swallowed, so a missing or unreadable key just leaves OfficeProg empty.
        If RegKey IsNot Nothing Then RegKey.Close()
        RegKey = Microsoft.Win32.Registry.LocalMachine

        If String.IsNullOrEmpty(OfficeProg) Then
            Try
                RegKey = RegKey.OpenSubKey(ProgName & "\" & ExecName, False)
                If RegKey IsNot Nothing Then OfficeProg = RegKey.GetValue(String.Empty).ToString
            Catch ex As Exception
            End Try
        End If
        If RegKey IsNot Nothing Then RegKey.Close()

        Return OfficeProg

    End Function

    ''' <summary>
    ''' This returns the executable's major file version, or 0 when the path is empty, the file does
    ''' not exist, or the version cannot be read.
    ''' </summary>
    Public Function GetOfficeVersion(OfficeComponent As OfficeComponents) As Integer
        Dim OfficeApp As String = GetOfficeComponentPath(OfficeComponent)
        Dim MajVer As Integer = 0
        If IO.File.Exists(OfficeApp) Then
            Try
                MajVer = FileVersionInfo.GetVersionInfo(OfficeApp).FileMajorPart
            Catch ex As Exception
            End Try
        End If

        Return MajVer

    End Function


    ''' <summary>
    ''' This returns the first row whose BoekJaar equals bj. Otherwise it appends a zero-filled row
    ''' for actId and bj to DT, which the caller still has to save. An empty table with the default
    ''' actId returns Nothing, and so does a failure in NewRow or Rows.Add.
    ''' </summary>
    Public Function GetAfschrijfRecord(DT As DataTable, ByVal bj As Integer, Optional ByVal actId As Integer = -1) As DataRow
        Dim DR As DataRow = Nothing
        Dim R As DataRow
        If DT.Rows.Count = 0 And actId = -1 Then Return Nothing

        For Each R In DT.Rows
            If R.Item("BoekJaar") = bj Then
                DR = R
                Exit For
            End If
        Next


        ' voeg een nieuwe record eventueel toe op basis van defaults
        If DR Is Nothing Then
            Dim DRF As DataRow = Nothing
            Try
                DRF = DT.NewRow()
            Catch ex As Exception
                Return Nothing
            End Try

            DRF("TallanoID") = actId
            DRF("BoekJaar") = bj
            DRF("Boekwaarde") = 0
            DRF("Afschrijving") = 0
            DRF("Fiscaal") = 0
            DRF("Standaard") = 0
            DRF("VA") = 0
            DRF("BoekwaardeFiscaal") = 0
            Try
                DT.Rows.Add(DRF)
            Catch ex As Exception
                Return Nothing
            End Try

            DR = DRF
        End If

        Return DR

    End Function

    Public Sub SetPeriodeBedragenVervroegd(TallanoID As String)
        Dim ctSEC As New System.Globalization.CultureInfo("en-US", True)

        ' Val followed by CLng reduces the id to a plain integer before it is embedded in the SQL
        ' text; for example "12abc" becomes "12" and a non-numeric value becomes "0".
        TallanoID = CLng(Val(TallanoID)).ToString()
        Dim DR As DataRow = GetRecord("SELECT * FROM Tallano WHERE TallanoID = " & TallanoID.ToString)
        Dim dtActiefBegin As Date = CDate(DR.Item("DatumIngebruik"))
        ' When no fiscal end date is set, the ordinary end date is used; the change is made on the
        ' row in memory.
        If IsDBNull(DR.Item("EindDatumFiscaal")) Then DR.Item("EindDatumFiscaal") = DR.Item("EindDatum")
        Dim dtActiefEindFiscaal As Date = CDate(DR.Item("EindDatumFiscaal"))

        Dim nJaarBegin As Integer = dtActiefBegin.Year
        Dim nPeriodeBegin As Integer = GetPeriodOfDate(dtActiefBegin)
        ' The start year is divided over the periods from the start period through the last
        ' period; for example, with 12 periods and a start in period 4 the divisor is 9.
        Dim nAantalPeriodenBegin As Integer = (pPeriode - nPeriodeBegin) + 1
        Dim nJaarEindFiscaal As Integer = dtActiefEindFiscaal.Year
        Dim nPeriodeEindFiscaal As Integer = GetPeriodOfDate(dtActiefEindFiscaal)


        ExecSQL("UPDATE Vervroegd SET PeriodeBedrag = (Bedrag / " & nAantalPeriodenBegin.ToString & ") WHERE TallanoID = " & TallanoID & " AND Jaar = " & nJaarBegin.ToString)


        ' Middle years exist only when at least one full year lies between the start and end
        ' years. Each of them is divided by pPeriode; for example, a start in 2022 and an end in
        ' 2025 updates 2023 and 2024.
        If nJaarEindFiscaal - nJaarBegin > 1 Then
            ExecSQL("UPDATE Vervroegd SET PeriodeBedrag = (Bedrag / " & pPeriode.ToString & ") WHERE TallanoID = " & TallanoID & " AND Jaar between " & (nJaarBegin + 1).ToString & " AND " & (nJaarEindFiscaal - 1).ToString)

        End If

        ' The end year is split over the periods up to the end date, counted from the start period
        ' when start and end fall in the same year; this update then runs last and replaces the
        ' amount set for the start year.
        ExecSQL("UPDATE Vervroegd SET PeriodeBedrag = (Bedrag / " & If(nJaarEindFiscaal = nJaarBegin, nPeriodeEindFiscaal - nPeriodeBegin + 1, nPeriodeEindFiscaal).ToString & ") WHERE TallanoID = " & TallanoID & " AND Jaar = " & nJaarEindFiscaal.ToString)

    End Sub


End Module
