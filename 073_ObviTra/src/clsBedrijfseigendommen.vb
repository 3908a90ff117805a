' Builds an observable list of ID and Soort pairs from tblPersoneelEigenBedrijfseigendommenSoorten
' at construction time, sorted by Soort. Rows whose Soort is the literal 'xxx' are left out.
Imports BRANODEX.Configuration
Imports System.Collections.ObjectModel

Public Class clsListBedrijfseigendommen
    Inherits ObservableCollection(Of EigendomType)

    Private PMdb As BRANODEX.DataBase = Nothing
#Region "Categorieën"
    Public Sub New()
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        Dim sSQL As String = ""

        ' Under standard SQL comparison, rows with a null Soort also fail the <> test and are
        ' dropped along with 'xxx'.
        sSQL = " SELECT * FROM tblPersoneelEigenBedrijfseigendommenSoorten WHERE Soort <> 'xxx' ORDER BY Soort"
        Dim data As New DataTable
        PMdb.GetData(sSQL, data)
        For Each row As DataRow In data.Rows
            ' Each item stores the ID and Soort columns as strings, whatever their column types
            ' are in the table.
            Add(New EigendomType(row("ID").ToString, row("Soort").ToString))
        Next row
    End Sub
#End Region

End Class
''' <summary>
''' Plain value holder without change notification. The ID is kept as text, so comparisons against
''' numeric keys need a conversion.
''' </summary>
Public Class EigendomType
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
