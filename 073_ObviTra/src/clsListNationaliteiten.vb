' Loads every row of tblIsoLanden once, in the constructor, into an observable list of
' Nationaliteiten sorted by name. A bound view therefore gets a filled list as soon as the object
' is created.
Imports PM.DatabaseExtensions
Imports System.Collections.ObjectModel

Public Class clsListNationaliteiten
    Inherits ObservableCollection(Of Nationaliteiten)

    Private PMdb As BRANODEX.DataBase = Nothing

    Public Sub New()
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        Dim sSQL As String = " SELECT ID, IsoCode2, Naam " &
                             " FROM tblIsoLanden" &
                             " ORDER BY Naam"

        Dim PMdt As New DataTable
        PMdb.GetData(sSQL, PMdt)
        For Each row As DataRow In PMdt.Rows
            ' ToString turns a NULL column into an empty string.
            Me.Add(New Nationaliteiten(row("ID").ToString, row("Naam").ToString, row("IsoCode2").ToString))
        Next

    End Sub

End Class
