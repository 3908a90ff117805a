Imports System.Collections.ObjectModel
Imports BRANODEX

''' <summary>Deze class voegt een collectie toe met de verschillende AP types. 
''' </summary>
Public Class ClsListAantekeningTypen
    Inherits ObservableCollection(Of Aantekeningtypen)
    'Declareren van de PMdb (nog niet ingevuld)   
    Private PMdb As BRANODEX.DataBase = Nothing


    ''' <summary>
    ''' Reads every row of tblAandachtspuntenTypen once, at construction, sorted on Type; later
    ''' changes to the table are not seen by this instance.
    ''' </summary>
    Sub New()
        'Haalt de PMdb op met de juiste connectionstring.
        PMdb = New DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        'Bij aanmaken van de instance worden alle gegevens in de tabel tblAandachtspuntenTypen toegevoegd aan
        'de ObservableCollection
        Dim sSQL As String = " SELECT * " &
                                "FROM tblAandachtspuntenTypen " &
                                "ORDER BY Type"
        Dim dtFilling As New DataTable()
        PMdb.GetData(sSQL, dtFilling)
        For Each dr As DataRow In dtFilling.Rows
            ' Both values are stored as text via ToString, so a DBNull ID or Type becomes an empty
            ' string instead of raising an error.
            Me.Add(New Aantekeningtypen(dr("ID").ToString, dr("Type").ToString))
        Next
    End Sub

End Class

'Klasse met alle eigenschappen van een type aantekening
Public Class Aantekeningtypen

    'Declaratie van de eigenschappen van een aantekening-type
    Private _TypeID As String
    Private _TypeNaam As String

    ''' <summary>
    ''' Holds one ID and name pair; both can still be changed afterwards through the properties.
    ''' </summary>
    Public Sub New(ByVal sID As String, ByVal sNaam As String)
        'Deze informatie vult het AO dan
        _TypeID = sID
        _TypeNaam = sNaam
    End Sub
    'Voor elke eigenschap eerst de declaratie van de waarde en dan de declaratie van de terugkeerwaarde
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
