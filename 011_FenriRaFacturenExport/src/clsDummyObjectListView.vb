''' <summary>
''' Holds six string values (Omschrijving, Bedrag, BTW, AantalUren, Tekst, Totalen), each a property
''' over its own private field with no checks or conversion. Because even Bedrag and AantalUren are
''' strings, any number formatting or parsing happens in the code that fills or reads a row, and
''' unset values stay Nothing.
''' </summary>
Public Class clsDummyObjectListView

    Private _Omschrijving As String
    Private _Bedrag As String
    Private _BTW As String
    Private _AantalUren As String
    Private _Tekst As String
    Private _Totalen As String

    Property Omschrijving() As String
        Get
            Return _Omschrijving
        End Get
        Set(ByVal Value As String)
            _Omschrijving = Value
        End Set
    End Property

    ''' <summary>
    ''' Bedrag is text, not a number, so sorting by it compares characters: "100" sorts before "20".
    ''' </summary>
    Property Bedrag() As String
        Get
            Return _Bedrag
        End Get
        Set(ByVal Value As String)
            _Bedrag = Value
        End Set
    End Property

    Property BTW() As String
        Get
            Return _BTW
        End Get
        Set(ByVal Value As String)
            _BTW = Value
        End Set
    End Property

    Property AantalUren() As String
        Get
            Return _AantalUren
        End Get
        Set(ByVal Value As String)
            _AantalUren = Value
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

    Property Totalen() As String
        Get
            Return _Totalen
        End Get
        Set(ByVal Value As String)
            _Totalen = Value
        End Set
    End Property
End Class
