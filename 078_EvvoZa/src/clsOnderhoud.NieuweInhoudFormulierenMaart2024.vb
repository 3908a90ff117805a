Imports EvvoZa.clsGeleideWerkzaamhedenEnumerations

Imports System.Windows

Partial Public Class clsOnderhoud

#Region " Eerste Jaarlijkse Reiniging "

    ''' <summary>
    ''' Adds the ordered checklists of forms 31, 32 and 33 to tblGeleideJRFormulierenInhoud: 40 + 34
    ''' + 70 = 144 rows in all. Every form ID, task ID and step number is a literal, so the result
    ''' only means what is intended on a database where these IDs already refer to the expected
    ''' forms and tasks.
    ''' </summary>
    Private Sub NieuweInhoudFormulieren_maart2024(PMdbConnClone1 As BRANODEX.DataBase)
        ' Sql is the only buffer in the method and is used three times: each assignment replaces
        ' the whole text, so each ExecSQL call sends only the rows of one form, never those of an
        ' earlier one. The SQL is built from literals alone, so the connection object is the only
        ' thing the caller passes into it. The method does not check for rows already in
        ' tblGeleideJRFormulierenInhoud. A second run therefore tries to add the same 144
        ' FormulierID, WerkzaamheidID and VolgordeNr combinations again. The line breaks and
        ' indentation inside each multi-line literal become part of the text that is sent.
        Dim Sql As String

        ' Form 31 uses steps 1 to 26 and then 28 to 41, so 27 is never assigned. That gives 40
        ' rows, while the highest VolgordeNr is 41.
        Sql = "BEGIN
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 619, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 620, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 621, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 622, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 427, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 428, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 623, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 624, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 625, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 626, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 627, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 628, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 629, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 630, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 631, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 632, 16)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 633, 17)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 634, 18)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 635, 19)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 636, 20)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 637, 21)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 638, 22)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 639, 23)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 640, 24)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 641, 25)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 642, 26)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 469, 28)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 643, 29)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 644, 30)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 476, 31)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 645, 32)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 646, 33)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 647, 34)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 648, 35)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 649, 36)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 75, 37)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 76, 38)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 77, 39)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 530, 40)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(31, 43, 41)
                END"
        ' Each form is sent as its own batch, in the order 31, 32, 33. If a later call throws, the
        ' rows of the forms already sent stay in place, because this method removes nothing.
        PMdbConnClone1.ExecSQL(Sql)

        ' Form 32 skips step 27 in the same way as form 31. Task IDs 650 to 675 take steps 1 to
        ' 26, 676 to 678 take steps 28 to 30, and the shared five take 31 to 35, for 34 rows.
        Sql = "BEGIN
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 650, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 651, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 652, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 653, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 654, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 655, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 656, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 657, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 658, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 659, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 660, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 661, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 662, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 663, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 664, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 665, 16)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 666, 17)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 667, 18)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 668, 19)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 669, 20)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 670, 21)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 671, 22)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 672, 23)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 673, 24)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 674, 25)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 675, 26)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 676, 28)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 677, 29)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 678, 30)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 75, 31)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 76, 32)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 77, 33)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 530, 34)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(32, 43, 35)
                END"
        ' This second call only runs if the form 31 batch returned without an exception. A failure
        ' here leaves form 31 filled and forms 32 and 33 empty.
        PMdbConnClone1.ExecSQL(Sql)

        ' Form 33 is numbered without gaps from 1 to 70. Task IDs 679 to 743 take steps 1 to 65
        ' and the shared five take steps 66 to 70.
        Sql = "BEGIN
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 679, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 680, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 681, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 682, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 683, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 684, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 685, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 686, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 687, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 688, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 689, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 690, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 691, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 692, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 693, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 694, 16)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 695, 17)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 696, 18)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 697, 19)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 698, 20)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 699, 21)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 700, 22)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 701, 23)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 702, 24)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 703, 25)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 704, 26)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 705, 27)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 706, 28)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 707, 29)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 708, 30)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 709, 31)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 710, 32)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 711, 33)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 712, 34)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 713, 35)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 714, 36)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 715, 37)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 716, 38)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 717, 39)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 718, 40)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 719, 41)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 720, 42)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 721, 43)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 722, 44)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 723, 45)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 724, 46)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 725, 47)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 726, 48)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 727, 49)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 728, 50)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 729, 51)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 730, 52)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 731, 53)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 732, 54)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 733, 55)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 734, 56)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 735, 57)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 736, 58)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 737, 59)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 738, 60)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 739, 61)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 740, 62)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 741, 63)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 742, 64)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 743, 65)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 75, 66)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 76, 67)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 77, 68)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 530, 69)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(33, 43, 70)
                END"
        ' This is the last batch. Once it returns, all three lists have been sent. The method
        ' gives back no count or status, so a caller only learns of a failure through an exception
        ' from ExecSQL.
        PMdbConnClone1.ExecSQL(Sql)

    End Sub


#End Region ' Eerste Jaarlijkse Reiniging

End Class
