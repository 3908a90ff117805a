' Fills an observable list with one entry per row of tblIsoLanden, each holding the row's ID, Naam
' and IsoCode2, sorted by Naam. Only those three columns are selected, rather than every column.
Imports BRANODEX.Configuration
Imports System.Collections.ObjectModel

Public Class clsListLanden
    Inherits ObservableCollection(Of Landen)

    Private PMdb As BRANODEX.DataBase = Nothing
#Region "Categorieën"
    Public Sub New()
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        Dim sSQL As String = ""

        ' Sorting by Naam rather than by code means the list order follows the country name text.
        sSQL = " SELECT ID, IsoCode2, Naam  FROM tblIsoLanden ORDER BY Naam"
        Dim data As New DataTable
        PMdb.GetData(sSQL, data)
        For Each row As DataRow In data.Rows
            ' The constructor takes ID, Naam, then IsoCode2, which differs from the SELECT order.
            ' Mapping is by column name, so this mismatch is harmless, but argument order must
            ' follow the constructor.
            Add(New Landen(row("ID").ToString, row("Naam").ToString, row("IsoCode2").ToString))
        Next row
    End Sub
#End Region

End Class

''' <summary>
''' Three string values with no change notification; sLandIsoCode2 carries the IsoCode2 column as
''' read.
''' </summary>
Public Class Landen
    Private _LandID As String
    Private _LandNaam As String
    Private _LandIsoCode2 As String

    Public Sub New(sID As String, sNaam As String, sIsoCode2 As String)

        _LandID = sID
        _LandNaam = sNaam
        _LandIsoCode2 = sIsoCode2
    End Sub

    Public Property sLandID As String
        Get
            Return _LandID
        End Get
        Set(ByVal value As String)
            _LandID = value
        End Set
    End Property
    Public Property sLandNaam As String
        Get
            Return _LandNaam
        End Get
        Set(ByVal value As String)
            _LandNaam = value
        End Set
    End Property
    Public Property sLandIsoCode2 As String
        Get
            Return _LandIsoCode2
        End Get
        Set(ByVal value As String)
            _LandIsoCode2 = value
        End Set
    End Property
End Class
