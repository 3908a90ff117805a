''' <summary>
''' One line of a list that shows a description and a text (the program's copy of
''' clsDummyObjectListView, with the members it uses).
''' </summary>
Public Class clsDummyObjectListView

    Private _Omschrijving As String
    Private _Tekst As String

    Property Omschrijving() As String
        Get
            Return _Omschrijving
        End Get
        Set(ByVal Value As String)
            _Omschrijving = Value
        End Set
    End Property

    Property Tekst() As String
        Get
            Return _Tekst
        End Get
        Set(ByVal Value As String)
            _Tekst = Value
        End Set
    End Property
End Class
