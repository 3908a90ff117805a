' Creates an observable list of FunctieID and Omschrijving pairs from tblFuncties at construction.
' The items are ordered by Omschrijving, because Add appends them in query row order.
Imports BRANODEX.Configuration
Imports System.Collections.ObjectModel

Public Class clsListFuncties
    Inherits ObservableCollection(Of Functies)

    Private PMdb As BRANODEX.DataBase = Nothing
    ''' <summary>
    ''' Runs a single query and adds one item per returned row. Nothing is cached elsewhere, so
    ''' every new instance queries the database again.
    ''' </summary>
    Public Sub New()
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        Dim sSQL As String = ""

        sSQL = " SELECT * FROM tblFuncties ORDER BY Omschrijving"
        Dim data As New DataTable
        PMdb.GetData(sSQL, data)
        For Each row As DataRow In data.Rows
            ' The name is taken from Omschrijving, not from a column called name, so a change to
            ' that column's name must be mirrored here.
            Add(New Functies(row("FunctieID").ToString, row("Omschrijving").ToString))
        Next row
    End Sub
End Class
''' <summary>
''' Setters store the value without raising any event.
''' </summary>
Public Class Functies
    Private _FunctieID As String
    Private _FunctieNaam As String

    Public Sub New(sID As String, sNaam As String)
        _FunctieID = sID
        _FunctieNaam = sNaam
    End Sub

    Public Property sFunctieID As String
        Get
            Return _FunctieID
        End Get
        Set(ByVal value As String)
            _FunctieID = value
        End Set
    End Property
    Public Property sFunctieNaam As String
        Get
            Return _FunctieNaam
        End Get
        Set(ByVal value As String)
            _FunctieNaam = value
        End Set
    End Property
End Class
