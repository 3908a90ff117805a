' Loads tblPersoneelEigenOpleidingenStudiestatus into an observable list of ID and Studiestatus
' pairs when constructed. The items are ordered by the Studiestatus text.
Imports BRANODEX.Configuration
Imports System.Collections.ObjectModel

Public Class clsListStudiestatussen
    Inherits ObservableCollection(Of Studiestatussen)
    Private PMdb As BRANODEX.DataBase = Nothing

    ''' <summary>
    ''' GetData fills the local DataTable, and each row then becomes one list item; zero rows
    ''' produce an empty list.
    ''' </summary>
    Public Sub New()
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

        Dim sSQL As String = " SELECT * FROM tblPersoneelEigenOpleidingenStudiestatus ORDER BY Studiestatus"
        Dim data As New DataTable
        PMdb.GetData(sSQL, data)
        For Each row As DataRow In data.Rows
            ' The status text comes from the Studiestatus column, so renaming that column means
            ' changing both the query's ORDER BY and this lookup.
            Add(New Studiestatussen(row("ID").ToString, row("Studiestatus").ToString))
        Next row
    End Sub

End Class

''' <summary>
''' Plain pair of strings; its setters raise no events.
''' </summary>
Public Class Studiestatussen
    Private _StatusID As String
    Private _StatusNaam As String

    Public Sub New(sID As String, sNaam As String)
        _StatusID = sID
        _StatusNaam = sNaam
    End Sub

    Public Property sStatusID As String
        Get
            Return _StatusID
        End Get
        Set(ByVal value As String)
            _StatusID = value
        End Set
    End Property
    Public Property sStatusNaam As String
        Get
            Return _StatusNaam
        End Get
        Set(ByVal value As String)
            _StatusNaam = value
        End Set
    End Property
End Class
