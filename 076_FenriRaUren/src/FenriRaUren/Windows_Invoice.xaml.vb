' Declares two private enumerations nested in a partial WPF window class, with no fields or logic
' here.
Imports BRANODEX.Controls
Imports BRANODEX.Domain
Imports BRANODEX.Services

Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Beide comes first, so it has value 0 and is what an unassigned KlantenType holds.
    ''' </summary>
    Private Enum KlantenType
        Beide
        Organisaties
        Particulieren
    End Enum


    ''' <summary>
    ''' Members count from 0, so RegistratieType_Undefined is the default and ArtikelRegel is 6.
    ''' </summary>
    Private Enum RegistratieType
        RegistratieType_Undefined
        Uren
        UrenWerkcode
        UrenIndirecteRegelBool
        UrenIndirectRegel
        UrenDirectRegel
        ArtikelRegel
    End Enum

End Class


End Namespace
