' Fills an observable list of Verzekeringen from the database when the object is constructed. The
' query merges stored policies that have a policy number with placeholder rows for insurance IDs
' that tblPersoneelEigenWagenparkbeheer still uses but the policy table lacks.
Imports PM.DatabaseExtensions
Imports System.Collections.ObjectModel

Public Class clsListVerzekeringen
    Inherits ObservableCollection(Of Verzekeringen)

    Private PMdb As BRANODEX.DataBase = Nothing
    Public Sub New()
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' Style 105 writes the date as dd-mm-yyyy, and NULL amounts become 0, so CDec below never
        ' meets NULL. A placeholder for ID 7 shows 'Oorspr. ID: 7' with insurer 'verwijderd?' and
        ' sorts by that text.
        Dim sSQL As String = " SELECT ID, Polisnummer, BedrijfsNaam AS Verzekeraar, CONVERT(VarChar, Ingangsdatum, 105) AS Ingangsdatum, CASE WHEN VerzekerdBedrag Is NULL THEN 0 ELSE VerzekerdBedrag END AS VerzekerdBedrag" &
                             " FROM tblPersoneelEigenVerzekeringen" &
                             " LEFT JOIN tblNAW ON tblPersoneelEigenVerzekeringen.VerzekeraarID = tblNAW.RelatieID" &
                             " WHERE (Polisnummer Is Not NULL)" &
                             " UNION SELECT VerzekeringID AS ID, 'Oorspr. ID: ' + CONVERT(VarChar, VerzekeringID) AS Polisnummer, 'verwijderd?' AS Verzekeraar, Null AS Ingangsdatum, 0  AS VerzekerdBedrag" &
                             " FROM tblPersoneelEigenWagenparkbeheer" &
                             " WHERE VerzekeringID Not In (SELECT ID FROM tblPersoneelEigenVerzekeringen)" &
                             " ORDER BY Polisnummer ASC"
        Dim PMdt As New DataTable
        PMdb.GetData(sSQL, PMdt)
        For Each row As DataRow In PMdt.Rows
            Me.Add(New Verzekeringen(row("ID").ToString, row("Polisnummer").ToString, row("Verzekeraar").ToString, row("Ingangsdatum").ToString, CDec(row("VerzekerdBedrag"))))
        Next
    End Sub
End Class
