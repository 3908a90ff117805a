' Runs one-off database conversion steps that move a year-end job checklist from a wide table,
' with one set of columns per task, into normalized link and data tables, along with a few
' unrelated schema changes. The fill step links 88 fixed task names to form IDs 1, 2 and 3,
' looking up each task's ID by its name. The data step reads those links together with each task's
' original column name, so it needs the link rows to exist first. It then copies the matching
' column values of every tblGeleideJR row into tblGeleideJRData. The other steps prune orphaned
' and empty checklist data, add a type lookup for tblAandachtspunten, and swap tracking columns
' between two control tables, all through the connection passed in.
Imports EvvoZa.PR
Imports EvvoZa.PF
Imports EvvoZa.PC
Imports BRANODEX.File.DigiRecord
Imports BRANODEX.Domain.Entities
Imports BRANODEX.Domain.Services
Imports BRANODEX.File.Registration

Partial Public Class clsOnderhoud
    ''' <summary>
    ''' Inserts one tblGeleideJRFormulierenInhoud row per fixed task, pairing a form ID with the ID
    ''' of the tblGeleideJRWerkzaamheden row whose Werkzaamheid text equals the task name, so those
    ''' task rows must already exist with exactly these spellings.
    ''' </summary>
    Private Sub Conversie_v10_Vul_tblGeleideJRFormulierenInhoud(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        ' A modeless progress window stays open while the loop runs and is closed on both the
        ' success and the failure path.
        Dim Form As New frmMsgBox
        Form.txtProcedureInfo.Text = "Bezig met dataoverdracht tblGeleideJRFormulierenInhoud... een ogenblik geduld s.v.p."
        Form.txtMsg.Text = "Bezig met conversie..."
        Form.Show()

        Dim strWerkzaamheid As String = ""
        Dim intFormulierID As Int32 = 0
        Dim intWerkzaamheidID As Int32 = 0
        Try


            ' Each counter value maps to exactly one task: 1–23 go to form 1 (23 tasks), 24–58 to
            ' form 2 (35 tasks) and 59–88 to form 3 (30 tasks), giving 88 inserts per call.
            For intWerkzaamheidsteller As Int32 = 1 To 88
                If intWerkzaamheidsteller = 1 Then
                    strWerkzaamheid = "Aard opdracht"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 2 Then
                    strWerkzaamheid = "Voor akkoord vennoot"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 3 Then
                    strWerkzaamheid = "Voor akkoord medebeoordelaar"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 4 Then
                    strWerkzaamheid = "Problemen bij uitvoeren opdracht"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 5 Then
                    strWerkzaamheid = "Problemen bij presentatie"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 6 Then
                    strWerkzaamheid = "Problemen bij verklaring"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 7 Then
                    strWerkzaamheid = "Continuïteitsproblemen"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 8 Then
                    strWerkzaamheid = "Tweede lezing noodzakelijk"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 9 Then
                    strWerkzaamheid = "Verschillen van mening"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 10 Then
                    strWerkzaamheid = "Geen continuering volgend jaar"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 11 Then
                    strWerkzaamheid = "Plan van aanpak geparafeerd"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 12 Then
                    strWerkzaamheid = "Permanent dossier bijgewerkt"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 13 Then
                    strWerkzaamheid = "Werkzaamheden uitgevoerd"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 14 Then
                    strWerkzaamheid = "Werkzaamheden vastgelegd"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 15 Then
                    strWerkzaamheid = "Werkzaamheden beoordeeld"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 16 Then
                    strWerkzaamheid = "Alle problemen opgelost"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 17 Then
                    strWerkzaamheid = "Doelstelling bereikt"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 18 Then
                    strWerkzaamheid = "Bevindingen geëvalueerd"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 19 Then
                    strWerkzaamheid = "Onderzoek balans"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 20 Then
                    strWerkzaamheid = "Accountantsoordeel is onderbouwd"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 21 Then
                    strWerkzaamheid = "Tweede lezing plaatsgevonden"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 22 Then
                    strWerkzaamheid = "Aantekeningen overgebracht"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 23 Then
                    strWerkzaamheid = "Dossiers afgewerkt"
                    intFormulierID = 1
                ElseIf intWerkzaamheidsteller = 24 Then
                    ' Counter 24 is the first task of form 2; every branch from here through 58
                    ' sets intFormulierID to 2.
                    strWerkzaamheid = "Invoeren coderen kolommenbalans"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 25 Then
                    strWerkzaamheid = "Controleren brugstaten en aansluitingen"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 26 Then
                    strWerkzaamheid = "Nalezen aansluitingen"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 27 Then
                    strWerkzaamheid = "Corrigeren in concept"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 28 Then
                    strWerkzaamheid = "Fiscale juridische review"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 29 Then
                    strWerkzaamheid = "Dossier review"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 30 Then
                    strWerkzaamheid = "Concept rapport uitbrengen"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 31 Then
                    strWerkzaamheid = "Concept rapport bespreken"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 32 Then
                    strWerkzaamheid = "Corrigeren nav bespreking"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 33 Then
                    strWerkzaamheid = "Corrigeren in definitief rapport"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 34 Then
                    strWerkzaamheid = "Akkoord accountant met correctie"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 35 Then
                    strWerkzaamheid = "Rapport definitief"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 36 Then
                    strWerkzaamheid = "Notulen vaststellen jaarrekening"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 37 Then
                    strWerkzaamheid = "Pubs"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 38 Then
                    strWerkzaamheid = "Suppleties OB"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 39 Then
                    strWerkzaamheid = "Suppleties LB"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 40 Then
                    strWerkzaamheid = "IB"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 41 Then
                    strWerkzaamheid = "VPB"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 42 Then
                    strWerkzaamheid = "Controleren correcties"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 43 Then
                    strWerkzaamheid = "Akkoord accountant met correctie - afwerking"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 44 Then
                    strWerkzaamheid = "Meelezen definitief rapport"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 45 Then
                    strWerkzaamheid = "Rapport definitief uit - afwerking"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 46 Then
                    strWerkzaamheid = "Vrij veld 1"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 47 Then
                    strWerkzaamheid = "Vrij veld 2"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 48 Then
                    strWerkzaamheid = "Vrij veld 3"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 49 Then
                    strWerkzaamheid = "Exemplaren cliënt concept"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 50 Then
                    strWerkzaamheid = "Exemplaren cliënt definitief"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 51 Then
                    strWerkzaamheid = "Exemplaren bank concept"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 52 Then
                    strWerkzaamheid = "Exemplaren bank definitief"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 53 Then
                    strWerkzaamheid = "Exemplaren vrij concept"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 54 Then
                    strWerkzaamheid = "Exemplaren vrij definitief"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 55 Then
                    strWerkzaamheid = "Exemplaren vrij onderwerp"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 56 Then
                    strWerkzaamheid = "Exemplaren intern concept"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 57 Then
                    strWerkzaamheid = "Exemplaren intern definitief"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 58 Then
                    strWerkzaamheid = "Overall"
                    intFormulierID = 2
                ElseIf intWerkzaamheidsteller = 59 Then
                    strWerkzaamheid = "Cliënt getrouwd"
                    ' Counter 59 starts form 3, which runs through 88.
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 60 Then
                    strWerkzaamheid = "Testament opgesteld"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 61 Then
                    strWerkzaamheid = "Bedrijfsopvolging"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 62 Then
                    strWerkzaamheid = "Executeur aangesteld"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 63 Then
                    strWerkzaamheid = "Voorziening ondernemersrisico"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 64 Then
                    strWerkzaamheid = "Erfbelasting icm schenking aan kinderen"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 65 Then
                    strWerkzaamheid = "AOV afgesloten"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 66 Then
                    strWerkzaamheid = "Geshopt voor polis"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 67 Then
                    strWerkzaamheid = "Ziekteverzuimpolis afgesloten"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 68 Then
                    strWerkzaamheid = "Klant bekend met premieverhoging"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 69 Then
                    strWerkzaamheid = "Pensioenvoorzieningen getroffen"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 70 Then
                    strWerkzaamheid = "Doteren FOR"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 71 Then
                    strWerkzaamheid = "Depositogarantiestelsel overschreden"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 72 Then
                    strWerkzaamheid = "BV dividenduitkering"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 73 Then
                    strWerkzaamheid = "BV hoogte rekeningcourant DGA zorgelijk"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 74 Then
                    strWerkzaamheid = "VOF winstverdeling akkoord"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 75 Then
                    strWerkzaamheid = "Alle materiële vaste tallano op activalijst aanwezig"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 76 Then
                    strWerkzaamheid = "Onderneming afdoende verzekerd"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 77 Then
                    strWerkzaamheid = "Tips voor boekhouding"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 78 Then
                    strWerkzaamheid = "Tevredenheid met dienstverlening VDA"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 79 Then
                    strWerkzaamheid = "Huwelijkse voorwaarden"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 80 Then
                    strWerkzaamheid = "Pensioenpolis"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 81 Then
                    strWerkzaamheid = "AOVpolis"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 82 Then
                    strWerkzaamheid = "Testament"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 83 Then
                    strWerkzaamheid = "Opdrachtbevestiging"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 84 Then
                    strWerkzaamheid = "Identificatieformulier ingevuld"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 85 Then
                    strWerkzaamheid = "Rekening-courant overeenkomst DGA"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 86 Then
                    strWerkzaamheid = "Arbeidsovereenkomst DGA"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 87 Then
                    strWerkzaamheid = "Managementsovereenkomst"
                    intFormulierID = 3
                ElseIf intWerkzaamheidsteller = 88 Then
                    strWerkzaamheid = "Machtiging electronisch verzenden belastingen"
                    intFormulierID = 3
                End If

                ' The task ID is found by exact text match on Werkzaamheid, so the name strings
                ' above must match the stored text character for character, accents included.
                intWerkzaamheidID = CInt(PMdbConnClone1.GetValue("ID", "tblGeleideJRWerkzaamheden", "Werkzaamheid='" & strWerkzaamheid & "'"))

                ' Nothing checks for an existing pair before inserting, so each call adds another
                ' 88 rows.
                PMdbConnClone1.ExecSQL("INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID]) VALUES (" & intFormulierID & "," & intWerkzaamheidID & ")")
            Next
        Catch ex As System.Exception
            ' On any failure the window is closed, the error is shown, and the process is then
            ' killed, so no later conversion step runs after a failed fill.
            Form.Close()
            PMmisc.msgBoxError("Fout bij dataconversie naar tblGeleideJRFormulierenInhoud." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            System.Diagnostics.Process.GetCurrentProcess().Kill()
        End Try
        Form.Close()
    End Sub

    ''' <summary>
    ''' Copies per-job checklist values from the wide tblGeleideJR table into one tblGeleideJRData
    ''' row for each pair of form-content row and tblGeleideJR row. The columns to read are chosen
    ''' by the task's OorspronkelijkVeld name.
    ''' </summary>
    Private Sub Conversie_v10_Vul_tblGeleideJRDATA(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        ' Runs only while the wide table still has its original Aardopdracht column, which keeps
        ' the copy from running against an already converted schema.
        If PMdbConnClone1.ColumnExists("tblGeleideJR", "Aardopdracht") Then
            Dim strSQL As String = ""
            Dim strSQL1 As String = ""

            ' Only content rows whose task records an original field name take part. That name is
            ' the key for finding the source columns in tblGeleideJR.
            strSQL = " SELECT tblGeleideJRFormulierenInhoud.ID AS InhoudID, FormulierID, WerkzaamheidID, tblGeleideJRWerkzaamheden.OorspronkelijkVeld, tblGeleideJRWerkzaamheden.Werkzaamheid FROM ((tblGeleideJRFormulierenInhoud LEFT JOIN tblGeleideJRWerkzaamheden ON tblGeleideJRWerkzaamheden.ID=tblGeleideJRFormulierenInhoud.WerkzaamheidID) LEFT JOIN tblGeleideJRFormulieren ON tblGeleideJRFormulierenInhoud.FormulierID=tblGeleideJRFormulieren.ID) WHERE tblGeleideJRWerkzaamheden.OorspronkelijkVeld Is Not Null"
            strSQL1 = " SELECT * FROM tblGeleideJR"

            Try

                Dim dtFormulierInhoudLijst As New DataTable
                Dim dtTblGJR As New DataTable

                PMdbConnClone1.GetData(strSQL, dtFormulierInhoudLijst)
                PMdbConnClone1.GetData(strSQL1, dtTblGJR)

                ' With no tblGeleideJR rows there is nothing to copy, so the step ends before any
                ' insert.
                If dtTblGJR.Rows.Count = 0 Then
                    Exit Sub
                End If

                ' The nested loops form a cross product: for example, 60 content rows and 200 jobs
                ' give 12,000 inserts, one per pair, even when no column supplies a value.
                For Each drInhoud As DataRow In dtFormulierInhoudLijst.Rows
                    Dim strOorspronkelijkeVeldnaam As String = drInhoud("OorspronkelijkVeld").ToString
                    For Each drGeleideJR As DataRow In dtTblGJR.Rows
                        ' A fresh Hashtable per pair always holds InhoudID and GeleideJRID. The
                        ' value keys below are added only when a non-null source column is found.
                        Dim HashTabelInhoud As New Hashtable
                        With HashTabelInhoud
                            .Add("InhoudID", CInt(drInhoud("InhoudID")))
                            .Add("GeleideJRID", CInt(drGeleideJR("ID")))
                            For Each column As DataColumn In dtTblGJR.Columns
                                ' Matching is by substring, so every column whose name contains
                                ' the original field name is considered, not just the column with
                                ' that exact name.
                                If column.ColumnName.Contains(strOorspronkelijkeVeldnaam) Then
                                    ' The column named exactly like the original field supplies
                                    ' the text value. Columns that only contain the name are
                                    ' classified by their suffix or inner word in the fixed order
                                    ' below.
                                    If column.ColumnName = drInhoud("OorspronkelijkVeld").ToString Then
                                        If drGeleideJR(column.ColumnName) IsNot DBNull.Value Then
                                            .Add("Tekstwaarde", drGeleideJR(column.ColumnName).ToString)
                                        End If
                                    Else
                                        ' The tests run in order Tekst, JN, NVT, Gepland, Datum,
                                        ' Aantal, Ondertekening, Opmerkingen. The first test that
                                        ' finds a non-null value adds its key and jumps to the
                                        ' next column, so a column lands in at most one key.
                                        If column.ColumnName.EndsWith("Tekst") Then
                                            If drGeleideJR(column.ColumnName) IsNot DBNull.Value Then
                                                .Add("Tekstwaarde", drGeleideJR(column.ColumnName).ToString)
                                                ' Hashtable.Add throws on a key that is already
                                                ' present. If two columns feed the same key, for
                                                ' example the exact-name column and a …Tekst column
                                                ' both non-null, the exception reaches the outer
                                                ' handler and ends the copy.
                                                GoTo volgende
                                            End If
                                        End If
                                        If column.ColumnName.EndsWith("JN") Then
                                            If drGeleideJR(column.ColumnName) IsNot DBNull.Value Then
                                                .Add("JN", CBool(drGeleideJR(column.ColumnName)))
                                                GoTo volgende
                                            End If
                                        End If
                                        If column.ColumnName.EndsWith("NVT") Then
                                            If drGeleideJR(column.ColumnName) IsNot DBNull.Value Then
                                                ' Conversion or duplicate-key failures for NVT,
                                                ' DatumGereed and Ondertekening are swallowed and
                                                ' the key is left out. The other keys let their
                                                ' exceptions reach the outer handler.
                                                Try
                                                    .Add("NVT", CBool(drGeleideJR(column.ColumnName)))
                                                Catch ex As Exception

                                                End Try
                                                GoTo volgende
                                            End If
                                        End If
                                        ' Gepland is tested before the Datum suffix, so a column
                                        ' such as XGeplandDatum becomes DatumDeadline, while
                                        ' XDatum without Gepland becomes DatumGereed.
                                        If column.ColumnName.Contains("Gepland") Then
                                            If drGeleideJR(column.ColumnName) IsNot DBNull.Value Then
                                                .Add("DatumDeadline", CDate(drGeleideJR(column.ColumnName)))
                                                GoTo volgende
                                            End If
                                        End If
                                        If column.ColumnName.EndsWith("Datum") Then
                                            If drGeleideJR(column.ColumnName) IsNot DBNull.Value Then
                                                Try
                                                    .Add("DatumGereed", CDate(drGeleideJR(column.ColumnName)))
                                                Catch ex As Exception

                                                End Try
                                                GoTo volgende
                                            End If
                                        End If
                                        If column.ColumnName.Contains("Aantal") Then
                                            If drGeleideJR(column.ColumnName) IsNot DBNull.Value Then
                                                .Add("Aantal", CInt(drGeleideJR(column.ColumnName)))
                                                GoTo volgende
                                            End If
                                        End If
                                        If column.ColumnName.EndsWith("Ondertekening") Then
                                            If drGeleideJR(column.ColumnName) IsNot DBNull.Value Then
                                                Try
                                                    .Add("Ondertekening", CInt(drGeleideJR(column.ColumnName)))
                                                Catch ex As Exception

                                                End Try
                                                GoTo volgende
                                            End If
                                        End If
                                        If column.ColumnName.EndsWith("Opmerkingen") Then
                                            If drGeleideJR(column.ColumnName) IsNot DBNull.Value Then
                                                .Add("Opmerkingen", drGeleideJR(column.ColumnName).ToString)
                                            End If
                                        End If
                                    End If
                                End If
' Jump target that moves on to the next column once a value has been placed.
volgende:
                            Next
                        End With
                        ' The Hashtable keys are used as the tblGeleideJRData column names for the
                        ' insert.
                        PMdbConnClone1.InsertRecord("tblGeleideJRData", HashTabelInhoud)
                    Next
                Next
            Catch ex As Exception
                ' A failure here shows the error but does not stop the process. Rows inserted
                ' before the failure stay, and the remaining pairs are skipped.
                PMmisc.msgBoxError("Fout bij dataconversie naar tblGeleideJRData." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Adds a lookup table of attention-point types, links tblAandachtspunten to it through a new
    ''' TypeID column, and fills TypeID from the existing free-text type.
    ''' </summary>
    Public Sub AanpassenDataBase_Scripts_tblAandachtspunten_Typen_100305(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim strSQL As String = ""
        ' The whole block is guarded by the absence of the type table, so it runs once per
        ' database.
        If Not PMdbConnClone1.TableExists("tblAandachtspuntenTypen") Then

            'herstructurering database begint hier:
            strSQL = " CREATE TABLE [dbo].[tblAandachtspuntenTypen](" &
                    " [ID] [int] IDENTITY(1,1) NOT NULL," &
                    " [Type] [nvarchar](255) NULL" &
                    " CONSTRAINT [PK_tblAandachtspuntenTypen] PRIMARY KEY CLUSTERED " &
                    "( [ID] ASC )" &
                    " WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]" &
                    " ) ON [PRIMARY]"
            ' The type table must exist before the foreign key below can reference it. TypeID is
            ' nullable so that existing rows are valid before the backfill.
            PMdbConnClone1.ExecSQL(strSQL)

            ' The column is added before the index and the foreign key, because both refer to it.
            strSQL = " ALTER TABLE dbo.tblAandachtspunten ADD [TypeID] [Int] NULL"
            PMdbConnClone1.ExecSQL(strSQL)

            strSQL = "CREATE NONCLUSTERED INDEX [IX_tblAandachtspunten_TypeID] ON [dbo].[tblAandachtspunten] ( [TypeID] ASC )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, SORT_IN_TEMPDB = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]"
            PMdbConnClone1.ExecSQL(strSQL)

            ' WITH CHECK validates the existing rows, which is allowed here because every TypeID
            ' is still NULL at this point.
            strSQL = " ALTER TABLE [dbo].[tblAandachtspunten]  WITH CHECK ADD  CONSTRAINT [FK_tblAandachtspunten_tblAandachtspuntenTypen] FOREIGN KEY([TypeID]) REFERENCES [dbo].[tblAandachtspuntenTypen]([ID])"
            PMdbConnClone1.ExecSQL(strSQL)

            ' Each seed insert is guarded by IF NOT EXISTS, so every type name occurs at most
            ' once. That keeps the scalar subquery in the backfill from returning more than one
            ' row.
            strSQL = "IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Aantekening') INSERT tblAandachtspuntenTypen(Type) Values ('Aantekening')"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = "IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Algemeen') INSERT tblAandachtspuntenTypen(Type) Values ('Algemeen')"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = "IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Bedenkingen') INSERT tblAandachtspuntenTypen(Type) Values ('Bedenkingen')"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = "IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Bezwaar') INSERT tblAandachtspuntenTypen(Type) Values ('Bezwaar')"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = "IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Management letter') INSERT tblAandachtspuntenTypen(Type) Values ('Management letter')"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = "IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Onzekerheden') INSERT tblAandachtspuntenTypen(Type) Values ('Onzekerheden')"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = "IF NOT EXISTS (SELECT * FROM tblAandachtspuntenTypen WHERE Type = 'Volgend jaar') INSERT tblAandachtspuntenTypen(Type) Values ('Volgend jaar')"
            PMdbConnClone1.ExecSQL(strSQL)

            ' Each attention point gets the ID of the type whose name equals its [Soort
            ' Aantekening] text. Rows whose text matches none of the seven seeded names get NULL.
            strSQL = "UPDATE tblAandachtspunten SET TypeID=(SELECT ID FROM tblAandachtspuntenTypen WHERE Type=tblAandachtspunten.[Soort Aantekening])"
            PMdbConnClone1.ExecSQL(strSQL)

        End If
    End Sub

    ''' <summary>
    ''' Prunes checklist data that has no owner or no content, marks the remaining filled rows with
    ''' NVT=1, and removes form-content rows that have no sequence number. It runs without a guard,
    ''' and repeated runs find less to remove.
    ''' </summary>
    Public Sub WeggooienVervuiling_tbv_APJaarafwikkelingsRapportagesNieuweStijl_v10(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim strSQL As String = ""

        ' Child data rows are deleted before their parent rows. Once the parents are gone, this
        ' subquery could no longer find the orphaned GeleideJRID values.
        strSQL = "DELETE FROM tblGeleideJRData WHERE GeleideJRID In (SELECT ID FROM tblGeleideJR where RelatieID Is Null)"
        PMdbConnClone1.ExecSQL(strSQL)

        strSQL = "DELETE FROM tblGeleideJR where RelatieID Is Null"
        PMdbConnClone1.ExecSQL(strSQL)

        ' A row counts as empty when JN, remarks, document, deadline and completion date are all
        ' unset and NVT is 0. Tekstwaarde, Aantal and Ondertekening are not checked.
        strSQL = "DELETE FROM tblGeleideJRData WHERE JN is Null AND NVT=0 AND (Opmerkingen Is Null OR Opmerkingen='') AND (DocID Is Null OR DocID = 0) AND (DatumDeadline Is Null) AND (DatumGereed Is Null)"
        PMdbConnClone1.ExecSQL(strSQL)

        ' Any row still at NVT=0 that carries JN, remarks, a document or a date gets NVT=1. Rows
        ' whose NVT is NULL match neither this update nor the delete above, because NULL=0 is not
        ' true.
        strSQL = "UPDATE tblGeleideJRData SET NVT=1 WHERE (NVT=0) AND ((JN is Not Null) OR (Opmerkingen Is Not Null AND Opmerkingen<>'') OR (DocID Is Not Null AND DocID <> 0) OR (DatumDeadline Is Not Null) OR (DatumGereed Is Not Null))"
        PMdbConnClone1.ExecSQL(strSQL)

        ' Content rows without a VolgordeNr are removed. Data rows that point at them through
        ' InhoudID are not touched by this statement.
        strSQL = "DELETE FROM tblGeleideJRFormulierenInhoud WHERE VolgordeNr Is NULL"
        PMdbConnClone1.ExecSQL(strSQL)

    End Sub

    ''' <summary>
    ''' Removes three person columns from tblGeleideAccContrRubrieken and adds four Analysio
    ''' tracking columns to tblGeleideAccControle.
    ''' </summary>
    Public Sub Aanpassen_tblGeleideAccRubrieken(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        ' Guarded by the absence of AnalysioPostDatum, the first column added further down, so a
        ' database that already has it skips the whole block.
        If Not PMdbConnClone1.ColumnExists("tblGeleideAccControle", "AnalysioPostDatum") Then

            Dim strSQL As String = ""

            ' The default constraints are dropped first, because SQL Server refuses to drop a
            ' column that a default constraint is still bound to. The constraint names are fixed
            ' literals, so they must match the names stored in the target database.
            strSQL = " ALTER TABLE tblGeleideAccContrRubrieken DROP CONSTRAINT DF__tblGeleid__Uitvo__3AF6B473"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = " ALTER TABLE tblGeleideAccContrRubrieken DROP CONSTRAINT DF__tblGeleid__Contr__3BEAD8AC"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = " ALTER TABLE tblGeleideAccContrRubrieken DROP CONSTRAINT DF__tblGeleid__Afwik__3CDEFCE5"
            PMdbConnClone1.ExecSQL(strSQL)

            ' Each column is dropped after its default constraint has been removed above.
            strSQL = " ALTER TABLE tblGeleideAccContrRubrieken DROP COLUMN UitvoerDoor"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = " ALTER TABLE tblGeleideAccContrRubrieken DROP COLUMN ControleDoor"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = " ALTER TABLE tblGeleideAccContrRubrieken DROP COLUMN AfwikkelenDoor"
            PMdbConnClone1.ExecSQL(strSQL)

            ' All four new columns are nullable, so existing control rows stay valid without a
            ' default value.
            strSQL = " ALTER TABLE dbo.tblGeleideAccControle ADD [AnalysioPostDatum] [datetime] NULL"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = " ALTER TABLE dbo.tblGeleideAccControle ADD [AnalysioPostPersoon] [int] NULL"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = " ALTER TABLE dbo.tblGeleideAccControle ADD [AnalysioPostID] [nvarchar] (100) NULL"
            PMdbConnClone1.ExecSQL(strSQL)
            strSQL = " ALTER TABLE dbo.tblGeleideAccControle ADD [AnalysioGetDatum] [datetime] NULL"
            PMdbConnClone1.ExecSQL(strSQL)

        End If
    End Sub
End Class
