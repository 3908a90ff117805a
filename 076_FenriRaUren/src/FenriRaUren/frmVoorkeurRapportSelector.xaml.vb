' A dialog that gathers report preferences from checkboxes and hands them back through public
' fields, which the caller reads after the window has closed. The click handler keeps the confirm
' button and the grouping and totalling options consistent with the source and measure checkboxes.
' The Closing handler turns the checkbox states into the two enum fields. The private flag records
' whether the close came from cmdBevestigen. It starts True and is cleared only by the confirm
' handler, so any other close leaves both enums at None.
Imports System.ComponentModel
Imports System.Windows
Namespace FenriRaUren
Partial Public Class ReportPreferenceWindow

    ''' <summary>
    ''' Set to True by the Closing handler when chkGroeperen is ticked, even on a cancelled close.
    ''' It is never reset to False there.
    ''' </summary>
    Public pub_bGroeperenJN As Boolean = False
    Public pub_bHorizontaalTotaliserenJN As Boolean = False
    Public pub_bVerticaalTotaliserenJN As Boolean = False
    ''' <summary>
    ''' Filled by the Closing handler. It is None unless the window was closed through cmdBevestigen
    ''' with at least one of the two boxes ticked.
    ''' </summary>
    Public pub_enumRapportvoorkeurUrenArtikelenValue As RapportvoorkeurUrenArtikelen
    Public pub_enumRapportvoorkeurAantalOmzetValue As RapportvoorkeurAantalOmzet

    ''' <summary>
    ''' Beide (3) is the sum of Uren (1) and Artikelen (2), but the Closing handler assigns each
    ''' value directly instead of combining them.
    ''' </summary>
    Public Enum RapportvoorkeurUrenArtikelen
        None = 0
        Uren = 1
        Artikelen = 2
        Beide = 3
    End Enum
    Public Enum RapportvoorkeurAantalOmzet
        None = 0
        Aantallen = 1
        Omzet = 2
        Beide = 3
    End Enum

    ''' <summary>
    ''' Starts True, so any close that does not go through cmdBevestigen_Click (the title-bar
    ''' button, Alt+F4 or Close from code) counts as a cancel.
    ''' </summary>
    Private priv_blCloseButtonGebruiktJN As Boolean = True

    Private Sub Window_MouseLeftButtonDown(sender As Object, e As Input.MouseButtonEventArgs)
        ' WPF DragMove requires the left button to be down, which this event guarantees, so the
        ' window can be dragged from any point on it.
        Me.DragMove()
    End Sub

#Region "CheckBox controller"

    ''' <summary>
    ''' Example: Uren and Aantallen ticked gives an enabled confirm button and enabled options.
    ''' Ticking Artikelen as well clears and disables the three options, and confirm stays enabled.
    ''' </summary>
    Private Sub chkIncludeAantallen_Click(sender As Object, e As RoutedEventArgs)

        'Selectievakken Artikelen en Uren
        If chkIncludeArtikelen.IsChecked = False AndAlso chkIncludeUren.IsChecked = False Then

            'Disable tickboxes Groeperen, Horizontaal totaliseren, Verticaal totaliseren EN cmdBevestigen
            cmdBevestigen.IsEnabled = False

            'Reset en disable tick box Groeperen
            chkGroeperen.IsChecked = False
            chkGroeperen.IsEnabled = False
            'Reset en disable tick box Horizontaal Totaliseren
            chkHorizontaalTotaliseren.IsChecked = False
            chkHorizontaalTotaliseren.IsEnabled = False
            'Reset en disable tick box Verticaal Totaliseren
            chkVerticaalTotaliseren.IsChecked = False
            chkVerticaalTotaliseren.IsEnabled = False
        Else

            'Enable CommandButton
            cmdBevestigen.IsEnabled = True

            ' With both Uren and Artikelen ticked, grouping and totalling are cleared and
            ' disabled. They are offered only when exactly one of the two is ticked.
            If chkIncludeArtikelen.IsChecked = True AndAlso chkIncludeUren.IsChecked = True Then
                'Reset en disable tick box Groeperen
                chkGroeperen.IsChecked = False
                chkGroeperen.IsEnabled = False
                'Reset en disable tick box Horizontaal Totaliseren
                chkHorizontaalTotaliseren.IsChecked = False
                chkHorizontaalTotaliseren.IsEnabled = False
                'Reset en disable tick box Verticaal Totaliseren
                chkVerticaalTotaliseren.IsChecked = False
                chkVerticaalTotaliseren.IsEnabled = False
            Else
                'Enable tick box Groeperen
                chkGroeperen.IsEnabled = True
                'Enable tick box Horizontaal Totaliseren
                chkHorizontaalTotaliseren.IsEnabled = True
                'Enable tick box Verticaal Totaliseren
                chkVerticaalTotaliseren.IsEnabled = True
            End If

            'Selectievakken Aantallen en Bedragen
            If chkIncludeAantallen.IsChecked = False AndAlso chkIncludeBedragen.IsChecked = False Then
                ' This overrides the enable set just above, so confirm needs at least one ticked
                ' box from each pair.
                cmdBevestigen.IsEnabled = False

            Else
                'Enable CommandButton
                cmdBevestigen.IsEnabled = True
            End If
        End If

    End Sub

#End Region

    Private Sub cmdBevestigen_Click(sender As Object, e As RoutedEventArgs)
        ' Must be cleared before Close, because Close raises Closing synchronously and that
        ' handler reads this flag.
        Me.priv_blCloseButtonGebruiktJN = False
        Me.Close()
    End Sub

    Private Sub frmVoorkeurRapportSelector_Closing(sender As Object, e As CancelEventArgs)

        If chkGroeperen.IsChecked = True Then pub_bGroeperenJN = True

        If chkHorizontaalTotaliseren.IsChecked = True Then pub_bHorizontaalTotaliserenJN = True

        If chkVerticaalTotaliseren.IsChecked = True Then pub_bVerticaalTotaliserenJN = True

        ' Only the two enums depend on how the window closed. The three booleans above are copied
        ' either way.
        If priv_blCloseButtonGebruiktJN Then 'Dan komt ie van de closebutton

            pub_enumRapportvoorkeurUrenArtikelenValue = RapportvoorkeurUrenArtikelen.None
            pub_enumRapportvoorkeurAantalOmzetValue = RapportvoorkeurAantalOmzet.None
        Else

            'Uren artikelen
            'Let op. zie Voorwaardelijke- (OrElse) en Conditionele (AndAlso) coderingsconventies
            If chkIncludeUren.IsChecked = False AndAlso chkIncludeArtikelen.IsChecked = False Then
                pub_enumRapportvoorkeurUrenArtikelenValue = RapportvoorkeurUrenArtikelen.None

            ElseIf chkIncludeUren.IsChecked = True AndAlso chkIncludeArtikelen.IsChecked = False Then
                pub_enumRapportvoorkeurUrenArtikelenValue = RapportvoorkeurUrenArtikelen.Uren

            ElseIf chkIncludeUren.IsChecked = False AndAlso chkIncludeArtikelen.IsChecked = True Then
                pub_enumRapportvoorkeurUrenArtikelenValue = RapportvoorkeurUrenArtikelen.Artikelen

            ElseIf chkIncludeUren.IsChecked = True AndAlso chkIncludeArtikelen.IsChecked = True Then
                pub_enumRapportvoorkeurUrenArtikelenValue = RapportvoorkeurUrenArtikelen.Beide
            End If
            'Aantallen Omzet

            'Let op. zie Voorwaardelijke- (OrElse) en Conditionele (AndAlso) coderingsconventies
            If chkIncludeAantallen.IsChecked = False AndAlso chkIncludeBedragen.IsChecked = False Then
                pub_enumRapportvoorkeurAantalOmzetValue = RapportvoorkeurAantalOmzet.None
                ' Exit Sub leaves the whole Closing handler. This works only because the pair
                ' check is its last step; code added after this block would be skipped for these
                ' cases.
                Exit Sub
            End If


            If chkIncludeAantallen.IsChecked = True AndAlso chkIncludeBedragen.IsChecked = False Then
                pub_enumRapportvoorkeurAantalOmzetValue = RapportvoorkeurAantalOmzet.Aantallen
                Exit Sub
            End If


            If chkIncludeAantallen.IsChecked = False AndAlso chkIncludeBedragen.IsChecked = True Then
                pub_enumRapportvoorkeurAantalOmzetValue = RapportvoorkeurAantalOmzet.Omzet
                Exit Sub
            End If


            If chkIncludeAantallen.IsChecked = True AndAlso chkIncludeBedragen.IsChecked = True Then
                pub_enumRapportvoorkeurAantalOmzetValue = RapportvoorkeurAantalOmzet.Beide
            End If
        End If

    End Sub

End Class
End Namespace
