''' <summary>
''' Applies schema changes to tblPersoneelEigen through the given connection, with each block
''' guarded by a column-existence check so a rerun skips steps already done. The postal-address
''' steps run in order: rename the old Post columns, add and seed the new ones when they are still
''' absent, and drop the old ones when both sets exist. A final block adds a BankID foreign key to
''' tblBanken and fills it from the stored bank name.
''' </summary>
Public Class clsOnderhoud

    Private PMmisc As New BRANODEX.Miscelaneous
    Private PMfuncties As New clsFuncties

    Sub New()
        MyBase.New()

    End Sub
    Sub Scripts_100301(PMdbConnClone1 As BRANODEX.DataBase)
        Dim strScript As String = ""
        '10.03.01
        'tblPersoneelEigen
        If PMdbConnClone1.ColumnExists("tblPersoneelEigen", "PostAdres") Then
            strScript = "SP_RENAME 'tblPersoneelEigen.PostAdres','PersoneelPostadres'"
            PMdbConnClone1.ExecSQL(strScript)
            strScript = "SP_RENAME 'tblPersoneelEigen.PostHuisnummer','PersoneelPostadresHuisnummer'"
            PMdbConnClone1.ExecSQL(strScript)
            strScript = "SP_RENAME 'tblPersoneelEigen.PostHuisnummerToevoeging','PersoneelPostadresHuisnummerToevoeging'"
            PMdbConnClone1.ExecSQL(strScript)
            strScript = "SP_RENAME 'tblPersoneelEigen.PostPostcode','PersoneelPostadresPostcode'"
            PMdbConnClone1.ExecSQL(strScript)
            strScript = "SP_RENAME 'tblPersoneelEigen.PostPlaats','PersoneelPostadresPlaats'"
            PMdbConnClone1.ExecSQL(strScript)
        End If
        ' Reached with the column still missing when no old Post columns were renamed above. The
        ' new columns are then seeded from the home address columns Adres, Huisnummer,
        ' HuisnummerToevoeging, Postcode and Woonplaats.
        If Not PMdbConnClone1.ColumnExists("tblPersoneelEigen", "PersoneelPostadres") Then
            strScript = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadres] varchar (50) NULL"
            PMdbConnClone1.ExecSQL(strScript)
            strScript = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadresHuisnummer] varchar (10) NULL"
            PMdbConnClone1.ExecSQL(strScript)
            strScript = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadresHuisnummerToevoeging] varchar (10) NULL"
            PMdbConnClone1.ExecSQL(strScript)
            strScript = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadresPostcode] varchar (50) NULL"
            PMdbConnClone1.ExecSQL(strScript)
            strScript = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [PersoneelPostadresPlaats] varchar (50) NULL"
            PMdbConnClone1.ExecSQL(strScript)
            strScript = "UPDATE tblPersoneelEigen SET PersoneelPostadres=Adres, PersoneelPostadresHuisnummer=Huisnummer, PersoneelPostadresHuisnummerToevoeging=HuisnummerToevoeging, PersoneelPostadresPostcode=Postcode, PersoneelPostadresPlaats=Woonplaats"
            PMdbConnClone1.ExecSQL(strScript)
        End If
        ' Applies when the old and the new column sets both exist. The old columns are then
        ' dropped without their values being copied.
        If PMdbConnClone1.ColumnExists("tblPersoneelEigen", "PostAdres") AndAlso PMdbConnClone1.ColumnExists("tblPersoneelEigen", "PersoneelPostadres") Then
            strScript = "ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostAdres]"
            PMdbConnClone1.ExecSQL(strScript)
            strScript = "ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostHuisnummer]"
            PMdbConnClone1.ExecSQL(strScript)
            strScript = "ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostHuisnummerToevoeging]"
            PMdbConnClone1.ExecSQL(strScript)
            strScript = "ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostPostcode]"
            PMdbConnClone1.ExecSQL(strScript)
            strScript = "ALTER TABLE [dbo].[tblPersoneelEigen] DROP COLUMN [PostPlaats]"
            PMdbConnClone1.ExecSQL(strScript)
            If PMdbConnClone1.ErrorCount > 0 Then
                PMdbConnClone1.GetErrorText(1)
            End If
        End If
        '13.05.10.03
        'tblPersoneelEigen
        If Not PMdbConnClone1.ColumnExists("tblPersoneelEigen", "BankID") Then
            strScript = "ALTER TABLE [dbo].[tblPersoneelEigen] ADD [BankID] Int NULL"
            PMdbConnClone1.ExecSQL(strScript)
            ' The constraint is added WITH CHECK, so existing rows are validated against it.
            ' BankID is still NULL in every row at this point, which passes.
            strScript = " ALTER TABLE [dbo].[tblPersoneelEigen]  WITH CHECK ADD  CONSTRAINT [FK_tblPersoneelEigen_tblBanken] FOREIGN KEY([BankID]) REFERENCES [dbo].[tblBanken]([BankID])"
            PMdbConnClone1.ExecSQL(strScript)
            ' No matching bank yields NULL, and a bank name that occurs more than once takes the
            ' lowest BankID.
            strScript = "UPDATE tblPersoneelEigen SET BankID=(SELECT MIN(BankID) FROM tblBanken WHERE Bank=tblPersoneelEigen.Banknaam)"
            PMdbConnClone1.ExecSQL(strScript)
        End If
    End Sub
End Class
