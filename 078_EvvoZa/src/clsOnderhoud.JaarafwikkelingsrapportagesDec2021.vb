' Brings an existing database forward to the current layout of the guided year-report tables
' (tblGeleideJR with its data, form, form-content and activity tables) and of the related rubric
' and work-programme tables. The single routine is a chain of guarded steps. Each block first
' tests for a column or row that the block itself creates, so running the routine again on an
' upgraded database skips work already done. Inside a block the order matters: data is cleaned and
' copied before the rows or columns it comes from are deleted, and form content is numbered before
' new content rows are appended. Helper methods of the same partial class add the new forms,
' activities, form contents and rubric templates.
Imports BkVers = PM.clsReadBkVers
Imports PM.clsSharedFunctions
Imports PM.PMWordAssistent
Imports PMDomain = BRANODEX.Domain
Imports PM.PMDate
Imports BRANODEX.Services.ServiceClass_tblPersoneelAcc
Imports BRANODEX.Services.DTO
Imports BRANODEX.Services
Imports BRANODEX.Configuration
Imports PM.getClientTypeClass
Imports PM.PMFuncties
Imports System.Security.Cryptography
Imports PM.AppSettingsClass

Partial Public Class clsOnderhoud

#Region "AANPASSING DATABASE "

    ''' <summary>
    ''' Takes an open database wrapper and applies each pending step through its ExecSQL, GetData,
    ''' GetValue, GetRecord and InsertRecord calls; nothing is returned. The blocks run in a fixed
    ''' sequence, so later blocks can rely on what earlier ones leave behind. For example, the
    ''' Verantwoordelijke block reads the CPID column that the first block keeps when it strips
    ''' tblGeleideJR.
    ''' </summary>
    Public Sub AanpassenDataBase_tbv_APJaarafwikkelingsRapportages_dec2021(ByVal PMdbConnClone1 As BRANODEX.DataBase)
        Dim sSQL As String = ""

        ' When the form-content table is absent the whole routine does nothing, including the
        ' later column checks, because they all sit inside this test.
        If PMdbConnClone1.TableExists("tblGeleideJRFormulierenInhoud") Then
            ' A missing VolgordeNr column marks a database that has not had the large first
            ' conversion. That ALTER runs early in the block, so once it has succeeded every later
            ' run takes the Else branch instead.
            If Not PMdbConnClone1.ColumnExists("tblGeleideJRFormulierenInhoud", "VolgordeNr") Then
                'Verwijder onnodig formulieren die eerst toegevoegd zijn voor alle jaarrapport formuleren
                sSQL = "DELETE FROM tblGeleideJRData WHERE JN is Null AND NVT=0 AND (Opmerkingen Is Null OR Opmerkingen='') AND (DocID Is Null OR DocID = 0) AND (DatumDeadline Is Null) AND (DatumGereed Is Null)"
                ' Removes tblGeleideJRData rows that carry no information at all: no JN answer,
                ' NVT 0, no remarks, no document, no deadline and no finished date. Running this
                ' before the duplicate pass stops the de-duplication from keeping an empty row
                ' just because it has the highest ID.
                PMdbConnClone1.ExecSQL(sSQL)

                ' Numbers the rows of each (GeleideJRID, InhoudID) pair from the highest ID down
                ' and deletes through the CTE every row numbered above 1, so only the highest ID
                ' of each pair is left. Example: rows with IDs 10, 14 and 20 for the same pair get
                ' RN 3, 2 and 1, so 10 and 14 go and 20 stays. Later joins and per-row copies then
                ' see at most one row per pair.
                sSQL = " WITH cte
		                         AS (SELECT ROW_NUMBER() OVER (PARTITION BY GeleideJRID, InhoudID ORDER BY ID DESC) RN FROM tblGeleideJRData)
	                        DELETE FROM cte
	                        WHERE  RN > 1"
                PMdbConnClone1.ExecSQL(sSQL)


                'Zet volgorde voor nieuwe tab in opdrachtAanvaardingsformulieren
                sSQL = " ALTER TABLE dbo.tblGeleideJRFormulierenInhoud ADD [VolgordeNr] [integer] NULL"
                ' The new column is nullable, so content rows that none of the following updates
                ' match keep NULL as their position.
                PMdbConnClone1.ExecSQL(sSQL)

                ' Sets form 1's display order by activity. Positions do not follow activity IDs
                ' (activity 49 is placed 20th), and positions 24 to 26 are left open here. The
                ' insert batch further down fills them with activities 75, 76 and 77, and activity
                ' 43 takes position 27.
                sSQL = "BEGIN
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=1 WHERE [FormulierID]=1 And WerkzaamheidID=73
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=2 WHERE [FormulierID]=1 AND WerkzaamheidID=74
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=3 WHERE [FormulierID]=1 And WerkzaamheidID=44
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=4 WHERE [FormulierID]=1 AND WerkzaamheidID=45
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=5 WHERE [FormulierID]=1 And WerkzaamheidID=46
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=6 WHERE [FormulierID]=1 AND WerkzaamheidID=47
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=7 WHERE [FormulierID]=1 And WerkzaamheidID=48
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=8 WHERE [FormulierID]=1 AND WerkzaamheidID=50
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=9 WHERE [FormulierID]=1 And WerkzaamheidID=51
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=10 WHERE [FormulierID]=1 AND WerkzaamheidID=52
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=11 WHERE [FormulierID]=1 And WerkzaamheidID=53
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=12 WHERE [FormulierID]=1 AND WerkzaamheidID=54
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=13 WHERE [FormulierID]=1 And WerkzaamheidID=55
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=14 WHERE [FormulierID]=1 AND WerkzaamheidID=56
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=15 WHERE [FormulierID]=1 And WerkzaamheidID=57
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=16 WHERE [FormulierID]=1 AND WerkzaamheidID=58
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=17 WHERE [FormulierID]=1 And WerkzaamheidID=59
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=18 WHERE [FormulierID]=1 AND WerkzaamheidID=60
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=19 WHERE [FormulierID]=1 And WerkzaamheidID=61
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=20 WHERE [FormulierID]=1 AND WerkzaamheidID=49
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=21 WHERE [FormulierID]=1 And WerkzaamheidID=62
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=22 WHERE [FormulierID]=1 AND WerkzaamheidID=63
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=23 WHERE [FormulierID]=1 And WerkzaamheidID=110
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=27 WHERE [FormulierID]=1 AND WerkzaamheidID=43
                END"
                PMdbConnClone1.ExecSQL(sSQL)

                ' Form 2 gets positions 1 to 33. Position 34 goes to the activity-43 content row
                ' that the insert batch adds for this form.
                sSQL = "BEGIN
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=1 WHERE [FormulierID]=2 And WerkzaamheidID=26
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=2 WHERE [FormulierID]=2 And WerkzaamheidID=27
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=3 WHERE [FormulierID]=2 And WerkzaamheidID=28
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=4 WHERE [FormulierID]=2 And WerkzaamheidID=29
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=5 WHERE [FormulierID]=2 And WerkzaamheidID=30
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=6 WHERE [FormulierID]=2 And WerkzaamheidID=31
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=7 WHERE [FormulierID]=2 And WerkzaamheidID=32
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=8 WHERE [FormulierID]=2 And WerkzaamheidID=33
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=9 WHERE [FormulierID]=2 And WerkzaamheidID=34
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=10 WHERE [FormulierID]=2 And WerkzaamheidID=35
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=11 WHERE [FormulierID]=2 And WerkzaamheidID=39
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=12 WHERE [FormulierID]=2 And WerkzaamheidID=36
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=13 WHERE [FormulierID]=2 And WerkzaamheidID=37
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=14 WHERE [FormulierID]=2 And WerkzaamheidID=20
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=15 WHERE [FormulierID]=2 And WerkzaamheidID=22
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=16 WHERE [FormulierID]=2 And WerkzaamheidID=23
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=17 WHERE [FormulierID]=2 And WerkzaamheidID=16
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=18 WHERE [FormulierID]=2 And WerkzaamheidID=17
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=19 WHERE [FormulierID]=2 And WerkzaamheidID=38
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=20 WHERE [FormulierID]=2 And WerkzaamheidID=40
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=21 WHERE [FormulierID]=2 And WerkzaamheidID=41
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=22 WHERE [FormulierID]=2 And WerkzaamheidID=42
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=23 WHERE [FormulierID]=2 And WerkzaamheidID=75
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=24 WHERE [FormulierID]=2 And WerkzaamheidID=76
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=25 WHERE [FormulierID]=2 And WerkzaamheidID=77
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=26 WHERE [FormulierID]=2 And WerkzaamheidID=64
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=27 WHERE [FormulierID]=2 And WerkzaamheidID=65
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=28 WHERE [FormulierID]=2 And WerkzaamheidID=66
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=29 WHERE [FormulierID]=2 And WerkzaamheidID=67
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=30 WHERE [FormulierID]=2 And WerkzaamheidID=69
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=31 WHERE [FormulierID]=2 And WerkzaamheidID=70
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=32 WHERE [FormulierID]=2 And WerkzaamheidID=71
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=33 WHERE [FormulierID]=2 And WerkzaamheidID=72
                END"
                PMdbConnClone1.ExecSQL(sSQL)

                ' Form 3 is numbered 1 to 33 the same way, with activities 75 to 77 at the end.
                ' The later insert adds activity 43 as position 34.
                sSQL = "BEGIN
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=1 WHERE [FormulierID]=3 And WerkzaamheidID=80
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=2 WHERE [FormulierID]=3 And WerkzaamheidID=81
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=3 WHERE [FormulierID]=3 And WerkzaamheidID=82
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=4 WHERE [FormulierID]=3 And WerkzaamheidID=83
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=5 WHERE [FormulierID]=3 And WerkzaamheidID=84
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=6 WHERE [FormulierID]=3 And WerkzaamheidID=85
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=7 WHERE [FormulierID]=3 And WerkzaamheidID=86
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=8 WHERE [FormulierID]=3 And WerkzaamheidID=87
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=9 WHERE [FormulierID]=3 And WerkzaamheidID=88
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=10 WHERE [FormulierID]=3 And WerkzaamheidID=89
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=11 WHERE [FormulierID]=3 And WerkzaamheidID=90
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=12 WHERE [FormulierID]=3 And WerkzaamheidID=91
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=13 WHERE [FormulierID]=3 And WerkzaamheidID=92
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=14 WHERE [FormulierID]=3 And WerkzaamheidID=93
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=15 WHERE [FormulierID]=3 And WerkzaamheidID=94
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=16 WHERE [FormulierID]=3 And WerkzaamheidID=95
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=17 WHERE [FormulierID]=3 And WerkzaamheidID=96
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=18 WHERE [FormulierID]=3 And WerkzaamheidID=97
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=19 WHERE [FormulierID]=3 And WerkzaamheidID=98
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=20 WHERE [FormulierID]=3 And WerkzaamheidID=99
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=21 WHERE [FormulierID]=3 And WerkzaamheidID=100
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=22 WHERE [FormulierID]=3 And WerkzaamheidID=101
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=23 WHERE [FormulierID]=3 And WerkzaamheidID=102
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=24 WHERE [FormulierID]=3 And WerkzaamheidID=103
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=25 WHERE [FormulierID]=3 And WerkzaamheidID=104
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=26 WHERE [FormulierID]=3 And WerkzaamheidID=105
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=27 WHERE [FormulierID]=3 And WerkzaamheidID=106
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=28 WHERE [FormulierID]=3 And WerkzaamheidID=107
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=29 WHERE [FormulierID]=3 And WerkzaamheidID=108
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=30 WHERE [FormulierID]=3 And WerkzaamheidID=109
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=31 WHERE [FormulierID]=3 And WerkzaamheidID=75
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=32 WHERE [FormulierID]=3 And WerkzaamheidID=76
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=33 WHERE [FormulierID]=3 And WerkzaamheidID=77
                END"
                PMdbConnClone1.ExecSQL(sSQL)

                ' Form 4 gets positions 1 to 15, and the insert batch appends activities 75, 76,
                ' 77 and 43 as positions 16 to 19.
                sSQL = "BEGIN
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=1 WHERE [FormulierID]=4 And WerkzaamheidID=111
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=2 WHERE [FormulierID]=4 And WerkzaamheidID=112
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=3 WHERE [FormulierID]=4 And WerkzaamheidID=113
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=4 WHERE [FormulierID]=4 And WerkzaamheidID=114
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=5 WHERE [FormulierID]=4 And WerkzaamheidID=115
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=6 WHERE [FormulierID]=4 And WerkzaamheidID=116
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=7 WHERE [FormulierID]=4 And WerkzaamheidID=117
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=8 WHERE [FormulierID]=4 And WerkzaamheidID=118
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=9 WHERE [FormulierID]=4 And WerkzaamheidID=119
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=10 WHERE [FormulierID]=4 And WerkzaamheidID=120
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=11 WHERE [FormulierID]=4 And WerkzaamheidID=121
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=12 WHERE [FormulierID]=4 And WerkzaamheidID=122
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=13 WHERE [FormulierID]=4 And WerkzaamheidID=123
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=14 WHERE [FormulierID]=4 And WerkzaamheidID=124
                    UPDATE [dbo].tblGeleideJRFormulierenInhoud SET [VolgordeNR]=15 WHERE [FormulierID]=4 And WerkzaamheidID=125
                END"
                PMdbConnClone1.ExecSQL(sSQL)

                'Toevoegen van nieuwe (maar bestaande werkzaamheden)
                sSQL = "BEGIN
                  INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(1, 75, 24)
                  INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(1, 76, 25)
                  INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(1, 77, 26)

                  INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID], [VolgordeNr]) VALUES (2,43,34)
                  INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID], [VolgordeNr]) VALUES (3,43,34)

                  INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(4, 75, 16)
                  INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(4, 76, 17)
                  INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(4, 77, 18)
                  INSERT [dbo].tblGeleideJRFormulierenInhoud ([FormulierID], [WerkzaamheidID], [VolgordeNr]) VALUES (4,43,19)
                END"
                ' Adds content rows, each with its order number, for activities already in the
                ' activity table to forms that did not list them. After this, each of forms 1 to 4
                ' has a content row for activity 43, which the date copy and the form-creation
                ' loop further down look up.
                PMdbConnClone1.ExecSQL(sSQL)

                ' For each report, copies the text of its InhoudID 55 row into its InhoudID 53 row
                ' with '(concept)' appended directly, with no space; for example 'ABC' becomes
                ' 'ABC(concept)'. A report whose 55 text is NULL keeps its 53 row unchanged, and
                ' when no 53 row exists nothing is added.
                sSQL = " UPDATE T1
                            SET T1.[Tekstwaarde] = T2.[Tekstwaarde] + '(concept)'
                            FROM tblGeleideJRData T1
                                INNER JOIN tblGeleideJRData T2
                                    ON T2.GeleideJRID = T1.GeleideJRID AND T1.InhoudID=53 AND T2.InhoudID=55
                            WHERE T2.[Tekstwaarde] Is Not Null"
                PMdbConnClone1.ExecSQL(sSQL)

                ' Same copy into the InhoudID 54 row, with '(Definitief)' appended. Both copies
                ' must run before the delete below, which removes the InhoudID 55 rows they read
                ' from.
                sSQL = " UPDATE T1
                            SET T1.[Tekstwaarde] = T2.[Tekstwaarde] + '(Definitief)'
                            FROM tblGeleideJRData T1
                                INNER JOIN tblGeleideJRData T2
                                    ON T2.GeleideJRID = T1.GeleideJRID AND T1.InhoudID=54 AND T2.InhoudID=55
                            WHERE T2.[Tekstwaarde] Is Not Null"
                PMdbConnClone1.ExecSQL(sSQL)

                'Verwijderen van Afgewezen werkzaamheid
                sSQL = " DELETE FROM tblGeleideJRDATA WHERE InhoudID=55"
                PMdbConnClone1.ExecSQL(sSQL)

                sSQL = " DELETE FROM tblGeleideJRFormulierenInhoud WHERE WerkzaamheidID=68"
                ' Content rows that point to activity 68 are removed before the activity itself,
                ' so no form content is left referring to an ID that no longer exists in
                ' tblGeleideJRWerkzaamheden.
                PMdbConnClone1.ExecSQL(sSQL)

                sSQL = " DELETE FROM tblGeleideJRWerkzaamheden WHERE ID=68"
                PMdbConnClone1.ExecSQL(sSQL)

                'Opruimen van niet voorzien JN waardes
                sSQL = " UPDATE tblGeleideJRData SET NVT=1 WHERE (JN Is Not Null)"
                ' Every data row with any JN value, 0 or 1, is marked NVT=1, while rows with a
                ' NULL JN keep their NVT. The copy and insert steps below likewise write NVT=1
                ' together with a JN value.
                PMdbConnClone1.ExecSQL(sSQL)

                sSQL = " ALTER TABLE dbo.tblGeleideJRWerkzaamheden ADD [VrijeTekstJN] [bit] DEFAULT 0 NOT NULL"
                ' The new bit column is NOT NULL with a default of 0, so SQL Server gives every
                ' existing activity row 0. Only the seven IDs in the next statement are switched
                ' to 1.
                PMdbConnClone1.ExecSQL(sSQL)

                sSQL = " UPDATE tblGeleideJRWerkzaamheden SET [VrijeTekstJN]=1 WHERE ID in (69, 70, 75, 76, 77, 78, 79)"
                PMdbConnClone1.ExecSQL(sSQL)

                'Diverse aanpassingen van omschrijvingen van werkzaamheden
                sSQL = "BEGIN
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Uiterste datum gereed (gepland)' WHERE ID=13
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Aangifte inkomstenbelasting' WHERE ID=16
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Aangifte vennootschapsbelasting' WHERE ID=17
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Publicatiestukken' WHERE ID=20
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Invoeren en coderen kolommenbalans' WHERE ID=26
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Controleren brugstaten, aansluitingen en omschrijvingen' WHERE ID=27
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Nalezen op aansluitingen en omschrijvingen' WHERE ID=28
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Corrigeren in concept' WHERE ID=29
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Fiscale / juridische review' WHERE ID=30
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Conceptrapport besproken / telefonisch akkoord' WHERE ID=33
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Corrigeren naar aanleiding van bespreking' WHERE ID=34
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Problemen of afwijkingen bij uitvoering opdracht' WHERE ID=44
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Problemen of afwijkingen bij waardering of presentatie' WHERE ID=45
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Problemen of afwijkingen bij verklaring' WHERE ID=47
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is het van belang, dat een tweede lezing door de medebeoordelaar plaatsvindt?' WHERE ID=48
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Tweede lezing van het rapport heeft plaatsgevonden' WHERE ID=49
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Verschillen van mening tussen de vennoot en de medebeoordelaar' WHERE ID=50
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Zijn er redenen waarom de opdracht volgend jaar niet gecontinueerd kan worden?' WHERE ID=51
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Plan van aanpak (c.q. controleplan) is geparafeerd door vennoot' WHERE ID=52
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Permanent dossier is bijgewerkt' WHERE ID=53
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Werkzaamheden zijn uitgevoerd in overeenstemming met programma' WHERE ID=54
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Werkzaamheden en verkregen resultaten zijn toereikend vastgelegd' WHERE ID=55
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Werkzaamheden zijn beoordeeld door registeraccountant of opdrachtleider' WHERE ID=56
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Alle belangrijke - uit de uitvoering van de opdracht voortvloeiende - problemen zijn opgelost, of zijn weergegeven in de bevindingen' WHERE ID=57
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='De doelstelling van de werkzaamheden is bereikt' WHERE ID=58
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Bevindingen zijn geëvalueerd door registeraccountant of opdrachtleider' WHERE ID=59
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Onderzoek van gebeurtenissen na balansdatum heeft plaatsgevonden' WHERE ID=60
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Het accountantsoordeel is in voldoende mate onderbouwd' WHERE ID=61
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Aantekeningen ten behoeve van volgend jaar zijn overgebracht' WHERE ID=62
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Dossiers zijn afgewerkt' WHERE ID=63
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Concept-exemplaren Intern (inclusief fiscaal)' WHERE ID=71
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Definitieve exemplaren Intern (inclusief fiscaal)' WHERE ID=72
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is cliënt getrouwd?' WHERE ID=80
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is een testament opgesteld?' WHERE ID=81
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is er nagedacht over bedrijfsopvolging?' WHERE ID=82
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is er een executeur aangesteld?' WHERE ID=83
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is er een voorziening/verzekering om het risico van de ondernemer/partner op te vangen?' WHERE ID=84
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is er nagedacht over erfbelasting i.c.m. schenking aan kinderen?' WHERE ID=85
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is er een AOV afgesloten?' WHERE ID=86
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is er geshopt voor een AOV polis?' WHERE ID=87
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is er een ziekteverzuimpolis afgesloten t.b.v. de werknemers?' WHERE ID=88
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Premieverhoging ziekteverzuimpolis na 3 jaar is met cliënt besproken' WHERE ID=89
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Heeft de cliënt pensioenvoorzieningen getroffen?' WHERE ID=90
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Wordt er gedoteerd aan de FOR?' WHERE ID=91
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is de grens van het depositogarantiestelsel overschreden?' WHERE ID=92
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Bij BV: er zal een dividenduitkering plaatsvinden?' WHERE ID=93
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Bij BV: is de hoogte van de rekening-courant met DGA zorgelijk?' WHERE ID=94
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Bij VOF: de winstverdeling is nog akkoord?' WHERE ID=95
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Alle materiële vaste tallano op de activalijst zijn nog aanwezig' WHERE ID=96
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='De onderneming is voldoende verzekerd' WHERE ID=97
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Zijn er tips voor de boekhouding?' WHERE ID=98
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Cliënt is tevreden met dienstverlening VDA?' WHERE ID=99
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Aanwezig: huwelijkse voorwaarden' WHERE ID=100
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Aanwezig: pensioenpolis' WHERE ID=101
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Aanwezig: AOV-polis' WHERE ID=102
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Aanwezig: testament' WHERE ID=103
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Aanwezig: opdrachtbevestiging' WHERE ID=104
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Aanwezig: ingevuld identificatieformulier' WHERE ID=105
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Aanwezig: rekening-courant-overeenkomst DGA' WHERE ID=106
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Aanwezig: arbeidsovereenkomst DGA' WHERE ID=107
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Aanwezig: managementovereenkomst' WHERE ID=108
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Aanwezig: machtiging electronisch verzenden belastingenn' WHERE ID=109
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Jaarrekening is afgestemd met de checklist jaarverslaggeving' WHERE ID=110
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is de verantwoordelijkheid voor cybersecurity binnen de directie belegd en wordt cybersecurity periodiek binnen de directie besproken?' WHERE ID=111
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is inzichtelijk wat de belangrijkste kroonjuwelen zijn (webshop, operationele en financiële data, persoonsgegevens klanten) en wat het effect van een cyberaanval op deze kroonjuwelen kan zijn?' WHERE ID=112
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Zijn de belangrijkste cyberrisicos en -dreigingen in kaart gebracht en worden deze periodiek geëvalueerd vanuit een strategisch, financieel, operationeel, reputatie- en compliance-perspectief (bv. AVG), inclusief derde partijen?' WHERE ID=113
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Scholen medewerkers zich tenminste jaarlijks bij, om op de hoogte te blijven van recente ontwikkelingen op securitygebied voor hun functie (zowel IT als non-IT)?' WHERE ID=114
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Zijn de volgende IT-maatregelen op orde:' + CHAR(13)+CHAR(10) + '• patch management (bijwerken, testen en installeren);' + CHAR(13)+CHAR(10) + '• toegangsbeheer (ook na functiewisseling of - beëindiging);' + CHAR(13)+CHAR(10) + '• het maken van back-ups.' + CHAR(13)+CHAR(10) + 'Worden deze periodiek uitgevoerd en regelmatig getest?' WHERE ID=115
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Zijn er effectieve maatregelen in gebruik voor netwerksegmentatie, endpoint security, en (D)DoS-mitigatie? Zijn systemen voldoende robuust en wordt gebruik gemaakt van 2FA (bv: wachtwoord en code via SMS) voor authenticatie op gevoelige systemen?' WHERE ID=116
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Wordt er gebruik gemaakt van log-bestanden?' WHERE ID=117
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is men in staat dreigingen te detecteren, bijv. m.b.v. van monitoring software?' + CHAR(13)+CHAR(10) + '• Ransomware;' + CHAR(13)+CHAR(10) + '• Virussen en Trojans (Remote Access Tools);' + CHAR(13)+CHAR(10) + '• Diefstal van informatie (bedrijfsgeheimen);' + CHAR(13)+CHAR(10) + '• Ongeautoriseerde toegang tot servers en/of informatie.' WHERE ID=118
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Toetst men de effectiviteit van de beveiligingsmaatregelen d.m.v:' + CHAR(13)+CHAR(10) + '• Scannen van online systemen.' + CHAR(13)+CHAR(10) + '• Penetratietesten: beveiligingstesten van online systemen.' + CHAR(13)+CHAR(10) + '• Red-teaming: d.m.v. hacking-scenarios trachten toegang te verkrijgen tot uw informatie.' WHERE ID=119
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is er een communicatieplan opgesteld om belanghebbenden (zoals de juridische afdeling, de pers, leveranciers, afnemers, personeel, overheid, Autoriteit Persoonsgegevens, etc.) tijdig en adequaat te informeren over een cyberincident?' WHERE ID=120
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is er een crisisplan opgesteld om de impact van cyberincidenten te beperken en het incident zelf uiteindelijk te verhelpen en is helder wie welke rol daarin heeft?' WHERE ID=121
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Wordt er periodiek (bijvoorbeeld een keer per jaar) geoefend op het reageren op een gesimuleerd cyberincident en bespreekt men de uitkomsten daarvan in het bestuur voor het verbeteren van het communicatie- en crisisplan?' WHERE ID=122
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Is er een herstelplan opgesteld, dat het bedrijf in staat stelt op tijd de bedrijfsvoering te hervatten (voordat de schade te groot is)?' WHERE ID=123
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Zijn de back-upvoorzieningen zodanig ingericht dat getroffen systemen snel en efficiënt kunnen worden hersteld naar normale operatie en wordt dit regelmatig getest?' WHERE ID=124
                    UPDATE [dbo].tblGeleideJRWerkzaamheden SET [Werkzaamheid]='Bestaan er processen en middelen om te leren van opgetreden cyberincidenten en deze in de toekomst te voorkomen, sneller te detecteren of beter op te reageren?' WHERE ID=125
                    End"
                ' The batch above rewrites the description of each listed activity by ID, and
                ' activities not named keep their text. Items built with CHAR(13)+CHAR(10) contain
                ' real line breaks, so their stored text spans several lines.
                PMdbConnClone1.ExecSQL(sSQL)

                ' Selects every data row held under form 2, activity 13, together with its report
                ' ID, year and relation. Each one can then be re-created under the form-2
                ' activity-43 content before activity 13 is deleted.
                sSQL = "  SELECT tblGeleideJR.ID AS GeleideJRID, tblGeleideJR.Jaar,
								 tblGeleideJRFormulierenInhoud.WerkzaamheidID, 
                                 tblGeleideJR.RelatieID, 
                                 tblGeleideJRData.*  
                                 FROM ((((tblGeleideJR
                                             INNER JOIN tblGeleideJRData On tblGeleideJR.ID=tblGeleideJRData.GeleideJRID)
                                             LEFT JOIN tblGeleideJRFormulierenInhoud On tblGeleideJRFormulierenInhoud.ID=tblGeleideJRData.InhoudID)
                                             INNER JOIN tblGeleideJRFormulieren On tblGeleideJRFormulieren.ID=tblGeleideJRFormulierenInhoud.FormulierID)
                                             INNER JOIN tblGeleideJRWerkzaamheden On tblGeleideJRWerkzaamheden.ID=tblGeleideJRFormulierenInhoud.WerkzaamheidID)
                                 WHERE FormulierID=2 and WerkzaamheidID=13
"

                Dim odt As New DataTable
                PMdbConnClone1.GetData(sSQL, odt)
                ' The target content ID is read only after the insert batch above has added the
                ' (2, 43) content row.
                Dim datumWerkzaamhID As Integer = PMdbConnClone1.GetValue("ID", "tblGeleideJRFormulierenInhoud", "FormulierID=2 AND WerkzaamheidID=43")
                ' Each old row becomes a Hashtable of column values and is written with
                ' InsertRecord rather than a hand-built INSERT.
                For Each odr As DataRow In odt.Rows
                    Dim datumJN As Integer = 0
                    ' JN becomes 1 when the old row has a finished date and 0 otherwise: a row
                    ' with DatumGereed set yields JN=1, one without yields JN=0. NVT is 1 in both
                    ' cases.
                    If odr("DatumGereed") IsNot DBNull.Value Then datumJN = 1

                    Dim params As New Hashtable
                    ' The new row belongs to the same report as the old one but points at the
                    ' activity-43 content row.
                    params.Add("GeleideJRID", CInt(odr("GeleideJRID")))
                    params.Add("InhoudID", datumWerkzaamhID)
                    params.Add("JN", datumJN)
                    params.Add("NVT", 1)
                    ' DatumGereed and Ondertekening go into the parameter set only when the old
                    ' row has them, so a NULL in the source is never passed to InsertRecord as a
                    ' value.
                    If odr("DatumGereed") IsNot DBNull.Value Then params.Add("DatumGereed", CDate(odr("DatumGereed")))
                    If odr("Ondertekening") IsNot DBNull.Value Then params.Add("Ondertekening", CInt(odr("Ondertekening")))

                    ' One new data row is written per selected row; the old activity-13 rows stay
                    ' until the deletes below.
                    PMdbConnClone1.InsertRecord("tblGeleideJRData", params)
                Next
                'Verwijderen van Afgewezen werkzaamheid
                sSQL = " DELETE FROM tblGeleideJRDATA WHERE InhoudID=58"
                PMdbConnClone1.ExecSQL(sSQL)

                sSQL = " DELETE FROM tblGeleideJRFormulierenInhoud WHERE WerkzaamheidID=13"
                ' The content rows of activity 13 and then the activity itself are removed, child
                ' before parent, as was done for activity 68.
                PMdbConnClone1.ExecSQL(sSQL)

                sSQL = " DELETE FROM tblGeleideJRWerkzaamheden WHERE ID=13"
                PMdbConnClone1.ExecSQL(sSQL)

                'Opruimen oude kolommen
                sSQL = "SELECT * FROM tblGeleideJR"
                ' Only the column list of this result is used, not its rows; each column outside
                ' the five kept names is dropped from tblGeleideJR.
                Dim odtColumns As New DataTable
                PMdbConnClone1.GetData(sSQL, odtColumns)
                ' The loop walks the columns read before any drop, so removing columns inside it
                ' does not change the list being walked.
                For Each column As DataColumn In odtColumns.Columns
                    Dim colName As String = column.ColumnName
                    ' ID, RelatieID, Jaar, CPID and AccordeerDatum survive because the steps below
                    ' still select them. AccordeerDatum feeds the finished dates and the
                    ' form-creation loop, and CPID feeds the Verantwoordelijke copy.
                    If colName <> "ID" AndAlso colName <> "RelatieID" AndAlso colName <> "Jaar" AndAlso colName <> "CPID" AndAlso colName <> "AccordeerDatum" Then
                        ' SQL Server will not drop a column that still has a default constraint.
                        ' This batch therefore looks up each default constraint on the column in
                        ' sys.default_constraints and executes one ALTER TABLE ... DROP CONSTRAINT
                        ' per match. If the column has none, @Command stays empty and the execute
                        ' does nothing. Single quotes in the name are doubled because it sits
                        ' inside a string literal.
                        sSQL = "BEGIN
	                    declare @table_name nvarchar(256)

	                    declare @Command nvarchar(max) = ''

	                    set @table_name = N'tblGeleideJR'

	                    select @Command = @Command + 'ALTER TABLE ' + @table_name + ' drop constraint ' + d.name + CHAR(10)+ CHAR(13)
	                    from sys.tables t
	                    join sys.default_constraints d on d.parent_object_id = t.object_id
	                    join sys.columns c on c.object_id = t.object_id
		                     and c.column_id = d.parent_column_id
	                    where t.name = @table_name and c.name in ('" & Replace(colName, "'", "''") & "')

                        execute (@Command)
                    END"

                        PMdbConnClone1.ExecSQL(sSQL)
                        ' The name is put in square brackets with any ']' doubled, so a name with
                        ' spaces or brackets still forms one identifier.
                        sSQL = "ALTER TABLE dbo.tblGeleideJR DROP COLUMN [" & Replace(colName, "]", "]]") & "]"
                        PMdbConnClone1.ExecSQL(sSQL)
                    End If
                Next

                'Vanaf 2016 verwerken van datum op tabblad 'Opdrachtaanvaarding en -geschiktheid' van opdrachtAanvaardingsformulieren
                '1. Overnemen van bestaande datumgereed
                sSQL = "SELECT tblGeleideJR.ID AS GeleideJRID, tblGeleideJR.Jaar, tblGeleideJR.AccordeerDatum,
								 tblGeleideJRFormulierenInhoud.WerkzaamheidID, 
                                 tblGeleideJR.RelatieID, 
                                 tblGeleideJRData.*  
                                 FROM ((((tblGeleideJR
                                             INNER JOIN tblGeleideJRData On tblGeleideJR.ID=tblGeleideJRData.GeleideJRID)
                                             INNER JOIN tblGeleideJRFormulierenInhoud On tblGeleideJRFormulierenInhoud.ID=tblGeleideJRData.InhoudID)
                                             INNER JOIN tblGeleideJRFormulieren On tblGeleideJRFormulieren.ID=tblGeleideJRFormulierenInhoud.FormulierID)
                                             INNER JOIN tblGeleideJRWerkzaamheden On tblGeleideJRWerkzaamheden.ID=tblGeleideJRFormulierenInhoud.WerkzaamheidID)
                                 WHERE tblGeleideJRFormulierenInhoud.WerkzaamheidID=43 AND AccordeerDatum Is Not Null
"

                ' Picks the activity-43 data rows of every report that has an AccordeerDatum. The
                ' inner joins mean only rows with a matching content, form and activity row are
                ' returned.
                Dim odtV As New DataTable
                PMdbConnClone1.GetData(sSQL, odtV)

                ' The date syntax for this connection is stored in the application-wide setting
                ' before any date below is turned into SQL text with sGetQueryDatumString.
                App.pub_sDatumSyntax = PMFuncties.SGetDatumSyntax(PMdbConnClone1)
                ' PersoonID of the staff row whose login is 'Admin'. Every finished date written
                ' in this block, by the update and by the insert loop, is signed with it.
                Dim ondertID As Integer = PMdbConnClone1.GetValue("PersoonID", "tblPersoneelEigen", "Inlognaam='Admin'")
                For Each AcrRubr As DataRow In odtV.Rows
                    ' The query returns only rows with a non-null AccordeerDatum, so this
                    ' assignment to DateTime always has a value to convert.
                    Dim accDat As DateTime = AcrRubr("AccordeerDatum")
                    Dim accDatString As String = PMFuncties.sGetQueryDatumString(accDat)

                    ' Rows that already have a finished date keep it; only empty ones take the
                    ' approval date, with JN and NVT set to 1. Example: report 5 has an approval
                    ' date and its activity-43 row has no DatumGereed, so that row gets the
                    ' approval date, JN=1, NVT=1 and the Admin person as signer.
                    If AcrRubr("DatumGereed") Is DBNull.Value Then
                        sSQL = "Update tblGeleideJRData SET DatumGereed='" & accDatString & "', NVT=1, JN=1, Ondertekening=" & ondertID & " WHERE ID=" & CInt(AcrRubr("ID")) & ""
                        PMdbConnClone1.ExecSQL(sSQL)
                    End If
                Next

                '2. Aanmaken van de opdrachtAanvaardingsformulr voor 2016 en verder
                sSQL = " SELECT tblGeleideJR.ID AS GeleideJRID, tblGeleideJR.Jaar, tblGeleideJR.RelatieID, tblGeleideJR.AccordeerDatum, COUNT(tblGeleideJRData.ID) AS AantalRecords,
                                 tblGeleideJRFormulieren.FormulierNaam, tblGeleideJRFormulierenInhoud.FormulierID
                                 FROM ((((tblGeleideJR
                                             INNER JOIN tblGeleideJRData On tblGeleideJR.ID=tblGeleideJRData.GeleideJRID)
                                             INNER JOIN tblGeleideJRFormulierenInhoud On tblGeleideJRFormulierenInhoud.ID=tblGeleideJRData.InhoudID)
                                             INNER JOIN tblGeleideJRFormulieren On tblGeleideJRFormulieren.ID=tblGeleideJRFormulierenInhoud.FormulierID)
                                             INNER JOIN tblGeleideJRWerkzaamheden On tblGeleideJRWerkzaamheden.ID=tblGeleideJRFormulierenInhoud.WerkzaamheidID)
                                 WHERE AccordeerDatum Is Not Null AND Jaar>2015
								 GROUP BY tblGeleideJR.ID, tblGeleideJR.Jaar, tblGeleideJR.RelatieID, tblGeleideJR.AccordeerDatum,
                                 tblGeleideJRFormulieren.FormulierNaam, tblGeleideJRFormulierenInhoud.FormulierID"

                ' Returns one row per report and form, for reports with an approval date and a
                ' year past the cutoff in the WHERE clause. Because of the inner join to
                ' tblGeleideJRData, only forms on which the report already has at least one data
                ' row appear.
                Dim odtJRKeuzesAanw As New DataTable
                PMdbConnClone1.GetData(sSQL, odtJRKeuzesAanw)
                ' For each report-form pair, a missing activity-43 row is created; existing ones,
                ' including those filled by the previous pass, are left alone.
                For Each JRKeuze As DataRow In odtJRKeuzesAanw.Rows
                    sSQL = "SELECT tblGeleideJRData.ID 
                                 FROM ((((tblGeleideJR
                                             INNER JOIN tblGeleideJRData On tblGeleideJR.ID=tblGeleideJRData.GeleideJRID)
                                             INNER JOIN tblGeleideJRFormulierenInhoud On tblGeleideJRFormulierenInhoud.ID=tblGeleideJRData.InhoudID)
                                             INNER JOIN tblGeleideJRFormulieren On tblGeleideJRFormulieren.ID=tblGeleideJRFormulierenInhoud.FormulierID)
                                             INNER JOIN tblGeleideJRWerkzaamheden On tblGeleideJRWerkzaamheden.ID=tblGeleideJRFormulierenInhoud.WerkzaamheidID)
                                 WHERE GeleideJRID=" & CInt(JRKeuze("GeleideJRID")) & " AND FormulierID=" & CInt(JRKeuze("FormulierID")) & " AND WerkzaamheidID=43
"
                    ' GetRecord returning Nothing is taken to mean that no such row exists.
                    If PMdbConnClone1.GetRecord(sSQL) Is Nothing Then
                        ' datumWerkzaamhID is reused here and set per form to that form's
                        ' activity-43 content ID, so each inserted row lands on the right form.
                        ' Example: report 7 has data on form 3 but no activity-43 row there. The
                        ' content ID for (3, 43) is looked up, and a row is inserted with JN=1,
                        ' NVT=1, the approval date as DatumGereed and the Admin person as signer.
                        datumWerkzaamhID = PMdbConnClone1.GetValue("ID", "tblGeleideJRFormulierenInhoud", "FormulierID=" & CInt(JRKeuze("FormulierID")) & " AND WerkzaamheidID=43")
                        Dim datumGereed As DateTime = JRKeuze("AccordeerDatum")
                        Dim datumGereedString As String = PMFuncties.sGetQueryDatumString(datumGereed)

                        ' Values are concatenated into the statement: the IDs pass through CInt
                        ' and the date through sGetQueryDatumString, so only numbers and the
                        ' formatted date text are placed in the SQL.
                        sSQL = " INSERT [tblGeleideJRData] ([InhoudID]
                                                              ,[GeleideJRID]
                                                              ,[JN]
                                                              ,[NVT]
                                                              ,[DatumGereed]
                                                              ,[Ondertekening])
                                   VALUES (" & datumWerkzaamhID & ", 
                                           " & CInt(JRKeuze("GeleideJRID")) & ",
                                           1,
                                           1,
                                           '" & datumGereedString & "',
                                           " & ondertID & ")"

                        PMdbConnClone1.ExecSQL(sSQL)
                        If PMdbConnClone1.ErrorCount > 0 Then
                            PMdbConnClone1.GetErrorText(1)
                        End If
                    End If
                Next
                'aanpassen modellen
                MaakRubriekensjabloonAfwikkellijsten(PMdbConnClone1)
                ' In this first-conversion branch the helper calls come only after the existing
                ' data has been moved. The rubric-template helper runs first, then the helpers for
                ' forms, activities and form contents, in this order.
                NieuweFormulieren_dec2021(PMdbConnClone1)
                NieuweWerkzaamheden_dec2021(PMdbConnClone1)
                NieuweInhoudFormulieren_dec2021(PMdbConnClone1)

            Else
                ' 1A.aanpassen omschrijving FormulierenNamen van checkpunten naar Controlepunten
                sSQL = "Update tblGeleideJRFormulieren SET Formuliernaam = REPLACE(FormulierNaam, 'Checkpunten','Controlepunten')"
                ' Runs on every call once the first conversion has happened. REPLACE changes each
                ' occurrence inside the name, for example 'Checkpunten jaarrekening' becomes
                ' 'Controlepunten jaarrekening', so a second run finds nothing left to replace.
                PMdbConnClone1.ExecSQL(sSQL)
            End If

            ' A missing Verantwoordelijke column marks this step as pending. It runs whichever
            ' branch above was taken, as do the blocks after it.
            If Not PMdbConnClone1.ColumnExists("tblGeleideJRData", "Verantwoordelijke") Then
                'Toevoegen kolommen verantwoordelijke toevoegen aan tblGeleideJRData
                sSQL = " ALTER TABLE dbo.tblGeleideJRData ADD [Verantwoordelijke] [integer] NULL"
                PMdbConnClone1.ExecSQL(sSQL)

                'Verwerken van cpID van opdrachtAanvaardingsformulr naar veld verantwoordelijke van het tabblad 'Opdrachtaanvaarding en -geschiktheid'
                sSQL = "Select tblGeleideJR.ID AS GeleideJRID, tblGeleideJR.Jaar, tblGeleideJR.CPID,
                            tblGeleideJRData.*  
                            FROM(((tblGeleideJR
                                LEFT JOIN tblGeleideJRData On tblGeleideJR.ID=tblGeleideJRData.GeleideJRID)
                                LEFT JOIN tblGeleideJRFormulierenInhoud On tblGeleideJRFormulierenInhoud.ID=tblGeleideJRData.InhoudID)
                                LEFT JOIN tblGeleideJRWerkzaamheden On tblGeleideJRWerkzaamheden.ID=tblGeleideJRFormulierenInhoud.WerkzaamheidID)
                         WHERE tblGeleideJRFormulierenInhoud.WerkzaamheidID=43"

                ' Lists each activity-43 data row with its report's CPID. The left joins are
                ' narrowed by the WHERE on WerkzaamheidID, so reports without such a row are not
                ' returned.
                Dim odtJRVerantwoordelijke As New DataTable
                PMdbConnClone1.GetData(sSQL, odtJRVerantwoordelijke)
                For Each odrV As DataRow In odtJRVerantwoordelijke.Rows
                    ' A responsible person already filled in is kept, and a report without a CPID
                    ' leaves the row NULL; otherwise the report's CPID is copied. Example: report
                    ' CPID 12 and row Verantwoordelijke NULL, so the row is set to 12.
                    If odrV("Verantwoordelijke") Is DBNull.Value AndAlso odrV("CPID") IsNot DBNull.Value Then
                        sSQL = "Update tblGeleideJRData SET Verantwoordelijke=" & CInt(odrV("CPID")) & " WHERE ID=" & CInt(odrV("ID")) & ""
                        PMdbConnClone1.ExecSQL(sSQL)
                    End If
                Next
            End If

            If Not PMdbConnClone1.ColumnExists("tblGeleideJRData", "DossierNr") Then
                'Toevoegen van nieuwe afwikkel/controlelijsten toevoegen aan de hand van de checkpunt_checklist
                '     1. Nieuw FormulierIDs op basis van de mappingstabel
                sSQL = " ALTER TABLE dbo.tblGeleideJRData ADD [DossierNr] VARCHAR (20) NULL"
                ' DossierNr is added first and doubles as the marker for this block.
                PMdbConnClone1.ExecSQL(sSQL)

                ' The three helpers for forms, activities and form contents are called in this
                ' order, before the renaming below.
                NieuweFormulieren_maart2023(PMdbConnClone1)
                NieuweWerkzaamheden_maart2023(PMdbConnClone1)
                NieuweInhoudFormulieren_maart2023(PMdbConnClone1)

                'Aanpassen voor controlenlijsten onder de Tab "Afwikkeling"
                sSQL = "UPDATE tblRubrieken SET RubriekID='Controlelijsten', 
                                                    RubriekOmschrijving ='Controlelijsten afwerken', 
                                                    SubSubOmschrijving ='Kies de relevante afwikkellijsten in de Tab Controlelijsten en rond deze af',
                                                    RubriekSjabloon ='Controlelijsten'
                          WHERE RubriekID='Afwikkellijsten'"
                ' These statements replace the key 'Afwikkellijsten' with 'Controlelijsten' in
                ' tblRubrieken, tblGeleideAccContrRubrieken, tblWerkProgrammaCodes and
                ' tblWerkProgramma. Each WHERE matches only the old key, so a second run changes
                ' nothing.
                PMdbConnClone1.ExecSQL(sSQL)

                sSQL = "UPDATE tblGeleideAccContrRubrieken SET HoofdRubriekId='Controlelijsten', 
					                                HoofdRubriekOmschrijving='Controlelijsten afwerken', 
						                            Instructie='Kies de relevante afwikkellijsten in de Tab Controlelijsten en rond deze af',
						                            SubSubRubriekOmschrijving='Kies de relevante afwikkellijsten in de Tab Controlelijsten en rond deze af',
						                            RubriekSjabloon='Controlelijsten'
						WHERE HoofdRubriekId='Afwikkellijsten'"
                PMdbConnClone1.ExecSQL(sSQL)

                sSQL = "UPDATE tblWerkProgrammaCodes SET Code='Controlelijsten', 
						                            Naam='Controlelijsten',
					                                Omschrijving='Controlelijsten afwerken', 
						                            GekoppeldRubriekSjabloon='Controlelijsten'
						WHERE Code='Afwikkellijsten'"
                ' The code table and the programme table are renamed in the same block, so
                ' programme rows keep the same code as the renamed code row.
                PMdbConnClone1.ExecSQL(sSQL)

                sSQL = "UPDATE tblWerkProgramma SET Code='Controlelijsten' 
						WHERE Code='Afwikkellijsten'"
                ' tblWerkProgramma rows carry only the code, so only that column changes there.
                PMdbConnClone1.ExecSQL(sSQL)
            End If

            If Not PMdbConnClone1.ColumnExists("tblGeleideJRData", "Afgerond") Then
                'Vanaf 2023 verwerken Verwerken van Accorderen en Afsluiten op tab Nazorg en Accorderen van ap Controlelijsten
                sSQL = " ALTER TABLE dbo.tblGeleideJRData ADD [Afgerond] [bit] DEFAULT 0 NOT NULL"
                ' Existing data rows get 0 from the default, and the new column also marks this
                ' block as done for later runs.
                PMdbConnClone1.ExecSQL(sSQL)

                'Vervangen van het tabblad Afwikkeling door "Controlelijsten en Kpi"
                UitbreidenRubriekensjabloonControlelijsten(PMdbConnClone1)

            End If

            'Toevoegen van kolommen voor deadlines (tblGeleideAccContrRubrieken)
            If Not PMdbConnClone1.ColumnExists("tblGeleideAccContrRubrieken", "UitgevoerdDeadline") Then
                ' Only UitgevoerdDeadline is tested, so the three deadline columns are treated as
                ' added together. All are nullable datetime and start empty.
                sSQL = " ALTER TABLE dbo.tblGeleideAccContrRubrieken ADD [UitgevoerdDeadline] [datetime] NULL"
                PMdbConnClone1.ExecSQL(sSQL)

                sSQL = " ALTER TABLE dbo.tblGeleideAccContrRubrieken ADD [GecontroleerdDeadline] [datetime] NULL"
                PMdbConnClone1.ExecSQL(sSQL)

                sSQL = " ALTER TABLE dbo.tblGeleideAccContrRubrieken ADD [AfgewikkeldDeadline] [datetime] NULL"
                PMdbConnClone1.ExecSQL(sSQL)
            End If

            'Vanaf versie 3.1.6 -18 maart 2024, toevoegen van Categorie
            If Not PMdbConnClone1.ColumnExists("tblGeleideJRFormulieren", "Categorie") Then
                ' The column is nullable, so forms whose ID appears in none of the lists below
                ' keep Categorie NULL.
                sSQL = " ALTER TABLE tblGeleideJRFormulieren ADD [Categorie] [nvarchar](255) NULL"
                PMdbConnClone1.ExecSQL(sSQL)

                ' Places forms 1 to 30 in five categories by ID. The lists do not overlap and
                ' together cover 1 to 30, so each of those forms gets exactly one value.
                sSQL = "BEGIN
                    UPDATE [dbo].tblGeleideJRFormulieren SET [Categorie]='Diversen' WHERE [ID] in (1, 2, 3, 4)
                    UPDATE [dbo].tblGeleideJRFormulieren SET [Categorie]='Segmentadvisering' WHERE [ID] in (5, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20)
                    UPDATE [dbo].tblGeleideJRFormulieren SET [Categorie]='Wwft' WHERE [ID] in (6, 7, 8)
                    UPDATE [dbo].tblGeleideJRFormulieren SET [Categorie]='Checklijsten' WHERE [ID] in (21, 22, 23)
                    UPDATE [dbo].tblGeleideJRFormulieren SET [Categorie]='Uitvoering accountantsopdrachten' WHERE [ID] in (24, 25, 26, 27, 28, 29, 30)
                END"
                PMdbConnClone1.ExecSQL(sSQL)

                'Nieuwe formulieren, onderdelen en werkzaamheden
                NieuwFormulier_maart2024(PMdbConnClone1)

                ' After the categories are set, the new form, its activities, its contents and the
                ' template extension are added in the order of these calls.
                NieuweWerkzaamheden_maart2024(PMdbConnClone1)

                NieuweInhoudFormulieren_maart2024(PMdbConnClone1)

                'Aanpassen voor controlenlijsten Rubriekensjabloon "Controlelijsten en KPi"
                UitbreidenRubriekensjabloonControlelijstenMaart2024(PMdbConnClone1)

            End If

            'Vanaf versie 3.1.8 - 28 januari 2025, toevoegen van (2) Jaarlijkse rapportages voor financiële instellingen
            If PMdbConnClone1.GetValue("ID", "tblGeleideJRFormulieren", "ID = 37") = Nothing Then
                ' This step is keyed on the existence of the form with ID 37 rather than on a
                ' column.
                NieuwFormulier_januari2025(PMdbConnClone1)

                NieuweWerkzaamheden_januari2025(PMdbConnClone1)

                NieuweInhoudFormulieren_januari2025(PMdbConnClone1)

                'Aanpassen voor controlenlijsten Rubriekensjabloon "Controlelijsten en KPi"
                UitbreidenRubriekensjabloonControlelijstenJanuari2025(PMdbConnClone1)
            End If

        End If
    End Sub

#End Region

End Class
