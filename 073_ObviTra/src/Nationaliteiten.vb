''' <summary>
''' Holds one nationality entry as three strings: an ID, a name and an ISO code. The constructor
''' sets all three together, and each property then reads or replaces one field on its own. Values
''' are stored exactly as given, with no check on length, format or Nothing.
''' </summary>
Public Class Nationaliteiten

#Region "Variables"
    Private _NationaliteitID As String
    Private _NationaliteitNaam As String
    Private _NationaliteitIsoCode2 As String
#End Region

    Public Sub New(sID As String, sNaam As String, sIsoCode2 As String)
        _NationaliteitID = sID
        _NationaliteitNaam = sNaam
        _NationaliteitIsoCode2 = sIsoCode2
    End Sub

    Public Property sNationaliteitID As String
        Get
            Return _NationaliteitID
        End Get
        Set(value As String)
            _NationaliteitID = value
        End Set
    End Property
    Public Property sNationaliteitNaam As String
        Get
            Return _NationaliteitNaam
        End Get
        Set(value As String)
            _NationaliteitNaam = value
        End Set
    End Property
    Public Property sNationaliteitIsoCode2 As String
        Get
            Return _NationaliteitIsoCode2
        End Get
        Set(value As String)
            _NationaliteitIsoCode2 = value
        End Set
    End Property

End Class
