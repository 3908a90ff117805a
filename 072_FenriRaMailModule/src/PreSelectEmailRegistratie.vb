Imports System.Data.Entity
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX.Configuration
Imports BRANODEX.Domain

Namespace Global.BRANODEX.CompositeControls

    ''' <summary>
    ''' Kiest bij het registreren van een mail de relatie en contactpersoon: de contactpersonen (en, met bRelaties, de
    ''' relaties zelf, zonder persoon) met het adres van de afzender, of bij een mail van de gebruiker zelf van een
    ''' ontvanger. Bij meer dan één kiest de gebruiker in dit venster, ook of het post in of uit is.
    ''' </summary>
    Public Class PreSelectEmailRegistratie
        Inherits Window

        Private ReadOnly lstKeuze As New ListBox With {.DisplayMemberPath = "Key", .SelectedValuePath = "Value"}
        Private ReadOnly optPostIn As New RadioButton With {.Content = "Post in", .Margin = New Thickness(0, 0, 12, 0)}
        Private ReadOnly optPostUit As New RadioButton With {.Content = "Post uit"}

        Public ReadOnly Property Contactpersonen As List(Of RelatieContactpersoon)
        Public Property Contactpersoon As RelatieContactpersoon
        Public Property IsPostIn As Boolean

        Public Sub New(ByVal sEigenAdres As String, ByVal sAfzender As String, ByVal lstOntvangers As List(Of String), ByVal bRelaties As Boolean)
            IsPostIn = Not String.Equals(sAfzender, sEigenAdres, StringComparison.OrdinalIgnoreCase)
            Dim lstAdressen As List(Of String) = If(IsPostIn, New List(Of String) From {sAfzender}, lstOntvangers) _
                .Where(Function(a) a <> "" AndAlso Not String.Equals(a, sEigenAdres, StringComparison.OrdinalIgnoreCase)) _
                .Select(Function(a) a.ToLower()).Distinct().ToList()

            Using db = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString)
                Contactpersonen = db.RelatieContactpersonen.AsNoTracking().Include(Function(c) c.Relatie).Include(Function(c) c.Persoon) _
                    .Where(Function(c) Not c.IsVervallen AndAlso lstAdressen.Contains(c.Email)).ToList()
                If bRelaties Then
                    For Each oRelatie As Relatie In db.Relaties.AsNoTracking().Where(Function(r) lstAdressen.Contains(r.Email)).ToList()
                        Contactpersonen.Add(New RelatieContactpersoon With {.RelatieID = oRelatie.ID, .Relatie = oRelatie})
                    Next
                End If
            End Using

            Title = "Relatie van de e-mail kiezen"
            Width = 420
            Height = 400
            WindowStartupLocation = WindowStartupLocation.CenterOwner
            lstKeuze.ItemsSource = Contactpersonen.Select(Function(c) New KeyValuePair(Of String, RelatieContactpersoon)(
                c.Relatie?.ToString() & If(c.Persoon Is Nothing, "", " - " & c.Persoon.ToString()), c)).ToList()
            optPostIn.IsChecked = IsPostIn
            optPostUit.IsChecked = Not IsPostIn

            Dim ok As New Button With {.Content = "OK", .Width = 80, .IsDefault = True, .Margin = New Thickness(0, 0, 6, 0)}
            AddHandler ok.Click, Sub() Bevestig()
            AddHandler lstKeuze.MouseDoubleClick, Sub() Bevestig()
            Dim knoppen As New StackPanel With {.Orientation = Orientation.Horizontal, .Margin = New Thickness(0, 6, 0, 0)}
            knoppen.Children.Add(optPostIn)
            knoppen.Children.Add(optPostUit)
            knoppen.Children.Add(ok)
            knoppen.Children.Add(New Button With {.Content = "Annuleren", .Width = 80, .IsCancel = True})
            Dim paneel As New DockPanel With {.Margin = New Thickness(8)}
            DockPanel.SetDock(knoppen, Dock.Bottom)
            paneel.Children.Add(knoppen)
            paneel.Children.Add(lstKeuze)
            Content = paneel
        End Sub

        Private Sub Bevestig()
            Contactpersoon = TryCast(lstKeuze.SelectedValue, RelatieContactpersoon)
            If Contactpersoon Is Nothing Then Exit Sub
            IsPostIn = optPostIn.IsChecked = True
            DialogResult = True
        End Sub

    End Class

End Namespace
