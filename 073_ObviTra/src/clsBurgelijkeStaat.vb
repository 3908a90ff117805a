' Provides a fixed list of eight text labels for binding. No database is involved, and the order
' shown is the order of the Add calls.
Imports System.Collections.ObjectModel

Public Class clsListBurgelijkeStaat
    Inherits ObservableCollection(Of BurgelijkeStaat)

    ''' <summary>
    ''' Labels are hard-coded, so adding or renaming a choice means editing this constructor.
    ''' Consumers that compare the stored text must match these exact strings.
    ''' </summary>
    Public Sub New()
        Me.Add(New BurgelijkeStaat("Alleenstaand"))
        Me.Add(New BurgelijkeStaat("Duurzaam gescheiden"))
        Me.Add(New BurgelijkeStaat("Gehuwd"))
        Me.Add(New BurgelijkeStaat("Gehuwd onder huwelijkse voorwaarden"))
        Me.Add(New BurgelijkeStaat("Gehuwd in gemeenschap van goederen"))
        Me.Add(New BurgelijkeStaat("Fiscaal partnerschap"))
        Me.Add(New BurgelijkeStaat("Geregistreerd partnerschap"))
        Me.Add(New BurgelijkeStaat("Samenwonend"))
    End Sub

End Class

''' <summary>
''' Wraps a single label string; Label returns the constructor argument unchanged.
''' </summary>
Public Class BurgelijkeStaat
    Private _sTxt As String
    Public Sub New(sTxt As String)
        _sTxt = sTxt
    End Sub

    Public Property Label As String
        Get
            Return _sTxt
        End Get
        Set(ByVal value As String)
            _sTxt = value
        End Set
    End Property

End Class
