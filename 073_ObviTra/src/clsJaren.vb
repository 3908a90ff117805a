' Lists year strings counting down from two years past the current year to 2000.
Imports System.Collections.ObjectModel

Public Class clsListJaren
    Inherits ObservableCollection(Of Jaren)

    Public Sub New()

        ' If the clock reads year Y, the list holds Y+2, Y+1, … 2000, which is Y-1997 entries,
        ' newest first.
        For iYears As Integer = Date.Now.Year + 2 To 2000 Step -1
            Me.Add(New Jaren(iYears.ToString))
        Next
    End Sub

End Class

Public Class Jaren
    Private _sTxt As String
    Public Sub New(sTxt As String)

        _sTxt = sTxt
    End Sub

    Public Property sJaar As String
        Get
            Return _sTxt
        End Get
        Set(ByVal value As String)
            _sTxt = value
        End Set
    End Property
End Class
