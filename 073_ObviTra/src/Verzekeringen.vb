''' <summary>
''' Holds one insurance policy row: ID, policy number, insurer and start date as strings, plus the
''' insured amount as a Decimal. The constructor sets all five fields in that order, and each
''' property reads or replaces one field without any check. The start date stays text, so it keeps
''' whatever form the caller passed in, such as the dd-mm-yyyy string built in clsListVerzekeringen.
''' Any sort or comparison on it therefore compares text, not dates.
''' </summary>
Public Class Verzekeringen

    Private _VerzekeringID As String
    Private _Polisnummer As String
    Private _Verzekeraar As String
    Private _Ingangsdatum As String
    Private _VerzekerdBedrag As Decimal

    Public Sub New(sID As String, sPolisnummer As String, sVerzekeraar As String, sIngangsdatum As String, iVerzekerdBedrag As Decimal)
        _VerzekeringID = sID
        _Polisnummer = sPolisnummer
        _Verzekeraar = sVerzekeraar
        _Ingangsdatum = sIngangsdatum
        _VerzekerdBedrag = iVerzekerdBedrag
    End Sub

    Public Property sVerzekeringID As String
        Get
            Return _VerzekeringID
        End Get
        Set(value As String)
            _VerzekeringID = value
        End Set
    End Property
    Public Property sPolisnummer As String
        Get
            Return _Polisnummer
        End Get
        Set(value As String)
            _Polisnummer = value
        End Set
    End Property
    Public Property sVerzekeraar As String
        Get
            Return _Verzekeraar
        End Get
        Set(value As String)
            _Verzekeraar = value
        End Set
    End Property
    Public Property sIngangsdatum As String
        Get
            Return _Ingangsdatum
        End Get
        Set(value As String)
            _Ingangsdatum = value
        End Set
    End Property

    Public Property iVerzekerdBedrag As Decimal
        Get
            Return _VerzekerdBedrag
        End Get
        Set(value As Decimal)
            _VerzekerdBedrag = value
        End Set
    End Property

End Class
