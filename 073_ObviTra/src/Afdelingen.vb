' Holds one ID and name pair whose setters raise PropertyChanged, so a bound view refreshes when
' either value is changed after construction.
Imports System.ComponentModel

Public Class Afdelingen
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private _AfdelingID As String
    Private _AfdelingNaam As String

    ''' <summary>
    ''' Assigns the backing fields directly, so building an instance raises no PropertyChanged
    ''' event.
    ''' </summary>
    Public Sub New(sID As String, sNaam As String)
        _AfdelingID = sID
        _AfdelingNaam = sNaam
    End Sub

    Public Property sAfdelingID As String
        Get
            Return _AfdelingID
        End Get
        Set(ByVal value As String)
            _AfdelingID = value
            ' The string passed must match the property name exactly, or bindings stay stale. The
            ' event also fires when the new value equals the old one.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("sAfdelingID"))
        End Set
    End Property
    Public Property sAfdelingNaam As String
        Get
            Return _AfdelingNaam
        End Get
        Set(ByVal value As String)
            _AfdelingNaam = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("sAfdelingNaam"))
        End Set
    End Property

End Class
