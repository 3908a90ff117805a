' Reports where a work code is used in the SQL Server database, renames it everywhere it occurs,
' or deletes it from its own definition tables. WerkcodesAnalyseren joins role checks against
' fixed tables (guided-form work, progress control, leave codes in Systeem) with
' WerkcodeTabelLoop. That loop finds candidate tables by column name through sys.tables and
' INFORMATION_SCHEMA. For each table it either counts matching rows with CheckWerkcodeInTabellen
' or rewrites them with WijzigWerkcodeInTabellen. Database errors are read from ErrorCount and
' GetErrorText(1) after each call rather than caught as exceptions.
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO.TextReader
Imports System.Windows
Imports System.Linq
Imports System.Xml.XPath
Imports ClosedXML
Imports ClosedXML.Excel

Public Class clsWerkcodesWijzigen
    ''' <summary>
    ''' Used here only to show error message boxes when an update or delete fails.
    ''' </summary>
    Private PMmisc As BRANODEX.Miscelaneous = New BRANODEX.Miscelaneous()

    ''' <summary>
    ''' bDirect chooses which role checks run: True checks the guided-form and progress tables,
    ''' False checks the leave-code columns of Systeem. The reference scan then runs with both loop
    ''' flags False, so it only counts, never updates, and never stops early. The result is Dutch
    ''' report text.
    ''' </summary>
    Public Function WerkcodesAnalyseren(PMdbConnClone1 As BRANODEX.DataBase, ByVal sWerkcode As String, ByVal bDirect As Boolean) As String
        Dim sAntwoord As String = "Analyseresultaat voor werkcode '" & sWerkcode & "':" & Environment.NewLine & Environment.NewLine

        'Kijken of er geleide werkzaamheden in tblWerkcodesWerkzaamheden zijn gedefinieerd:
        If bDirect = True Then
            If CheckWerkcodeGeleideUren(PMdbConnClone1, sWerkcode) = True Then
                sAntwoord &= "- is geregistreerd als 'werkcode voor geleideformulieren' (jaarrekening, salarisadministratie, etc.)." & Environment.NewLine & Environment.NewLine
            End If

            If CheckWerkcodeVoortgang(PMdbConnClone1, sWerkcode) = True Then
                sAntwoord &= "- is geregistreerd als 'werkcode voor voortgangscontrole-werkzaamheden'. Zie evt. de module 'Voortgang' (onder menu beheer)." & Environment.NewLine & Environment.NewLine
            End If
        Else
            If CheckWerkcodeVerlofUren(PMdbConnClone1, sWerkcode) = True Then
                sAntwoord &= "- is geregistreerd als 'werkcode bijzondere uren' (ATV, ziekte, bijzonder verlof, etc.). Zie evt. de module 'Personeel' (onder menu beheer)." & Environment.NewLine & Environment.NewLine
            End If
        End If

        'Kijken of er tabellen zijn die deze werkcode gebruiken:
        Dim sResult As String = WerkcodeTabelLoop(PMdbConnClone1, sWerkcode, False, False)
        ' An empty result means the scan found no references and raised no error, because the
        ' loop's Catch always appends a message.
        If sResult <> "" Then
            sAntwoord &= sResult
        Else
            sAntwoord &= "- in geen van de functietabellen wordt aan deze werkcode gerefereerd."
        End If

        Return sAntwoord
    End Function

    ''' <summary>
    ''' Every column of every row is compared as text, so a match in any column counts, not only in
    ''' a dedicated code column.
    ''' </summary>
    Public Function CheckWerkcodeGeleideUren(database As BRANODEX.DataBase, ByVal sWerkcode As String) As Boolean
        Dim dtWerkcodes As New DataTable
        database.GetData("SELECT * FROM tblWerkcodesWerkzaamheden", dtWerkcodes)
        For Each r As DataRow In dtWerkcodes.Rows
            For Each c As DataColumn In dtWerkcodes.Columns
                If r.Item(c.ColumnName).ToString = sWerkcode Then
                    Return True
                End If
            Next
        Next

        Return False
    End Function

    Public Function CheckWerkcodeVoortgang(database As BRANODEX.DataBase, ByVal sWerkcode As String) As Boolean
        Dim dtVoortgangsControle As New DataTable
        database.GetData("SELECT * FROM tblVoortgangsControle", dtVoortgangsControle)

        ' Requires a Werkcode column; Any stops at the first matching row.
        Return dtVoortgangsControle.Rows.Cast(Of DataRow)().Any(Function(dataRow) dataRow.Item("Werkcode").ToString = sWerkcode)
    End Function

    Public Function CheckWerkcodeVerlofUren(database As BRANODEX.DataBase, ByVal sWerkcode As String) As Boolean
        Dim dtSysteem As New DataTable
        database.GetData("SELECT VakantieCode, ATVCode, FeestCode, ZiekteCode, BijzonderCode, StudieCode FROM Systeem", dtSysteem)

        ' Matches if any row holds the code in any of the six leave-type columns.
        Return dtSysteem.Rows.Cast(Of DataRow)().Any(Function(dataRow) dataRow.Item("VakantieCode").ToString = sWerkcode OrElse dataRow.Item("ATVCode").ToString = sWerkcode OrElse dataRow.Item("FeestCode").ToString = sWerkcode OrElse dataRow.Item("ZiekteCode").ToString = sWerkcode OrElse dataRow.Item("BijzonderCode").ToString = sWerkcode OrElse dataRow.Item("StudieCode").ToString = sWerkcode)
    End Function

    ''' <summary>
    ''' In check mode, bAlleenKijkenOfWerkcodeGebruiktWordtJN makes the loop return "Wordt
    ''' gebruikt!" once a reference is counted outside the definition tables. bWijzigenJN switches
    ''' from counting to updating, and sNweWerkcode is only read when updating.
    ''' </summary>
    Public Function WerkcodeTabelLoop(PMdbConnClone1 As BRANODEX.DataBase, ByVal sWerkcode As String,
                ByVal bAlleenKijkenOfWerkcodeGebruiktWordtJN As Boolean, ByVal bWijzigenJN As Boolean, Optional ByVal sNweWerkcode As String = "") As String

        Dim sReturn As String = ""
        Dim iAantalReturn As Integer = 0
        Dim iTotaalAantalReturn As Integer = 0

        Try
            ' DISTINCT is needed because the join yields one row per matching column. The LIKE
            ' pattern is wider than the exact four names tested further down. A table whose only
            ' match is another Werkzaamheid... column is listed but contributes nothing.
            Dim sSqlStrTabellen As String = " SELECT DISTINCT t.name AS table_name, SCHEMA_NAME(schema_id) AS schema_name " & _
                                            "FROM sys.tables AS t INNER JOIN sys.columns c ON t.OBJECT_ID = c.OBJECT_ID WHERE c.name = 'Werkcode' OR c.name = 'WerkcodeID' OR c.name LIKE 'Werkzaamheid%' " & _
                                            "ORDER BY schema_name, table_name"

            Dim dtSQLtabellen As New DataTable
            PMdbConnClone1.GetData(sSqlStrTabellen, dtSQLtabellen)
            ' GetData keeps a failed query in ErrorCount; throw it, so the Catch below reports it.
            If PMdbConnClone1.ErrorCount > 0 Then Throw New Exception(PMdbConnClone1.GetErrorText(1))
            For Each drSqlTabel As DataRow In dtSQLtabellen.Rows
                Dim sTabelNaam As String = drSqlTabel("table_name").ToString

                ' These three tables are skipped in both counting and updating.
                If sTabelNaam = "tblGeleideJRWerkzaamheden" OrElse sTabelNaam = "tblGeleideJRFormulierenInhoud" OrElse sTabelNaam = "tmpBTWWerkcodes" Then
                    Continue For
                End If

                sSqlStrTabellen = " SELECT column_name " & _
                                  " FROM INFORMATION_SCHEMA.COLUMNS" & _
                                  " WHERE table_name='" & Replace(sTabelNaam, "'", "''") & "'"
                Dim dtSqlVelden As New DataTable
                PMdbConnClone1.GetData(sSqlStrTabellen, dtSqlVelden)
                If PMdbConnClone1.ErrorCount > 0 Then Throw New Exception(PMdbConnClone1.GetErrorText(1))
                For Each drSqlVeld As DataRow In dtSqlVelden.Rows
                    Dim sVeldNaam As String = drSqlVeld("column_name").ToString
                    ' Each matching column of a table is handled separately, so counts add up. For
                    ' example, 3 rows on Werkcode plus 2 on WerkzaamheidID in one table add 5 to
                    ' the total.
                    If sVeldNaam = "Werkcode" OrElse sVeldNaam = "WerkcodeID" OrElse sVeldNaam = "WerkzaamheidID" OrElse sVeldNaam = "Werkzaamheid" Then
                        ' The reset is required because the ByRef count is left untouched when
                        ' CheckWerkcodeInTabellen finds no rows. Without it, the previous column's
                        ' count would be reported again.
                        iAantalReturn = 0

                        ' Update mode also rewrites the five definition tables, so the code's own
                        ' definition is renamed along with its references.
                        If bWijzigenJN = True Then
                            Dim bResult As Boolean = WijzigWerkcodeInTabellen(PMdbConnClone1, sTabelNaam, sVeldNaam, sWerkcode, sNweWerkcode, iAantalReturn)
                            If bResult = True Then
                                sReturn &= "- in tabel '" & sTabelNaam & "' zijn " & iAantalReturn.ToString & " record(s) gewijzigd." & Environment.NewLine & Environment.NewLine
                                iTotaalAantalReturn += iAantalReturn
                            Else
                                ' On failure the count is -1 and is not added to the total. The
                                ' loop continues with the next table.
                                sReturn &= "- in tabel '" & sTabelNaam & "' zijn géén record(s) gewijzigd door een opgetreden fout." & Environment.NewLine & Environment.NewLine
                            End If
                        ElseIf sTabelNaam <> "tblWerkcodes" AndAlso sTabelNaam <> "tblWerkcodeTariefcodes" AndAlso sTabelNaam <> "tblWerkcodeBtwTypen" AndAlso sTabelNaam <> "tblWerkcodeArtikelen" AndAlso sTabelNaam <> "tblBTWWerkcodes" Then
                            If CheckWerkcodeInTabellen(PMdbConnClone1, sTabelNaam, sVeldNaam, sWerkcode, iAantalReturn) = True Then
                                sReturn &= "- in tabel '" & sTabelNaam & "' wordt in " & iAantalReturn.ToString & " record(s) aan deze werkcode gerefereerd." & Environment.NewLine & Environment.NewLine
                                iTotaalAantalReturn += iAantalReturn
                            End If
                        End If

                        If sTabelNaam <> "tblWerkcodes" AndAlso sTabelNaam <> "tblWerkcodeTariefcodes" AndAlso sTabelNaam <> "tblWerkcodeBtwTypen" AndAlso sTabelNaam <> "tblWerkcodeArtikelen" AndAlso sTabelNaam <> "tblBTWWerkcodes" Then
                            ' This is checked after every column outside the definition tables.
                            ' The first nonzero total ends the scan immediately.
                            If bAlleenKijkenOfWerkcodeGebruiktWordtJN = True AndAlso iTotaalAantalReturn > 0 Then
                                Return "Wordt gebruikt!"
                            End If
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            ' A scan that did not finish cannot show the code is unused.
            If bAlleenKijkenOfWerkcodeGebruiktWordtJN = True Then Return "Wordt gebruikt!"
            ' Text collected before the error is kept, followed by the error message.
            sReturn &= "- de analyse is niet volledig uitgevoerd door een fout: " & ex.Message & Environment.NewLine & Environment.NewLine
        End Try

        ' The summary appears only when something was counted or changed. For example, 4 plus 2
        ' references gives "Totaal aantal referenties: 6." followed by the delete warning.
        If iTotaalAantalReturn <> 0 Then
            If bWijzigenJN = True Then
                sReturn &= "Werkcode gewijzigd in " & iTotaalAantalReturn.ToString & " records."
            Else
                sReturn &= "Totaal aantal referenties: " & iTotaalAantalReturn.ToString & "." & Environment.NewLine & Environment.NewLine & "Deze werkcode mag NIET worden verwijderd!"
            End If
        End If

        Return sReturn
    End Function


    ''' <summary>
    ''' Table and column names come from the catalog and are inserted as-is, while the code value
    ''' has its quotes doubled. iAantal is set only when rows match. A database error is thrown so
    ''' that the loop's Catch reports it.
    ''' </summary>
    Public Function CheckWerkcodeInTabellen(database As BRANODEX.DataBase, ByVal sTabelNaam As String, ByVal sVeldnaam As String, ByVal sWerkcode As String, ByRef iAantal As Integer) As Boolean
        Dim dt As New DataTable
        database.GetData(String.Format("SELECT {0} FROM {1} WHERE {2} = '{3}'", sVeldnaam, sTabelNaam, sVeldnaam, Replace(sWerkcode, "'", "''")), dt)
        If database.ErrorCount > 0 Then Throw New Exception(database.GetErrorText(1))

        If dt.Rows.Count <> 0 Then
            iAantal = dt.Rows.Count
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' ExecSQL's return value is taken as the affected row count. On a database error, a message
    ''' box is shown, iAantal becomes -1 and False is returned, instead of throwing.
    ''' </summary>
    Public Function WijzigWerkcodeInTabellen(PMdbConnClone1 As BRANODEX.DataBase, ByVal sTabelNaam As String, ByVal sVeldnaam As String, ByVal sOudeWerkcode As String, ByVal sNweWerkcode As String, ByRef iAantal As Integer) As Boolean
        Dim sSQL As String = " UPDATE " & sTabelNaam & " SET " & sVeldnaam & "='" & Replace(sNweWerkcode, "'", "''") & "' WHERE " & sVeldnaam & "='" & Replace(sOudeWerkcode, "'", "''") & "'"

        iAantal = PMdbConnClone1.ExecSQL(sSQL)

        If PMdbConnClone1.ErrorCount > 0 Then
            Dim sSQLerr As String = PMdbConnClone1.GetErrorText(1)
            PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven van waarden naar tabel " & sTabelNaam & "!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. Neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & sSQLerr, "", Nothing)
            iAantal = -1
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Removes the code from the three link tables keyed by WerkcodeID and from tblBTWWerkcodes,
    ''' with tblWerkcodes last. These are the five tables the reference scan ignores when counting.
    ''' </summary>
    Public Function VerwijderWerkcodeUitDatabase(PMdbConnClone1 As BRANODEX.DataBase, ByVal sWerkcode As String) As Boolean
        Dim sSQL As String = " DELETE FROM tblWerkcodeTariefcodes WHERE WerkcodeID='" & Replace(sWerkcode, "'", "''") & "'"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " DELETE FROM tblWerkcodeBtwTypen WHERE WerkcodeID='" & Replace(sWerkcode, "'", "''") & "'"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " DELETE FROM tblWerkcodeArtikelen WHERE WerkcodeID='" & Replace(sWerkcode, "'", "''") & "'"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " DELETE FROM tblBTWWerkcodes WHERE Werkcode='" & Replace(sWerkcode, "'", "''") & "'"
        PMdbConnClone1.ExecSQL(sSQL)
        sSQL = " DELETE FROM tblWerkcodes WHERE Werkcode='" & Replace(sWerkcode, "'", "''") & "'"
        PMdbConnClone1.ExecSQL(sSQL)

        ' ErrorCount is checked only after all five deletes, so every statement runs even if an
        ' earlier one failed. A single error message is then shown.
        If PMdbConnClone1.ErrorCount > 0 Then
            Dim sSQLerr As String = PMdbConnClone1.GetErrorText(1)
            PMmisc.msgBoxError("Er is een fout opgetreden: de werkcode is NIET verwijderd!" & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & sSQLerr, "", Nothing)
            Return False
        Else
            Return True
        End If
    End Function

End Class
