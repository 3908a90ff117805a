' Fills tblGeleideJRFormulierenInhoud with the rows for four forms, FormulierID 34 through 37, by
' sending four hard-coded SQL batches through the connection passed in, one batch per form. Each
' row links a form to a WerkzaamheidID and gives it a VolgordeNr. Within each form the IDs that
' belong to that form come first, and the same five IDs close every form in the same order: 75,
' 76, 77, 530 and 43. No batch reads or refers to rows written by another, so the four calls share
' only the connection. Nothing checks for rows that already exist, so a second run would insert
' every row again unless a key or constraint on the table rejects them.
Partial Public Class clsOnderhoud


    ''' <summary>
    ''' Every statement goes through PMdbConnClone1, and nothing here opens, closes or disposes it,
    ''' so the caller owns its lifetime and must hand in a usable connection. A Nothing argument
    ''' fails at the first ExecSQL call with a NullReferenceException, before any row is sent. Any
    ''' value ExecSQL returns is ignored, so the caller gets no count of inserted rows.
    ''' </summary>
    Private Sub NieuweInhoudFormulieren_januari2025(PMdbConnClone1 As BRANODEX.DataBase)

        ' This multi-line Visual Basic string literal keeps its line breaks and indentation in the
        ' SQL text, and the server reads them as whitespace. The INSERT statements are separated
        ' only by that whitespace, which T-SQL accepts. Form 34 gets 33 rows: the consecutive IDs
        ' 750 through 777, followed by the five shared IDs. VolgordeNr climbs with each row, and
        ' 43 sits last at 34.
        Dim strSql As String = "BEGIN
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 750, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 751, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 752, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 753, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 754, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 755, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 756, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 757, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 758, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 759, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 760, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 761, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 762, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 763, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 764, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 765, 16)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 766, 17)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 767, 18)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 768, 19)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 769, 20)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 770, 21)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 771, 22)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 772, 23)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 773, 24)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 774, 25)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 775, 26)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 776, 28)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 777, 29)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 75, 30)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 76, 31)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 77, 32)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 530, 33)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(34, 43, 34)
                END"
        ' The whole block for form 34 goes to the database in one call rather than one call per
        ' INSERT. A T-SQL BEGIN...END block only groups statements and opens no transaction of its
        ' own, so it does not make the 33 inserts all-or-nothing. If ExecSQL raises an exception,
        ' nothing in this method catches it, so the batches for forms 35 to 37 are never sent.
        PMdbConnClone1.ExecSQL(strSql)

        ' strSql is overwritten rather than appended to, so the next ExecSQL sends only form 35's
        ' rows. Form 35 gets 29 rows: the 24 IDs 778 through 801 at VolgordeNr 1 to 24, then the
        ' shared five at 25 to 29. Its own range starts right after form 34's last own ID, 777, so
        ' no form-specific ID appears in two forms.
        strSql = "BEGIN
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 778, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 779, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 780, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 781, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 782, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 783, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 784, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 785, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 786, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 787, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 788, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 789, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 790, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 791, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 792, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 793, 16)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 794, 17)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 795, 18)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 796, 19)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 797, 20)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 798, 21)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 799, 22)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 800, 23)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 801, 24)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 75, 25)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 76, 26)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 77, 27)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 530, 28)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(35, 43, 29)
                END"
        ' This second call runs only after the form 34 batch has returned, because each ExecSQL
        ' sits on its own line in sequence. Form 35's rows do not depend on form 34's, so the
        ' order of the calls matters only for which forms are written if one call throws.
        PMdbConnClone1.ExecSQL(strSql)

        ' Form 36 is the shortest, with 21 rows: the 16 IDs 802 through 817 at VolgordeNr 1 to 16,
        ' then the shared five. Each shared ID's position is the count of form-specific rows plus
        ' its place in the shared list. For example, 75 lands at 16 + 1 = 17 and 43 at 16 + 5 =
        ' 21. The same rule gives 24 + 1 = 25 for 75 in form 35.
        strSql = "BEGIN
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 802, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 803, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 804, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 805, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 806, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 807, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 808, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 809, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 810, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 811, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 812, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 813, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 814, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 815, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 816, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 817, 16)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 75, 17)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 76, 18)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 77, 19)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 530, 20)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(36, 43, 21)
                END"
        ' The third batch is sent the same way. If a future edit adds or removes an own ID for
        ' form 36, every shared row after it needs its VolgordeNr shifted by the same amount to
        ' keep the numbering continuous.
        PMdbConnClone1.ExecSQL(strSql)

        ' Form 37 gets 28 rows: the 23 IDs 818 through 840 at VolgordeNr 1 to 23, then 75, 76, 77,
        ' 530 and 43 at 24 to 28. ID 840 is the highest WerkzaamheidID this method writes. Across
        ' the four forms, the own ranges run without overlap from 750 to 840.
        strSql = "BEGIN
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 818, 1)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 819, 2)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 820, 3)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 821, 4)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 822, 5)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 823, 6)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 824, 7)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 825, 8)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 826, 9)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 827, 10)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 828, 11)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 829, 12)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 830, 13)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 831, 14)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 832, 15)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 833, 16)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 834, 17)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 835, 18)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 836, 19)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 837, 20)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 838, 21)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 839, 22)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 840, 23)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 75, 24)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 76, 25)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 77, 26)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 530, 27)
                    INSERT INTO tblGeleideJRFormulierenInhoud (FormulierID, WerkzaamheidID, VolgordeNr) VALUES(37, 43, 28)
                END"
        ' This last call closes the method, which writes 33 + 29 + 21 + 28 = 111 rows in total
        ' when every batch succeeds. Adding another form here would take one more string
        ' assignment and one more ExecSQL call in the same pattern. Its rows would need a
        ' FormulierID not already used above, and the shared five at the end.
        PMdbConnClone1.ExecSQL(strSql)

    End Sub

End Class
