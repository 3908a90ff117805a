' Produces an observable list of ID and Type pairs from tblPersoneelEigenMedewerkertypen, ordered
' by Type. The list is loaded in full when the object is created.
Imports BRANODEX.Configuration
Imports System.Collections.ObjectModel

Public Class clsListMedewerkerTypen
    Inherits ObservableCollection(Of MedewerkerType)
    Private PMdb As BRANODEX.DataBase = Nothing

    ''' <summary>
    ''' The query runs synchronously on construction, so creating this list on a UI thread waits for
    ''' the database call to finish.
    ''' </summary>
    Public Sub New()
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)

        Dim sSQL As String = " SELECT * FROM tblPersoneelEigenMedewerkertypen ORDER BY Type"
        Dim data As New DataTable
        PMdb.GetData(sSQL, data)
        For Each row As DataRow In data.Rows
            ' Both columns are converted with ToString and looked up by name, so the table must
            ' have ID and Type columns.
            Add(New MedewerkerType(row("ID").ToString, row("Type").ToString))
        Next row
    End Sub

End Class

''' <summary>
''' Value holder only; changing sTypeNaam after binding does not update the displayed text.
''' </summary>
Public Class MedewerkerType
    Private _TypeID As String
    Private _TypeNaam As String

    Public Sub New(sID As String, sNaam As String)
        _TypeID = sID
        _TypeNaam = sNaam
    End Sub

    Public Property sTypeID As String
        Get
            Return _TypeID
        End Get
        Set(ByVal value As String)
            _TypeID = value
        End Set
    End Property
    Public Property sTypeNaam As String
        Get
            Return _TypeNaam
        End Get
        Set(ByVal value As String)
            _TypeNaam = value
        End Set
    End Property
End Class
