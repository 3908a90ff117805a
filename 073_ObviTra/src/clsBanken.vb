' Fills an observable list with one ID and name pair per row of tblBanken when the list is
' constructed, so the list order follows the query's ORDER BY.
Imports BRANODEX.Configuration
Imports System.Collections.ObjectModel

Public Class clsListBanken
    Inherits ObservableCollection(Of Banken)

    Private PMdb As BRANODEX.DataBase = Nothing
#Region "Categorieën"
    ''' <summary>
    ''' The query runs only in this constructor, so later table changes need a new instance. GetData
    ''' is given an empty DataTable, and the loop reads its rows afterwards.
    ''' </summary>
    Public Sub New()
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        Dim sSQL As String = ""

        sSQL = " SELECT * FROM tblBanken ORDER BY Bank"
        Dim data As New DataTable
        PMdb.GetData(sSQL, data)
        For Each row As DataRow In data.Rows
            ' Columns are read by name, so column order in SELECT * does not matter, but renaming
            ' BankID or Bank breaks this line.
            Add(New Banken(row("BankID").ToString, row("Bank").ToString))
        Next row
    End Sub
#End Region

End Class

''' <summary>
''' No change notification here: setting a property after binding does not refresh the view.
''' </summary>
Public Class Banken
    Private _BankID As String
    Private _BankNaam As String

    Public Sub New(sID As String, sNaam As String)

        _BankID = sID
        _BankNaam = sNaam
    End Sub

    Public Property sBankID As String
        Get
            Return _BankID
        End Get
        Set(ByVal value As String)
            _BankID = value
        End Set
    End Property
    Public Property sBankNaam As String
        Get
            Return _BankNaam
        End Get
        Set(ByVal value As String)
            _BankNaam = value
        End Set
    End Property

End Class
