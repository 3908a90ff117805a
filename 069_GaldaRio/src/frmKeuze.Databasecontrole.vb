' Handles the menu and button events of the choice form and brings the database schema up to date.
' Closing a period runs a fixed chain of checks first: rows not yet reviewed after conversion, a
' chosen period, the user's confirmation and a warning about rows not approved. The posting then
' runs on a worker thread while this thread pumps messages. checkDB reads the stored Versie from
' Algemeen and runs, in order, every upgrade step whose number is above it, writing the new number
' after each step. With force, steps 2 to 12 run again and the stored number is left unchanged.
Imports GaldaRio.TallanoMain
Imports System.Threading
Imports System.Data.OleDb

Partial Public Class frmKeuze
    Inherits System.Windows.Forms.Form

    '0 - start
    '3 - bestaand

    Private Sub rbBestaand_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBestaand.CheckedChanged
        ' Only the checked transition is handled, so unchecking leaves m_Keuze at 3 and the combo
        ' box enabled until another handler changes them.
        If rbBestaand.Checked Then
            m_Keuze = 3
            cboOBVBedrijf.Enabled = True
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CancelNew()
    End Sub

    Private Sub GaldaRioHelpToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GaldaRioHelpToolStripMenuItem.Click
        ' The file name is a web address rather than an executable, so this relies on shell
        ' execution to open it in the default browser.
        Dim p As New System.Diagnostics.Process
        p.StartInfo.FileName = "http://help.voorbeeldsoftware.example/BRANODEX-Tallano/introductie.html"
        p.Start()
    End Sub

    Private Sub OverGaldaRioToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OverGaldaRioToolStripMenuItem.Click
        Dim about As New frmAbout
        ' Show is modeless, so each click opens another independent about window.
        about.Show()
    End Sub

    Private Sub Menu1ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuActivum.Click
        ' Without a current relation the click does nothing; otherwise the new form gets the
        ' relation id before it is shown.
        If pRelatie <> "" Then
            Dim frm As New frmTallano
            With frm
                .pRelId = pRelatie
            End With
            frm.Show()
        End If
    End Sub

    Private Sub Menu2ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBoekingen.Click
        ' Any row still flagged as not converted blocks closing the period, and the count is shown
        ' in the message.
        Dim Aantal As Integer = GetValue("SELECT count(*) FROM Tallano WHERE geconverteerd = false", 0)

        If Aantal > 0 Then
            Boodschap.Show("Er zijn nog tallano (" & Aantal.ToString & ") die niet nagekeken zijn nadat de conversie heeft plaatsgevonden. Kijk deze na voordat u de periode afsluit.", "Conversie", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' With no period set, the user picks one in a dialog that writes pBoekperiode; if it is
        ' still empty afterwards, the close is abandoned.
        If pBoekperiode = "" Then
            Dim f As New frmInitBoekPer
            f.ShowDialog()
            If pBoekperiode = "" Then Exit Sub
        End If

        ' Any answer other than Yes abandons the close before anything is written.
        If Boodschap.Show("Weet u zeker dat u periode " & pBoekperiode & " wilt afsluiten?", "Afsluiten boekperiode", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        'Niet akkoord gemarkeerde tallano
        Dim NietGeaccordeerdA As New OleDbDataAdapter("SELECT code FROM Tallano WHERE Akkoord = False", Conn1)
        ' The adapter fills a DataSet only so its rows can be counted: one row per code whose
        ' Akkoord is False.
        Dim ds As New DataSet
        NietGeaccordeerdA.Fill(ds, "Tallano")
        Dim num_na As Integer = ds.Tables("Tallano").Rows.Count
        NietGeaccordeerdA.Dispose()

        If num_na > 0 Then
            Dim s As String
            s = "Er zijn nog " & num_na & " Tallano niet Akkoord." & vbNewLine & "Wilt u toch doorgaan? Tallano die niet Akkoord zijn, worden dan genegeerd!"
            ' Continuing is allowed, but per the message those rows are ignored by the posting.
            If Boodschap.Show(s, "Bevestiging niet geaccordeerde tallano", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        ' The period string is split by position: characters 1 to 4 give the year and character 6
        ' onward the period, so character 5 is skipped as a separator. For example "1234-05"
        ' yields 1234 and 5. A non-numeric part makes the implicit Integer conversion throw.
        Dim intBoekJaar As Integer = Mid(pBoekperiode, 1, 4)
        Dim intBkPer As Integer = Mid(pBoekperiode, 6)

        Dim dsPk As frmProgress = New frmProgress
        dsPk.Text = "Voortgang periodeboeken"
        dsPk.lblVoortgang.Text = "Periode " & pBoekperiode & " wordt geboekt. Even geduld a.u.b."
        dsPk.Show()
        ' The menu item is disabled because DoEvents below keeps processing clicks, and a second
        ' click would otherwise start another close while the first is running.
        mnuBoekingen.Enabled = False
        ' Boekperiode runs on its own thread while this loop pumps messages, so the progress form
        ' stays painted; the loop only ends when the thread finishes, so the code below always
        ' sees the posting completed.
        Dim oThread As New Threading.Thread(AddressOf Boekperiode)
        oThread.Start()
        While oThread.IsAlive
            Application.DoEvents()
        End While
        dsPk.Close()
        mnuBoekingen.Enabled = True
        ' The follow-up dialog receives the year and period parsed above, not the raw string.
        Dim bKprD As New frmBoekPeriode
        With bKprD
            .pBoekjaar = intBoekJaar
            .pBkPer = intBkPer
            .ShowDialog()
        End With
    End Sub

#Region "SQL-CheckData"

    Private Sub checkDB(Optional ByVal silent As Boolean = False, Optional ByVal force As Boolean = False)

        ' These statements run on every call; the return value of ExecSQL is ignored here, so
        ' adding a column that already exists does not stop the sequence.
        ExecSQL("ALTER TABLE Tallano ADD COLUMN BWInvoer Single")
        ExecSQL("ALTER TABLE Tallano ADD COLUMN BWDatum Date")
        ExecSQL("ALTER TABLE Tallano ADD BWJaarAf Single")
        ExecSQL("ALTER TABLE Tallano ADD COLUMN Fiscaal yesno")
        ExecSQL("ALTER TABLE Algemeen ADD COLUMN VA yesno")
        ExecSQL("ALTER TABLE Algemeen ADD COLUMN Versie integer")
        ExecSQL("ALTER TABLE Afschrijving ADD COLUMN VA double Default 0")
        ' A freshly added Versie column is null; setting it to 0 makes every upgrade step below
        ' apply to a new database.
        ExecSQL("UPDATE Algemeen set Versie = 0 where Versie is null")

        Dim versie = GetValue("select versie from Algemeen", 0)

        'Versie 1 (2009)
        If versie < 1 Then
            ' When not silent and the user answers No, End stops the whole application at once,
            ' before anything in step 1 is changed. Silent mode skips the question and converts.
            If Not silent AndAlso Boodschap.Show("Dit is de eerste keer dat deze administratie in de nieuwe BRANODEX-Activaversie wordt geladen. Er moeten wat conversies en herberekeningen worden uitgevoerd.Als dat goed is klik dan op <Ja>, zoniet kies dan voor <Nee>." & Environment.NewLine & "Wilt u doorgaan?", "BRANODEX-Tallano versie 2009 conversie.", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                End
            End If
            ExecSQL("UPDATE Algemeen set Afwijking = true")

            ExecSQL("ALTER TABLE Tallano ADD COLUMN PercentageFiscaal single")  'B&W55
            ExecSQL("ALTER TABLE Tallano ADD COLUMN PeriodesFiscaal integer") 'B&W55
            ExecSQL("ALTER TABLE Tallano ADD COLUMN WOZ double")                         'BWA13 wordt nu niet afgeschreven, maar heeft wel een WOZ-waarde
            ExecSQL("ALTER TABLE Tallano ADD COLUMN EigenGebruik yesno")
            ExecSQL("ALTER TABLE Tallano ADD COLUMN RestwaardeFiscaal double")

            ExecSQL("ALTER TABLE Tallano ADD COLUMN GebouwID varchar(5)")

            ExecSQL("ALTER TABLE Algemeen ADD COLUMN MaxBedrag double")
            ExecSQL("ALTER TABLE Afschrijving ADD COLUMN BoekWaardeFiscaal double")

            ' The new fiscal columns start as copies of the commercial percentage, periods and
            ' residual value, so both tracks begin equal.
            ExecSQL("UPDATE Tallano set PercentageFiscaal = Percentage")
            ExecSQL("UPDATE Tallano set PeriodesFiscaal = Periodes")
            ExecSQL("UPDATE Tallano set RestwaardeFiscaal = Restwaarde")
            ExecSQL("UPDATE Tallano set EigenGebruik = False")
            ' Assets not disposed of whose end date is after the cutoff lose their approval, so
            ' they must be approved again before a period can be closed without the warning.
            ExecSQL("UPDATE Tallano set Akkoord = False WHERE Afgevoerd = False AND EindDatum > #12/31/2007#")
            ExecSQL("UPDATE Tallano set WOZ = 0")

            ExecSQL("UPDATE Algemeen set MaxBedrag = 450")

            ' This step has no "Or force" in its condition, so forcing never reruns it. The stored
            ' version is only written when not forcing, a pattern every step below repeats.
            If Not force Then ExecSQL("UPDATE Algemeen set Versie = 1")

            Refresh()
            ' Each step that runs adds one, so the next step's condition also holds. With a stored
            ' version of 3, steps 1 to 3 are skipped and steps 4 to 12 run in turn.
            versie += 1
        End If

        'Versie 2 (2010)
        If versie < 2 Or force Then
            ExecSQL("ALTER TABLE Tallano ADD COLUMN EindDatumFiscaal date")       'BWA5
            ExecSQL("ALTER TABLE Tallano ADD COLUMN geconverteerd yesno")
            ExecSQL("UPDATE Tallano set geconverteerd = False where geconverteerd != True or geconverteerd is null")
            ' Null amounts are zeroed before HerberekenAlleAfschrijvingen runs, so the
            ' recalculation works on numbers instead of nulls.
            ExecSQL("UPDATE Afschrijving SET BoekWaardeFiscaal = 0 WHERE BoekWaardeFiscaal is null")               'BWA2
            ExecSQL("UPDATE Afschrijving SET VA = 0 WHERE VA is null")
            ExecSQL("UPDATE Afschrijving SET Fiscaal = 0 WHERE Fiscaal is null")
            ExecSQL("UPDATE Afschrijving SET Standaard = 0 WHERE Standaard is null")
            ExecSQL("UPDATE Afschrijving SET BoekWaarde = 0 WHERE BoekWaarde is null")
            ExecSQL("UPDATE Afschrijving SET Afschrijving = 0 WHERE Afschrijving is null")
            HerberekenAlleAfschrijvingen(silent)                                                                 'BWA2

            If Not force Then ExecSQL("UPDATE Algemeen set Versie = 2")

            versie += 1
        End If

        'Versie 3
        If versie < 3 Or force Then

            ' Rows with no code get their TallanoID as code, so every row has a code to show.
            ExecSQL("UPDATE Tallano SET Code = TallanoID WHERE Code is null or Code = ''")

            If Not force Then ExecSQL("UPDATE Algemeen set Versie = 3")

            versie += 1
        End If

        'Versie 4 (2011)
        If versie < 4 Or force Then
            ExecSQL("ALTER TABLE Tallano ADD COLUMN BoekWinstFiscaal double")
            If Not force Then ExecSQL("UPDATE Algemeen set Versie = 4")
            versie += 1
        End If

        'Versie < 5 (2012)
        If versie < 5 Or force Then
            ' The existing primary key is dropped and replaced by a composite key on group and
            ' subgroup code.
            ExecSQL("Alter Table Subgroep drop constraint PrimaryKey")
            ExecSQL("alter table Subgroep add constraint Subgroep_PK primary key clustered (Groepcode, Subgroepcode)")
            If Not force Then ExecSQL("UPDATE Algemeen set Versie = 5")
            versie += 1
        End If

        'Versie < 6 (2012)
        If versie < 6 Or force Then
            ExecSQL("ALTER TABLE Tallano ADD COLUMN EerstePeriodeBedrag double")
            ExecSQL("ALTER TABLE Tallano ADD COLUMN standaardPeriodeBedrag double")
            ExecSQL("ALTER TABLE Tallano ADD COLUMN EerstePeriodeBedragFiscaal double")
            ExecSQL("ALTER TABLE Tallano ADD COLUMN standaardPeriodeBedragFiscaal double")

            Dim dtTallano As New DataTable
            Dim dtMutaties As New DataTable
            Dim dtVervroegd As New DataTable

            pbHerbereken.Visible = True

            ' The progress maximum is the sum of the values GetData returns for the three lists,
            ' so one bar covers all three loops below.
            pbHerbereken.Maximum = GetData("SELECT DISTINCT TallanoID FROM Tallano", dtTallano)
            pbHerbereken.Maximum += GetData("SELECT DISTINCT MutID FROM Mutatie", dtMutaties)

            ' Early-depreciation totals per asset and year are copied from Afschrijving into
            ' Vervroegd before its distinct asset ids are read into dtVervroegd.
            ExecSQL("Insert into Vervroegd (TallanoID, Jaar, Bedrag ) SELECT TallanoID, BoekJaar, SUM( VA ) FROM Afschrijving WHERE VA > 0 GROUP BY TallanoID, BoekJaar")

            pbHerbereken.Maximum += GetData("SELECT DISTINCT TallanoID FROM Vervroegd", dtVervroegd)

            pbHerbereken.Value = 0

            ' Rows with method 3 get zero fiscal periods before their period amounts are
            ' recalculated.
            ExecSQL("UPDATE Tallano set PeriodesFiscaal = 0 WHERE Methode = 3")

            If dtTallano.Rows.Count > 0 Then
                For Each row As DataRow In dtTallano.Rows
                    pbHerbereken.Value += 1
                    SetPeriodeBedragen(row(0).ToString)
                Next
            End If

            ' The Mutatie columns are added after the asset loop and before the mutation loop, so
            ' they exist when SetPeriodeBedragenMutatie runs.
            ExecSQL("ALTER TABLE Mutatie ADD COLUMN EersteTallanoPeriode integer")
            ExecSQL("ALTER TABLE Mutatie ADD COLUMN EerstePeriodeBedrag double")
            ExecSQL("ALTER TABLE Mutatie ADD COLUMN standaardPeriodeBedrag double")
            ExecSQL("ALTER TABLE Mutatie ADD COLUMN EerstePeriodeBedragFiscaal double")
            ExecSQL("ALTER TABLE Mutatie ADD COLUMN standaardPeriodeBedragFiscaal double")

            If dtMutaties.Rows.Count > 0 Then
                For Each row As DataRow In dtMutaties.Rows
                    pbHerbereken.Value += 1
                    SetPeriodeBedragenMutatie(row(0).ToString)
                Next
            End If

            ' The asset ids were already read into dtVervroegd, so the loop further down still has
            ' its list after the table is dropped and recreated.
            ExecSQL("DROP Table Vervroegd")

            ' A negative result from ExecSQL means failure here. Exiting before Versie is set to 6
            ' leaves the stored version at 5, so step 6 runs again on the next check.
            If ExecSQL("CREATE TABLE Vervroegd ( TallanoID Integer not null, Jaar Integer not null, Bedrag Float not null, PeriodeBedrag float null)") < 0 Then
                MessageBox.Show("Er is een fout opgetreden bij het aanpassen van de DataBase-structuur (creer tabel Vervroegd). Neem contact op met Voorbeeld Software B.V.", "Aanpassen DB", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The composite key on asset and year allows at most one early-depreciation row per
            ' asset per year.
            If ExecSQL("alter table Vervroegd add constraint Vervroegd_PK primary key clustered (TallanoID, Jaar)") < 0 Then
                MessageBox.Show("Er is een fout opgetreden bij het aanpassen van de DataBase-structuur (creer primaire sleutel Vervroegd). Neem contact op met Voorbeeld Software B.V.", "Aanpassen DB", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If dtVervroegd.Rows.Count > 0 Then
                For Each row As DataRow In dtVervroegd.Rows
                    pbHerbereken.Value += 1
                    SetPeriodeBedragenVervroegd(row(0).ToString)
                Next
            End If

            pbHerbereken.Visible = False

            If Not force Then ExecSQL("UPDATE Algemeen set Versie = 6")

            versie += 1
        End If

        'Versie < 7 (2013)
        If versie < 7 Or force Then
            ' Nine SubGroep columns are widened to varchar(12); the statements are independent, so
            ' the order does not matter.
            ExecSQL("ALTER TABLE SubGroep ALTER COLUMN  AWTBJ varchar(12)")
            ExecSQL("ALTER TABLE SubGroep ALTER COLUMN INVBJ varchar(12)")
            ExecSQL("ALTER TABLE SubGroep ALTER COLUMN AWDES varchar(12)")
            ExecSQL("ALTER TABLE SubGroep ALTER COLUMN CADES varchar(12)")
            ExecSQL("ALTER TABLE SubGroep ALTER COLUMN HMBJ varchar(12)")
            ExecSQL("ALTER TABLE SubGroep ALTER COLUMN CUHM varchar(12)")
            ExecSQL("ALTER TABLE SubGroep ALTER COLUMN CUMAFS varchar(12)")
            ExecSQL("ALTER TABLE SubGroep ALTER COLUMN AFSBJ varchar(12)")
            ExecSQL("ALTER TABLE SubGroep ALTER COLUMN HERIN varchar(12)")
            If Not force Then ExecSQL("UPDATE Algemeen set Versie = 7")
            versie += 1
        End If

        'Versie < 8 (2013)
        If versie < 8 Or force Then
            ExecSQL("ALTER TABLE Mutatie ADD COLUMN BedrijfsEconomisch bit")
            ExecSQL("ALTER TABLE Mutatie ADD COLUMN Fiscaal bit")
            ' Existing mutations are marked as applying to both the commercial and the fiscal
            ' track.
            ExecSQL("UPDATE Mutatie set BedrijfsEconomisch = 1, Fiscaal = 1")
            If Not force Then ExecSQL("UPDATE Algemeen set Versie = 8")
            versie += 1
        End If

        'Versie < 9 (2013)
        If versie < 9 Or force Then
            ExecSQL("ALTER TABLE Mutatie ADD COLUMN WOZAanpassing bit")
            ' Existing mutations are marked as not being a WOZ adjustment.
            ExecSQL("UPDATE Mutatie set WOZAanpassing = 0")
            If Not force Then ExecSQL("UPDATE Algemeen set Versie = 9")
            versie += 1
        End If

        'Versie < 10 (2014)
        If versie < 10 Or force Then
            ExecSQL("ALTER TABLE Mutatie ADD COLUMN Eenmalig bit")
            ' Existing mutations are marked as not one-off.
            ExecSQL("UPDATE Mutatie set Eenmalig = 0")
            If Not force Then ExecSQL("UPDATE Algemeen set Versie = 10")
            versie += 1
        End If

        'Versie < 11 (2015)
        If versie < 11 Or force Then
            ExecSQL("ALTER TABLE Mutatie ADD COLUMN RestwaardeAanpassing bit")
            ' Existing mutations are marked as not a residual-value adjustment.
            ExecSQL("UPDATE Mutatie set RestwaardeAanpassing = 0")
            If Not force Then ExecSQL("UPDATE Algemeen set Versie = 11")

            versie += 1
        End If

        'Versie < 12 (2015)
        If versie < 12 Or force Then

            ' Step 12 repeats the recalculation of step 6 over all assets, mutations and
            ' early-depreciation rows, without changing the schema and reading Vervroegd as it
            ' stands now.
            Dim dtTallano As New DataTable
            Dim dtMutaties As New DataTable
            Dim dtVervroegd As New DataTable
            pbHerbereken.Visible = True
            pbHerbereken.Maximum = GetData("SELECT DISTINCT TallanoID FROM Tallano", dtTallano)
            pbHerbereken.Maximum += GetData("SELECT DISTINCT MutID FROM Mutatie", dtMutaties)
            pbHerbereken.Maximum += GetData("SELECT DISTINCT TallanoID FROM Vervroegd", dtVervroegd)

            pbHerbereken.Value = 0

            If dtTallano.Rows.Count > 0 Then
                For Each row As DataRow In dtTallano.Rows
                    pbHerbereken.Value += 1
                    SetPeriodeBedragen(row(0).ToString)
                Next
            End If

            If dtMutaties.Rows.Count > 0 Then
                For Each row As DataRow In dtMutaties.Rows
                    pbHerbereken.Value += 1
                    SetPeriodeBedragenMutatie(row(0).ToString)
                Next
            End If

            If dtVervroegd.Rows.Count > 0 Then
                For Each row As DataRow In dtVervroegd.Rows
                    pbHerbereken.Value += 1
                    SetPeriodeBedragenVervroegd(row(0).ToString)
                Next
            End If

            pbHerbereken.Visible = False

            ' This is the last step, so a normal run leaves the stored version at 12.
            If Not force Then ExecSQL("UPDATE Algemeen set Versie = 12")

            versie += 1
        End If

    End Sub

#End Region

End Class
