' Reads all rows of tblPersoneelEigenContractsoorten once, at construction, and exposes them as an
' observable list of ID and Soort pairs ordered by Soort.
Imports BRANODEX.Configuration
Imports System.Collections.ObjectModel

Public Class clsListContractSoorten
    Inherits ObservableCollection(Of ContractType)

    Private PMdb As BRANODEX.DataBase = Nothing
#Region "Categorieën"
    ''' <summary>
    ''' The collection only notifies on Add here; it has no reload method, so a fresh instance is
    ''' the way to pick up table edits.
    ''' </summary>
    Public Sub New()
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        Dim sSQL As String = ""

        sSQL = " SELECT * FROM tblPersoneelEigenContractsoorten ORDER BY Soort"
        Dim data As New DataTable
        PMdb.GetData(sSQL, data)
        For Each row As DataRow In data.Rows
            ' ID and Soort are looked up by column name and stored as strings.
            Add(New ContractType(row("ID").ToString, row("Soort").ToString))
        Next row
    End Sub
#End Region

End Class

''' <summary>
''' Setters do not raise change events, so edits to an item are not seen by bound controls.
''' </summary>
Public Class ContractType
    Private _SoortID As String
    Private _SoortNaam As String

    Public Sub New(sID As String, sNaam As String)

        _SoortID = sID
        _SoortNaam = sNaam
    End Sub

    Public Property sSoortID As String
        Get
            Return _SoortID
        End Get
        Set(ByVal value As String)
            _SoortID = value
        End Set
    End Property
    Public Property sSoortNaam As String
        Get
            Return _SoortNaam
        End Get
        Set(ByVal value As String)
            _SoortNaam = value
        End Set
    End Property

End Class
