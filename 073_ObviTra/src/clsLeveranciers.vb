' Builds an observable list of relations from Leveranciers joined to tblNAW, each with RelatieID,
' Zoekcode and BedrijfsNaam, sorted by Zoekcode. Rows marked Vervallen are kept only when
' tblPersoneelEigenWagenparkbeheer still refers to them.
Imports BRANODEX.Configuration
Imports System.Collections.ObjectModel

Public Class clsListLeveranciers
    Inherits ObservableCollection(Of Leveranciers)

    Private PMdb As BRANODEX.DataBase = Nothing
#Region "Categorieën"
    Public Sub New()
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        Dim sSQL As String = ""

        ' The INNER JOIN drops Leveranciers rows without a matching tblNAW row. A row with
        ' Vervallen = 0 always passes the WHERE clause. A row with Vervallen = 1 passes only if
        ' its RelatieID appears as LeverancierID in tblPersoneelEigenWagenparkbeheer, so entries
        ' already referenced there stay selectable.
        sSQL = " SELECT Leveranciers.RelatieID, Zoekcode, BedrijfsNaam FROM tblNAW INNER JOIN Leveranciers ON tblNAW.RelatieID = Leveranciers.RelatieID " &
                "WHERE (Vervallen = 0) OR (Vervallen<>0 AND Leveranciers.RelatieID IN (SELECT LeverancierID FROM tblPersoneelEigenWagenparkbeheer)) ORDER BY Zoekcode"
        Dim data As New DataTable
        PMdb.GetData(sSQL, data)
        For Each row As DataRow In data.Rows
            ' The qualified Leveranciers.RelatieID comes back under the column name RelatieID,
            ' which this lookup relies on.
            Add(New Leveranciers(row("RelatieID").ToString, row("Zoekcode").ToString, row("BedrijfsNaam").ToString))
        Next row
    End Sub
#End Region

End Class

''' <summary>
''' Holds ID, search code and name as strings without change notification; the constructor order is
''' ID, Zoekcode, name.
''' </summary>
Public Class Leveranciers
    Private _LeverancierID As String
    Private _LeverancierZoekcode As String
    Private _LeverancierNaam As String

    Public Sub New(sID As String, sZoekcode As String, sNaam As String)

        _LeverancierID = sID
        _LeverancierZoekcode = sZoekcode
        _LeverancierNaam = sNaam
    End Sub

    Public Property sLeverancierID As String
        Get
            Return _LeverancierID
        End Get
        Set(ByVal value As String)
            _LeverancierID = value
        End Set
    End Property
    Public Property sLeverancierZoekcode As String
        Get
            Return _LeverancierZoekcode
        End Get
        Set(ByVal value As String)
            _LeverancierZoekcode = value
        End Set
    End Property
    Public Property sLeverancierNaam As String
        Get
            Return _LeverancierNaam
        End Get
        Set(ByVal value As String)
            _LeverancierNaam = value
        End Set
    End Property
End Class
