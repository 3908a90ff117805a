Imports System.IO
Imports BRANODEX.Configuration

''' <summary>
''' The maintenance actions of the 'Algemeen' tab. Each returns the text that is shown and logged.
''' </summary>
Public Class clsAlgemeenOnderhoud

    Private PMfuncties As New clsFuncties

    ''' <summary>
    ''' Removes from every search code the spaces and the characters a code may not hold. A code
    ''' that another relation already has gets a number after it (ABC, ABC1, ABC2, ...). The
    ''' relation's digital dossier folder is renamed with it, and its file registrations (tblDocs)
    ''' are pointed at the renamed folder.
    ''' </summary>
    Public Function ZoekcodesOptimaliseren(database As BRANODEX.DataBase) As String
        Dim dtNAW As New DataTable
        database.GetData("SELECT RelatieID, Zoekcode FROM tblNAW ORDER BY Zoekcode", dtNAW)
        Dim codes As New HashSet(Of String)(dtNAW.Rows.Cast(Of DataRow).Select(Function(r) r("Zoekcode").ToString), StringComparer.OrdinalIgnoreCase)
        Dim sDossier As String = ConfigService.Current.DigitaalDossier
        Dim sResult As String = ""
        Dim iAantal As Integer = 0
        Dim dtDocs As DataTable = Nothing

        For Each row As DataRow In dtNAW.Rows
            Dim sOud As String = row("Zoekcode").ToString
            Dim sNieuw As String = New String(sOud.Where(Function(c) c <> " "c AndAlso Not PMfuncties.ASCIIfout(c)).ToArray())
            If sNieuw = sOud Then Continue For
            If sNieuw = "" Then sNieuw = row("RelatieID").ToString
            Dim sBasis As String = sNieuw
            Dim i As Integer = 1
            While codes.Contains(sNieuw)
                sNieuw = sBasis & i.ToString
                i += 1
            End While

            database.UpdateRecords("tblNAW", New Hashtable From {{"Zoekcode", sNieuw}}, New Hashtable From {{"RelatieID", row("RelatieID")}})
            If database.ErrorCount > 0 Then
                sResult &= "- '" & sOud & "' is NIET gewijzigd: " & database.GetErrorText(1) & Environment.NewLine
                Continue For
            End If
            codes.Remove(sOud)
            codes.Add(sNieuw)
            iAantal += 1
            sResult &= "- '" & sOud & "' is gewijzigd in '" & sNieuw & "'." & Environment.NewLine

            If Not String.IsNullOrEmpty(sDossier) AndAlso Directory.Exists(Path.Combine(sDossier, sOud)) AndAlso Not Directory.Exists(Path.Combine(sDossier, sNieuw)) Then
                Directory.Move(Path.Combine(sDossier, sOud), Path.Combine(sDossier, sNieuw))
            End If

            If dtDocs Is Nothing Then
                dtDocs = New DataTable
                database.GetData("SELECT Doc_id, Rel_id, Pad FROM tblDocs", dtDocs)
            End If
            DocumentenVolgen(database, dtDocs.Select("Rel_id = " & CInt(row("RelatieID"))), sOud, sNieuw)
        Next

        Return "Aantal gewijzigde zoekcodes: " & iAantal.ToString & "." & Environment.NewLine & Environment.NewLine & sResult
    End Function

    ''' <summary>
    ''' Points the relation's file registrations at its renamed dossier folder. Pad is stored relative to the dossier
    ''' (SStripFilePath), so the search-code folder comes first.
    ''' </summary>
    Private Sub DocumentenVolgen(database As BRANODEX.DataBase, docs As DataRow(), sOud As String, sNieuw As String)
        For Each doc As DataRow In docs
            Dim sPad As String = doc("Pad").ToString & "\"
            If sPad.StartsWith(sOud & "\", StringComparison.OrdinalIgnoreCase) Then
                sPad = sNieuw & sPad.Substring(sOud.Length)
                database.UpdateRecords("tblDocs", New Hashtable From {{"Pad", sPad.Substring(0, sPad.Length - 1)}}, New Hashtable From {{"Doc_id", doc("Doc_id")}})
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes what was entered under the 'Admin' login: the rows with its PersoonID in every table
    ''' that has a PersoonID column, except the login itself (tblPersoneelEigen).
    ''' </summary>
    Public Function AdminNeutraliseren(database As BRANODEX.DataBase) As String
        Dim iAdmin As Integer = CInt(database.GetValue("PersoonID", "tblPersoneelEigen", "Inlognaam='Admin'", 0))
        If iAdmin = 0 Then Return "Er is geen 'Admin'-login gevonden."

        Dim dtTabellen As New DataTable
        database.GetData("SELECT c.TABLE_NAME FROM INFORMATION_SCHEMA.COLUMNS c INNER JOIN INFORMATION_SCHEMA.TABLES t ON t.TABLE_SCHEMA = c.TABLE_SCHEMA AND t.TABLE_NAME = c.TABLE_NAME" &
                         " WHERE t.TABLE_TYPE = 'BASE TABLE' AND c.COLUMN_NAME = 'PersoonID' AND c.TABLE_NAME <> 'tblPersoneelEigen' ORDER BY c.TABLE_NAME", dtTabellen)
        Dim sResult As String = ""
        For Each row As DataRow In dtTabellen.Rows
            Dim sTabel As String = row("TABLE_NAME").ToString
            Dim iAantal As Integer = database.DeleteRecords(sTabel, New Hashtable From {{"PersoonID", iAdmin}})
            If database.ErrorCount > 0 Then
                sResult &= "- " & sTabel & ": NIET verwijderd (" & database.GetErrorText(1) & ")" & Environment.NewLine
            ElseIf iAantal > 0 Then
                sResult &= "- " & sTabel & ": " & iAantal.ToString & " record(s) verwijderd" & Environment.NewLine
            End If
        Next

        Return "Invoergegevens op naam van de 'Admin'-login:" & Environment.NewLine & Environment.NewLine & If(sResult = "", "- geen gevonden", sResult)
    End Function

    ''' <summary>
    ''' After a restore, backup, update or upgrade: the database master key is encrypted again by
    ''' the service master key of this server, so that SQL Server opens it itself. Returns "" when
    ''' SQL Server refuses (no rights, or the key does not open on this server).
    ''' </summary>
    Public Function ResetEncryption(database As BRANODEX.DataBase) As String
        database.ExecSQL("IF EXISTS (SELECT * FROM sys.symmetric_keys WHERE name = '##MS_DatabaseMasterKey##') ALTER MASTER KEY ADD ENCRYPTION BY SERVICE MASTER KEY")
        If database.ErrorCount > 0 Then
            database.GetErrorText(1)
            Return ""
        End If
        Return "De databasesleutel is opnieuw versleuteld met de servicesleutel van deze server."
    End Function

End Class
