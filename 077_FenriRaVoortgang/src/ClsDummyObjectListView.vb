' Holds the values for one list-view row: an ID, name, description, optional plan date, and text
' columns for the years, amount, VAT, hours, totals and a search code. Every value except the plan
' date is stored as a string.
Imports System.Nullable
Public Class ClsDummyObjectListView

    Private _PlanDatum As System.Nullable(Of Date)

    Public Property ID As String
    Public Property Naam As String
    Public Property PlanDatum As System.Nullable(Of Date)
        Get
            Return _PlanDatum
        End Get
        Set(value As System.Nullable(Of Date))
            ' A null value is ignored, so once a date is set, assigning Nothing keeps the previous
            ' date.
            If value.HasValue Then
                _PlanDatum = value
            End If
        End Set
    End Property
    Public Property JaarMin3 As String
    Public Property JaarMin2 As String
    Public Property JaarMin1 As String
    Public Property JaarNu As String
    Public Property JaarPlus1 As String
    Public Property Omschrijving As String
    Public Property Bedrag As String
    Public Property BTW As String
    Public Property AantalUren As String
    Public Property Tekst As String
    Public Property Totalen As String
    Public Property sZoekcode As String
End Class
