' Reports where a work code is used across the database and can rewrite it in a given table
' column. WerkcodesAnalyseren builds a Dutch text report. It checks two registration tables, then
' lets AantalKerenWerkcodeGebruikt walk every user table, find columns named Werkcode,
' WerkzaamheidID or Werkzaamheid, and count matching rows through CheckWerkcodeInTabellen.
' WijzigWerkcodeInTabellen works on its own: it updates one column from the old code to the new
' one and shows an error box if the update fails. Every quoted value passes through SqlTekst
' first.
Imports PM.DatabaseExtensions

Public Class clsWerkcodesWijzigen
    ''' <summary>
    ''' Used only for the error box in WijzigWerkcodeInTabellen.
    ''' </summary>
    Private PMmisc As New BRANODEX.Miscelaneous

    ''' <summary>
    ''' The two registration checks and the table scan all run on the same database object, in this
    ''' order, and each adds a line only on a hit.
    ''' </summary>
    Public Function WerkcodesAnalyseren(ByVal PMdbConnClone1 As BRANODEX.DataBase, sWerkcode As String) As String
        Dim sResult As String = ""

        sResult = "Analyseresultaat voor werkcode '" & sWerkcode & "':" & Environment.NewLine & Environment.NewLine

        If CheckWerkcodeGeleideUren(PMdbConnClone1, sWerkcode) = True Then
            sResult &= "- is geregistreerd als 'werkcode voor geleideformulieren' (jaarrekening, salarisadministratie, etc.)." &
                        Environment.NewLine &
                        Environment.NewLine
        End If
        If CheckWerkcodeVoortgang(PMdbConnClone1, sWerkcode) = True Then
            sResult &= "- is geregistreerd als 'werkcode voor voortgangscontrole-werkzaamheden'. Zie evt. de module 'Voortgang' (onder menu beheer)." &
                        Environment.NewLine &
                        Environment.NewLine
        End If

        Dim sGebruikt As String = AantalKerenWerkcodeGebruikt(PMdbConnClone1, sWerkcode)
        If sGebruikt <> "" Then
            sResult &= sGebruikt & Environment.NewLine &
                        Environment.NewLine
        Else
            ' When the scan finds no reference and hits no error, the whole report is dropped,
            ' including any registration lines above, and the caller gets an empty string.
            sResult = ""
        End If

        Return sResult
    End Function

    ''' <summary>
    ''' Reads the whole tblWerkcodesWerkzaamheden table and returns True as soon as the text form of
    ''' any column in any row equals the code exactly, so the code may sit in any column of that
    ''' table.
    ''' </summary>
    Private Function CheckWerkcodeGeleideUren(ByVal database As BRANODEX.DataBase, sWerkcode As String) As Boolean

        Dim sSQL As String
        Dim dt As New System.Data.DataTable

        sSQL = "SELECT * FROM tblWerkcodesWerkzaamheden"

        database.GetData(sSQL, dt)

        For Each drRow As System.Data.DataRow In dt.Rows
            For Each dcColumn As System.Data.DataColumn In dt.Columns
                If drRow(dcColumn.ColumnName).ToString() = sWerkcode Then
                    Return True
                End If
            Next
        Next

        Return False
    End Function

    Private Function CheckWerkcodeVoortgang(ByVal database As BRANODEX.DataBase, sWerkcode As String) As Boolean

        Dim dt As New System.Data.DataTable
        database.GetData("SELECT * FROM tblVoortgangsControle", dt)

        ' An empty table gives False.
        Return dt.Rows.Cast(Of DataRow).Any(Function(dataRow) dataRow("Werkcode").ToString = sWerkcode)
    End Function

    ''' <summary>
    ''' Returns one line per table and column with matches, then the total. For example, 3 hits in
    ''' one table and 2 in another give two lines and 'Totaal aantal referenties: 5.'. The result is
    ''' empty only when nothing matched and no error occurred.
    ''' </summary>
    Private Function AantalKerenWerkcodeGebruikt(ByVal PMdbConnClone1 As BRANODEX.DataBase, sWerkcode As String) As String
        Dim sResult As String = ""
        Dim iAantalRecordsMetWerkcode As Integer = 0
        Dim iTotaal As Integer = 0

        ' Any exception ends the scan and adds a line about it to the result. Lines and counts
        ' found before it stay in the result and the total.
        Try
            '..Get all database's user-tables:
            Dim sSQL As String = "SELECT sysobjects.[name], max(sysindexes.[rows]) AS TableRows, CAST( CASE max(sysindexes.[rows]) WHEN 0 THEN -0 ELSE LOG10(max(sysindexes.[rows])) End AS NUMERIC(5,2)) AS L10_TableRows FROM sysindexes INNER JOIN sysobjects ON sysindexes.[id] = sysobjects.[id] WHERE sysobjects.xtype = 'U' " &
                                 " GROUP BY sysobjects.[name] ORDER BY sysobjects.[name]"

            Dim dt As New System.Data.DataTable()
            PMdbConnClone1.GetData(sSQL, dt)
            ' GetData keeps a failed query in ErrorCount; throw it, so the Catch below reports it.
            If PMdbConnClone1.ErrorCount > 0 Then Throw New Exception(PMdbConnClone1.GetErrorText(1))

            For Each objRow As System.Data.DataRow In dt.Rows
                Dim sTabelNaam As String = objRow("name").ToString

                '-- Not all tables are relevant:
                If Not sTabelNaam.Contains("~") AndAlso sTabelNaam <> "tblWerkcodes" AndAlso sTabelNaam <> "tblBTWWerkcodes" AndAlso sTabelNaam <> "tblVoortgangscontrolePersonen" Then
                    ' Column names come from INFORMATION_SCHEMA for this one table, with the table
                    ' name quoted through SqlTekst.
                    Dim sSQLcolumns As String = " SELECT column_name " &
                                                " FROM INFORMATION_SCHEMA.COLUMNS" &
                                                " WHERE table_name='" & SqlTekst(sTabelNaam) & "'"

                    Dim dtColumns As New System.Data.DataTable()

                    PMdbConnClone1.GetData(sSQLcolumns, dtColumns)
                    If PMdbConnClone1.ErrorCount > 0 Then Throw New Exception(PMdbConnClone1.GetErrorText(1))

                    For Each objRowColumns As System.Data.DataRow In dtColumns.Rows
                        Dim sVeldnaam As String = objRowColumns("column_name").ToString

                        ' Only these three exact column names are searched, and a table adds one
                        ' line for each of them that has matches.
                        If sVeldnaam = "Werkcode" OrElse sVeldnaam = "WerkzaamheidID" OrElse sVeldnaam = "Werkzaamheid" Then
                            ' Reset before each call, because CheckWerkcodeInTabellen writes the
                            ' count only when it finds rows.
                            iAantalRecordsMetWerkcode = 0
                            If CheckWerkcodeInTabellen(PMdbConnClone1, sTabelNaam, sVeldnaam, sWerkcode, iAantalRecordsMetWerkcode) = True Then
                                sResult &= "- in tabel '" & sTabelNaam & "' wordt in " & iAantalRecordsMetWerkcode.ToString & " record(s) aan deze werkcode gerefereerd." & Environment.NewLine & Environment.NewLine
                                iTotaal += iAantalRecordsMetWerkcode
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            ' The error line makes the result non-empty, so WerkcodesAnalyseren keeps its report.
            sResult &= "- de analyse is niet volledig uitgevoerd door een fout: " & ex.Message & Environment.NewLine & Environment.NewLine
        End Try

        If iTotaal <> 0 Then
            sResult &= "Totaal aantal referenties: " & iTotaal.ToString & "." & Environment.NewLine & Environment.NewLine
        End If

        Return sResult
    End Function

    ''' <summary>
    ''' Counts the rows whose given column equals the code exactly. iAantal is written only on a
    ''' hit, so callers reset it first. A database error throws, and inside
    ''' AantalKerenWerkcodeGebruikt that throw ends the scan.
    ''' </summary>
    Function CheckWerkcodeInTabellen(ByVal database As BRANODEX.DataBase, ByVal sTabelNaam As String, ByVal sVeldnaam As String, ByVal sWerkcode As String, ByRef iAantal As Integer) As Boolean

        Dim dt As New System.Data.DataTable()

        database.GetData(String.Format(" SELECT {0} FROM {1} WHERE {2} = '{3}'", sVeldnaam, sTabelNaam, sVeldnaam, SqlTekst(sWerkcode)), dt)
        If database.ErrorCount > 0 Then Throw New Exception(database.GetErrorText(1))

        '-- Test of deze WerkcodeID voorkomt:
        If dt.Rows.Count <> 0 Then
            iAantal = dt.Rows.Count
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Replaces the old code with the new one in every matching row of one table column. An empty
    ''' old code also matches NULL: with old '' and new 'A1', rows holding '' or NULL both get A1.
    ''' </summary>
    Sub WijzigWerkcodeInTabellen(ByVal PMdbConnClone1 As BRANODEX.DataBase, ByVal sTabelNaam As String, ByVal sVeldnaam As String, ByVal sOudeWerkcode As String, ByVal sNweWerkcode As String)

        Dim sSQL As String = " UPDATE " & sTabelNaam & " SET " & sVeldnaam & "='" & SqlTekst(sNweWerkcode) & "'"
        If sOudeWerkcode = "" Then
            sSQL &= " WHERE " & sVeldnaam & "='" & SqlTekst(sOudeWerkcode) & "' OR " & sVeldnaam & " Is Null"
        Else
            sSQL &= " WHERE " & sVeldnaam & "='" & SqlTekst(sOudeWerkcode) & "'"
        End If

        PMdbConnClone1.ExecSQL(sSQL)

        '-- database error?
        If PMdbConnClone1.ErrorCount > 0 Then
            ' Unlike the analysis, an error here is shown to the user instead of being thrown, and
            ' the caller gets no sign of it.
            Dim sMessage As String = PMdbConnClone1.GetErrorText(1)
            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van waarden naar tabel " & sTabelNaam & "!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & sMessage, "", Nothing)
        End If
    End Sub

    '-- Maakt een tekstwaarde veilig voor gebruik binnen enkele aanhalingstekens in SQL:
    Private Function SqlTekst(ByVal sWaarde As String) As String
        ' Nothing becomes an empty string and each single quote is doubled, so it's becomes it''s.
        Return If(sWaarde, "").Replace("'", "''")
    End Function
End Class
