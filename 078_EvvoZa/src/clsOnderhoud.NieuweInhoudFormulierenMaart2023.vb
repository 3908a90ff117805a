' Adds rows to tblGeleideJRFormulierenInhoud, where each row ties a FormulierID to a
' WerkzaamheidID at a VolgordeNr, by sending three fixed batches of INSERT statements through the
' BRANODEX.DataBase object the caller supplies. The first batch puts WerkzaamheidID 530 once into
' each of forms 1 to 23, each at its own chosen position. The second and third batches give forms
' 24 to 30 their full content, numbering each form's rows 1, 2, 3 onward. The batches write to
' separate FormulierID ranges (1-23, 24-27, 28-30), so none depends on rows another one wrote. The
' only state they share is the local SQL string, which each step overwrites before its ExecSQL
' call.
Imports System.Windows.Forms.LinkLabel
Imports System.Xml.Serialization
Imports BRANODEX
Imports PM.Classes.Beheer.Onderhoud
Imports PM.DataBase.Extensions
Imports BRANODEX.Services

Partial Public Class clsOnderhoud

    ''' <summary>
    ''' Uses the connection passed in only for ExecSQL, calling it three times in a row, and reads
    ''' and returns nothing. Every FormulierID, WerkzaamheidID and VolgordeNr is a literal inside
    ''' the SQL, so no value is concatenated in and each call sends the same text. Nothing checks
    ''' whether a row already exists, so whether a second call adds duplicate rows or is rejected
    ''' depends on the keys of tblGeleideJRFormulierenInhoud. Nothing looks the IDs up either, so
    ''' they must mean the same forms and activities in whichever database the connection points at.
    ''' </summary>
    Private Sub NieuweInhoudFormulieren_maart2023(PMdbConnClone1 As BRANODEX.DataBase)
        ' Holds one batch of statements at a time. Each assignment replaces the whole previous
        ' text, so a batch has to be passed to ExecSQL before the next one is assigned, or it is
        ' never sent.
        Dim SQL As String

        ' Gives each of forms 1 to 23 one extra row for WerkzaamheidID 530, 23 inserts in all, one
        ' per form. The VolgordeNr is set per form: from 8 for form 19 up to 55 for form 10. Some
        ' forms share a value, for example forms 2 and 3 both get 34, and forms 1, 16 and 22 all
        ' get 27. Only INSERTs are issued, so rows a form already holds keep their VolgordeNr. If
        ' one of them carries the same number as the new row, this batch does not renumber it.
        SQL = "BEGIN
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(1, 530, 27)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(2, 530, 34)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(3, 530, 34)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(4, 530, 19)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(5, 530, 12)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(6, 530, 18)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(7, 530, 11)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(8, 530, 25)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(9, 530, 42)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(10, 530, 55)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(11, 530, 38)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(12, 530, 47)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(13, 530, 28)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(14, 530, 26)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(15, 530, 17)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(16, 530, 27)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(17, 530, 10)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(18, 530, 12)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(19, 530, 8)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(20, 530, 10)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(21, 530, 45)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(22, 530, 27)
                                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(23, 530, 23)
                                END"

        ' Sends the 23 inserts for forms 1-23 as one command. BEGIN and END only group the
        ' statements into a block and do not open a transaction, so the SQL text itself draws no
        ' all-or-nothing line around the inserts.
        PMdbConnClone1.ExecSQL(SQL)

        ' Builds forms 24 to 27 completely, with VolgordeNr running from 1 upward without gaps: 24
        ' rows for form 24, 24 for form 25, 22 for form 26 and 20 for form 27, 90 inserts in all.
        ' Each of these forms ends with the same five WerkzaamheidIDs in the same order: 75, 76,
        ' 77, 530, 43. A form's length is therefore its own items plus five. For example, form 26
        ' has 17 own items (531 to 547) at positions 1-17 and the shared tail at 18-22. Forms 25
        ' to 27 each use one consecutive ID run (511-529, 531-547, 548-562). Form 24 mixes 500-510
        ' with 469, 456, 471, 467, 468, 475, 472 and 483 in the order listed.
        SQL = "BEGIN
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 500, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 501, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 502, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 503, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 469, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 456, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 471, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 467, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 468, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 504, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 505, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 475, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 506, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 472, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 507, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 508, 16)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 509, 17)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 510, 18)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 483, 19)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 75, 20)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 76, 21)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 77, 22)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 530, 23)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(24, 43, 24)

                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 511, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 512, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 513, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 514, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 515, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 516, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 517, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 518, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 519, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 520, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 521, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 522, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 523, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 524, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 525, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 526, 16)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 527, 17)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 528, 18)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 529, 19)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 75, 20)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 76, 21)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 77, 22)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 530, 23)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(25, 43, 24)

                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 531, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 532, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 533, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 534, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 535, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 536, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 537, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 538, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 539, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 540, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 541, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 542, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 543, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 544, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 545, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 546, 16)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 547, 17)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 75, 18)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 76, 19)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 77, 20)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 530, 21)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(26, 43, 22)

                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 548, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 549, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 550, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 551, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 552, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 553, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 554, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 555, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 556, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 557, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 558, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 559, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 560, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 561, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 562, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 75, 16)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 76, 17)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 77, 18)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 530, 19)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(27, 43, 20)
                END"

        ' Executes the 90 inserts for forms 24-27 as the second command. They touch only those
        ' FormulierIDs, so sending this batch before or after the first one writes the same rows.
        PMdbConnClone1.ExecSQL(SQL)

        ' Builds forms 28 to 30 the same way: own items first, then the tail 75, 76, 77, 530, 43.
        ' Form 28 has 26 own items (563-588) at 1-26, so 530 lands at 30 and 43 at 31. Form 29 has
        ' 19 (589-607) and ends at 24. Form 30 has 11 (608-618) and ends at 16, giving 71 inserts.
        ' In each of forms 24-30, 530 sits second to last and 43 last. A change to the tail has to
        ' be repeated in all seven forms, with later VolgordeNr values shifted so they stay
        ' consecutive.
        SQL = "BEGIN
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 563, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 564, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 565, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 566, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 567, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 568, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 569, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 570, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 571, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 572, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 573, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 574, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 575, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 576, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 577, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 578, 16)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 579, 17)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 580, 18)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 581, 19)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 582, 20)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 583, 21)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 584, 22)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 585, 23)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 586, 24)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 587, 25)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 588, 26)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 75, 27)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 76, 28)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 77, 29)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 530, 30)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(28, 43, 31)

                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 589, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 590, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 591, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 592, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 593, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 594, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 595, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 596, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 597, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 598, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 599, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 600, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 601, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 602, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 603, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 604, 16)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 605, 17)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 606, 18)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 607, 19)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 75, 20)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 76, 21)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 77, 22)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 530, 23)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(29, 43, 24)

                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 608, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 609, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 610, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 611, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 612, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 613, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 614, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 615, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 616, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 617, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 618, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 75, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 76, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 77, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 530, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(30, 43, 16)
                END"

        ' Executes the last 71 inserts, so the method issues 23 + 90 + 71 = 184 inserts in total.
        ' After all three calls, every form from 1 to 30 has a row for WerkzaamheidID 530: forms
        ' 1-23 through the first batch and forms 24-30 through the shared tail. The three calls
        ' are separate commands, and nothing in this method ties them into one unit. A caller
        ' learns of a failed batch only through whatever ExecSQL does when a statement fails.
        PMdbConnClone1.ExecSQL(SQL)

    End Sub

End Class
