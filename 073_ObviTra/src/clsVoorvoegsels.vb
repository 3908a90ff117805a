' Creates an observable list from tblTitulatuur rows where AchterJN is 0, each item holding ID,
' Afkorting and Omschrijving, sorted by Afkorting. Rows with any other AchterJN value are
' excluded.
Imports BRANODEX.Configuration
Imports System.Collections.ObjectModel

Public Class clsListVoorvoegsels
    Inherits ObservableCollection(Of Voorvoegsel)

    Private PMdb As BRANODEX.DataBase = Nothing
    Public Sub New()
        PMdb = New BRANODEX.DataBase(ConfigService.Current.OdbcConnectionString)
        ' The AchterJN=0 filter is the only condition, so each row with that value appears,
        ' including ones with an empty Afkorting. Sorting is on the short form, not on
        ' Omschrijving.
        Dim sSQL As String = " SELECT * FROM tblTitulatuur WHERE AchterJN=0 ORDER BY Afkorting"
        Dim data As New DataTable
        PMdb.GetData(sSQL, data)
        For Each row As DataRow In data.Rows
            ' Arguments must follow the constructor's order of ID, Afkorting, Omschrijving, and
            ' each column is read by name.
            Add(New Voorvoegsel(row("ID").ToString, row("Afkorting").ToString, row("Omschrijving").ToString))
        Next row
    End Sub
End Class

''' <summary>
''' Stores three strings with no change notification; sVoorvoegselAfkorting and
''' sVoorvoegselOmschrijving come from separate columns.
''' </summary>
Public Class Voorvoegsel
    Private _VoorvoegselID As String
    Private _VoorvoegselAfkorting As String
    Private _VoorvoegselOmschrijving As String

    Public Sub New(sID As String, sAfkorting As String, sOmschrijving As String)
        _VoorvoegselID = sID
        _VoorvoegselAfkorting = sAfkorting
        _VoorvoegselOmschrijving = sOmschrijving
    End Sub

    Public Property sVoorvoegselID As String
        Get
            Return _VoorvoegselID
        End Get
        Set(ByVal value As String)
            _VoorvoegselID = value
        End Set
    End Property

    Public Property sVoorvoegselAfkorting As String
        Get
            Return _VoorvoegselAfkorting
        End Get
        Set(ByVal value As String)
            _VoorvoegselAfkorting = value
        End Set
    End Property

    Public Property sVoorvoegselOmschrijving As String
        Get
            Return _VoorvoegselOmschrijving
        End Get
        Set(ByVal value As String)
            _VoorvoegselOmschrijving = value
        End Set
    End Property

End Class
