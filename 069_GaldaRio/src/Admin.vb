''' <summary>
''' Typed DataSet Admin: the list of administrations of a data folder, kept as admin.xml: file code (Bestand) and company name (Administratie).
''' </summary>
Partial Public Class Admin
    Inherits DataSet

    Public Sub New()
        DataSetName = "Admin"
        Dim tAdministraties As New DataTable("Administraties")
        tAdministraties.Columns.Add("Bestand", GetType(System.String))
        tAdministraties.Columns.Add("Administratie", GetType(System.String))
        Tables.Add(tAdministraties)
    End Sub
End Class
