' Loads tblEntiteiten into an observable list of ID and Entiteit pairs when constructed, sorted by
' the Entiteit column, for use as a bindable choice list.
Imports BRANODEX.Configuration
Imports System.Collections.ObjectModel

Public Class clsListEntiteiten
    Inherits ObservableCollection(Of Entiteiten)

    Private PMdb As BRANODEX.DataBase = Nothing
#Region "Categorieën"
    ''' <summary>
    ''' Database access happens entirely inside the constructor; an empty table simply yields an
    ''' empty list.
    ''' </summary>
    Public Sub New()
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        Dim sSQL As String = ""

        sSQL = " SELECT * FROM tblEntiteiten ORDER BY Entiteit"
        Dim data As New DataTable
        PMdb.GetData(sSQL, data)
        For Each row As DataRow In data.Rows
            ' The ID and Entiteit columns must exist under these names, since they are read by
            ' name rather than by position.
            Add(New Entiteiten(row("ID").ToString, row("Entiteit").ToString))
        Next row
    End Sub
#End Region

End Class

''' <summary>
''' Simple holder with no change notification; both values are kept as strings.
''' </summary>
Public Class Entiteiten
    Private _EntiteitID As String
    Private _EntiteitNaam As String

    Public Sub New(sID As String, sNaam As String)

        _EntiteitID = sID
        _EntiteitNaam = sNaam
    End Sub

    Public Property sEntiteitID As String
        Get
            Return _EntiteitID
        End Get
        Set(ByVal value As String)
            _EntiteitID = value
        End Set
    End Property
    Public Property sEntiteitNaam As String
        Get
            Return _EntiteitNaam
        End Get
        Set(ByVal value As String)
            _EntiteitNaam = value
        End Set
    End Property

End Class
