' Populates the filter combo boxes of the production overview from the rows in _productionData and
' reacts to the filter controls and the report tree view. The two list-filling routines group
' those rows into distinct work codes or categories and pass the query result to LINQToDataTable,
' which turns it into a DataTable the combos bind to. The filter handlers copy a "from" choice
' into an empty "to" combo, switch which code ranges are enabled, or clear every selection and
' every stored priv_sqlWHERE fragment before calling MaakFilteredDT. In the report tree, a
' right-click shows a preview image and a double-click runs RapportGekozen_Initialiseer. That
' routine checks the dates, may rebuild the base query, fills the filter criteria, builds the
' filtered table and then calls MaakRapport.
Imports FenriRaUren.FlameMisc
Imports PM.MiscImportFuncties
Imports Microsoft.Win32
Imports PM.AppConfiguration
Imports PM.DomainFilters
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports System.Reflection
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media
Imports System.Windows.Controls
Imports System.Windows.Media.Imaging
Imports PM.DB

Namespace FenriRaUren
Partial Public Class ProductionOverviewWindow
    Inherits Window

#Region "Criteria vullen"

    ''' <summary>
    ''' Fills the work code "from" and "to" combos with one row per distinct work code, description
    ''' and category, so a maintainer adding a column must add it to the Group By and the Select.
    ''' </summary>
    Private Sub VulWerkcodeLijstjes()
        Try

            Dim dtWerkcodeVan As New DataTable
            Dim dtWerkcodeTot As New DataTable

            ' Rows with a null Werkcode are skipped. A code that occurs with two different
            ' descriptions or categories yields two rows. VB requires an Into aggregate after
            ' Group By; the averaged MedewerkerID, where null counts as 0, is carried along but is
            ' not read by the combos.
            Dim qryWerkcodes As Object = From v In _productionData Where v.Field(Of String)("Werkcode") IsNot Nothing
                                         Group By Code = v.Field(Of String)("Werkcode"),
                                                  Omschrijving = v.Field(Of String)("WerkcodeOmschrijving"),
                                                  Categorie = v.Field(Of String)("Categorie") Into AvgWhatever = Average(If(v.Field(Of Int32?)("MedewerkerID"), 0))
                                         Order By Code
                                         Select Code, Omschrijving, Categorie, AvgWhatever
            ' The query is converted twice, so each combo gets its own DataTable instead of
            ' sharing one table's rows.
            dtWerkcodeVan = LINQToDataTable(qryWerkcodes)
            dtWerkcodeTot = LINQToDataTable(qryWerkcodes)

            If dtWerkcodeVan.Rows.Count > 0 Then
                cmbWerkcodeVan.DataContext = dtWerkcodeVan
                cmbWerkcodeVan.SelectedValuePath = dtWerkcodeVan.Columns("Code").ToString
                ' Index -1 leaves both combos blank, so no work code range is active until the
                ' user picks one.
                cmbWerkcodeVan.SelectedIndex = -1  'Select Nothing
                cmbWerkcodeTot.DataContext = dtWerkcodeTot
                cmbWerkcodeTot.SelectedValuePath = dtWerkcodeTot.Columns("Code").ToString
                cmbWerkcodeTot.SelectedIndex = -1  'Select Nothing
            Else
                ' With no work codes, the bindings are cleared so lists from earlier data do not
                ' stay visible.
                cmbWerkcodeVan.DataContext = Nothing
                cmbWerkcodeTot.DataContext = Nothing
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the category combo from the distinct non-null Categorie values, sorted
    ''' alphabetically, in the same way as the work code lists.
    ''' </summary>
    Private Sub VulWerkcodegroepLijstje()
        Try

            Dim dtWerkcodegroepLijstje As New DataTable

            Dim qryCategorieen As Object = From v In _productionData Where v.Field(Of String)("Categorie") IsNot Nothing
                                           Group By Categorie = v.Field(Of String)("Categorie") Into AvgWhatever = Average(If(v.Field(Of Int32?)("MedewerkerID"), 0))
                                           Order By Categorie
                                           Select Categorie, AvgWhatever
            dtWerkcodegroepLijstje = LINQToDataTable(qryCategorieen)

            If dtWerkcodegroepLijstje.Rows.Count > 0 Then
                cmbWerkcodeCategorie.DataContext = dtWerkcodegroepLijstje
                ' Display and value paths are the same column, so the text shown is exactly the
                ' value used for filtering.
                cmbWerkcodeCategorie.DisplayMemberPath = dtWerkcodegroepLijstje.Columns("Categorie").ToString
                cmbWerkcodeCategorie.SelectedValuePath = dtWerkcodegroepLijstje.Columns("Categorie").ToString
                cmbWerkcodeCategorie.SelectedIndex = -1  'Select Nothing
            Else
                cmbWerkcodeCategorie.DataContext = Nothing
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' ==>methode gepikt van https://stackoverflow.com/questions/18100783/how-to-convert-a-plain-object-list-to-datatable
    ''' Convert an IEnumerable to a DataTable
    ''' </summary>
    Public Shared Function LINQToDataTable(Of T)(linqList As IEnumerable(Of T)) As DataTable
        ' Builds the columns from the public properties of the first element's runtime type. For
        ' the work code query this gives Code, Omschrijving and Categorie as String and
        ' AvgWhatever as Double, since Average over integers returns Double.
        Dim dataTable = New DataTable()
        Dim properties As PropertyInfo() = Nothing

        ' Nothing yields a table with no columns and no rows; the callers test Rows.Count, so they
        ' treat this like an empty result.
        If linqList Is Nothing Then Return dataTable

        For Each info In linqList


            ' The schema is taken only from the first element, so every later element must expose
            ' properties with the same names.
            If properties Is Nothing Then
                properties = info.[GetType]().GetProperties()
                For Each propertyInfo In properties
                    Dim columnType = propertyInfo.PropertyType
                    ' DataColumn cannot hold a Nullable type, so Integer? becomes an Integer
                    ' column and the missing values are stored as DBNull below.
                    If columnType.IsGenericType AndAlso columnType.GetGenericTypeDefinition() Is GetType(Nullable(Of )) Then
                        columnType = columnType.GetGenericArguments()(0)

                    End If
                    dataTable.Columns.Add(New DataColumn(propertyInfo.Name, columnType))
                Next
            End If

            Dim row = dataTable.NewRow()
            For Each propertyInfo In properties
                ' A property that returns Nothing is stored as DBNull.Value, because a DataRow
                ' stores missing values as DBNull.
                row(propertyInfo.Name) = If(propertyInfo.GetValue(info, Nothing) Is Nothing, DBNull.Value, propertyInfo.GetValue(info, Nothing))
            Next
            dataTable.Rows.Add(row)
        Next


        Return dataTable
    End Function

#End Region

#Region "Events"

#Region "Filters"

    ''' <summary>
    ''' Shows the two report tree entries for sub work codes and sub articles only while the
    ''' checkbox is ticked.
    ''' </summary>
    Private Sub chkIncludeSubsJN_Click(sender As Object, e As RoutedEventArgs)
        If chkIncludeSubsJN.IsChecked = True Then
            itemArtikelenSubwerkcodes.Visibility = Visibility.Visible
            itemUrenSubartikelen.Visibility = Visibility.Visible
        Else
            itemArtikelenSubwerkcodes.Visibility = Visibility.Collapsed
            itemUrenSubartikelen.Visibility = Visibility.Collapsed
        End If
    End Sub

    ''' <summary>
    ''' Reloads all criteria lists, for example after the underlying data has changed.
    ''' </summary>
    Private Sub cmdVerversen_Click(sender As Object, e As RoutedEventArgs)
        VulCriteriaLijstjes()
    End Sub

    ''' <summary>
    ''' Clears every visible selection and every stored WHERE fragment, then calls MaakFilteredDT so
    ''' the filtered data reflects having no criteria.
    ''' </summary>
    Private Sub cmdFilterResetten_Click(sender As Object, e As RoutedEventArgs)
        cmbEntiteit.SelectedIndex = -1
        cmbDeclarant.SelectedIndex = -1
        cmbKlantVan.SelectedIndex = -1
        cmbKlantTot.SelectedIndex = -1
        cmbWerkcodeVan.SelectedIndex = -1
        cmbWerkcodeTot.SelectedIndex = -1
        cmbWerkcodeCategorie.Text = "" 'Omwille van algemeen resetten even niet SelectedIndex = -1 --> anders telkens een event dat dt_FilteredDT moet worden ververst
        cmbPersoonFilter.SelectedIndex = -1
        cmbVerslagjaarVan.SelectedIndex = -1
        cmbVerslagjaarTot.SelectedIndex = -1
        cmbAfspraak.SelectedIndex = -1
        cmbArtikelcodeVan.SelectedIndex = -1
        cmbArtikelcodeTot.SelectedIndex = -1

        ' The WHERE fragments are kept separately from the combos, so clearing the combos alone
        ' would leave the old criteria in effect.
        priv_sqlWHERETypeklant = ""
        priv_sqlWHEREklant = ""
        priv_sqlWHEREklantenGroep = ""
        priv_sqlWHEREdeclarant = ""
        priv_sqlWHEREafdeling = ""
        priv_sqlWHEREentiteit = ""
        priv_sqlWHEREsubs = ""
        priv_sqlWHEREjaarcode = ""
        priv_sqlWHEREpersoneel = ""
        priv_sqlWHEREafspraakID = ""
        priv_sqlWHEREartikelcode = ""
        priv_sqlWHEREwerkcode = ""
        priv_sqlWHEREwerkcodeCategorie = ""

        MaakFilteredDT()
    End Sub

    Private Sub cmbEntiteit_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Shows a wait cursor while VulKlantenLijstjes refills the customer lists. The customer number
    ''' checkbox below does the same.
    ''' </summary>
    Private Sub chkZoekcode_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        VulKlantenLijstjes()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    Private Sub chkKlantNr_Click(sender As Object, e As RoutedEventArgs)
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
        VulKlantenLijstjes()
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' When the "to" customer has no Zoekwaarde yet, it takes the "from" value, so picking only a
    ''' start customer gives a one-customer range. The article code, work code and report year
    ''' handlers below follow the same pattern.
    ''' </summary>
    Private Sub cmbKlantVan_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantTot), "Zoekwaarde") = "" Then
            cmbKlantTot.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbKlantVan), "Zoekwaarde")
        End If
    End Sub

    Private Sub cmbKlantTot_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub

    ''' <summary>
    ''' Exactly one kind of code filter is active: work code range, article code range, or, when
    ''' neither option is checked, category. The text of each disabled combo is cleared so it cannot
    ''' add a stale criterion.
    ''' </summary>
    Private Sub optWerkcode_Click(sender As Object, e As RoutedEventArgs)
        If optWerkcode.IsChecked = True Then
            cmbArtikelcodeVan.Text = ""
            cmbArtikelcodeVan.IsEnabled = False
            cmbArtikelcodeTot.Text = ""
            cmbArtikelcodeTot.IsEnabled = False
            cmbWerkcodeVan.IsEnabled = True
            cmbWerkcodeTot.IsEnabled = True
            cmbWerkcodeCategorie.Text = ""
            cmbWerkcodeCategorie.IsEnabled = False
        ElseIf optArtikelcode.IsChecked = True Then
            cmbArtikelcodeVan.IsEnabled = True
            cmbArtikelcodeTot.IsEnabled = True
            cmbWerkcodeVan.Text = ""
            cmbWerkcodeVan.IsEnabled = False
            cmbWerkcodeTot.Text = ""
            cmbWerkcodeTot.IsEnabled = False
            cmbWerkcodeCategorie.Text = ""
            cmbWerkcodeCategorie.IsEnabled = False
        Else
            cmbArtikelcodeVan.Text = ""
            cmbArtikelcodeVan.IsEnabled = False
            cmbArtikelcodeTot.Text = ""
            cmbArtikelcodeTot.IsEnabled = False
            cmbWerkcodeVan.Text = ""
            cmbWerkcodeVan.IsEnabled = False
            cmbWerkcodeTot.Text = ""
            cmbWerkcodeTot.IsEnabled = False
            cmbWerkcodeCategorie.IsEnabled = True
        End If
    End Sub

    Private Sub cmbArtikelcodeVan_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbArtikelcodeTot), "Code") = "" Then
            cmbArtikelcodeTot.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbArtikelcodeVan), "Code")
        End If
    End Sub

    Private Sub cmbArtikelcodeTot_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub

    Private Sub cmbWerkcodeVan_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeTot), "Code") = "" Then
            cmbWerkcodeTot.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodeVan), "Code")
        End If
    End Sub

    Private Sub cmbWerkcodeTot_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub

    Private Sub cmbTab1VerslagjaarVan_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        If PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerslagjaarTot), "Jaarcode") = "" Then
            cmbVerslagjaarTot.Text = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbVerslagjaarVan), "Jaarcode")
        End If
    End Sub

    Private Sub cmbTab1VerslagjaarTot_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
    End Sub


#Region "Fotojes in treeview"

    ''' <summary>
    ''' Hit-tests the item under the mouse, selects it and opens the preview popup at the pointer.
    ''' The image is loaded from the Images/&lt;tag&gt;.png application resource. If no item is
    ''' under the pointer, the exception path closes the popup.
    ''' </summary>
    Private Sub tvRapporten_MouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        Try
            'Bron: https://stackoverflow.com/questions/46009631/wpf-treeview-mouserightbuttondown-event-not-fired-in-mainwindow-class
            Dim myPoint As System.Windows.Point = e.GetPosition(tvRapporten)
            Dim myTVThing As New TreeViewItem
            myTVThing = FunctiesLocal.GetTreeViewItem(tvRapporten, myPoint)
            myTVThing.IsSelected = True
            myTVThing.Focus()

            PopupFoto.Placement = Primitives.PlacementMode.Mouse
            PopupFoto.IsOpen = True
            ' StaysOpen False closes the popup on a click elsewhere. The MouseRightButtonUp
            ' handler also closes it, so the preview shows only while the button is held.
            PopupFoto.StaysOpen = False

            Dim sRapportcode As String = myTVThing.Tag.ToString
            imgPhotoLarge.Source = Nothing
            ' A tag of "0" leaves the popup open with an empty image.
            If sRapportcode = "0" Then Exit Sub
            imgPhotoLarge.Source = New BitmapImage(New Uri("pack://application:,,,/Images/" & sRapportcode & ".png"))

        Catch ex As Exception
            PopupFoto.IsOpen = False
        End Try
    End Sub

    Private Sub tvRapporten_MouseRightButtonUp(sender As Object, e As MouseButtonEventArgs)
        PopupFoto.IsOpen = False
    End Sub


    ''' <summary>
    ''' Climbs the visual tree from the clicked element until it reaches a TreeViewItem. A
    ''' double-click outside any item reaches the root and does nothing.
    ''' </summary>
    Private Sub tvRapporten_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Dim _rapport As DependencyObject = TryCast(e.OriginalSource, DependencyObject)
        If _rapport Is Nothing Then Exit Sub
        While _rapport IsNot Nothing
            If TypeOf (_rapport) Is TreeViewItem Then
                Try
                    Dim _treeviewitem As TreeViewItem = tvRapporten.SelectedItem
                    If _treeviewitem Is Nothing Then Exit While

                    Dim _sTag As String = _treeviewitem.Tag.ToString
                    If _sTag = "0" Then Exit While

                    ' Any exception from running the report, including ones rethrown by
                    ' RapportGekozen_Initialiseer, ends here and is shown as a message.
                    RapportGekozen_Initialiseer(_sTag)


                Catch ex As Exception
                    PMmisc.msgBoxInfo(ex.Message, MessageBoxButton.OK, Me)
                End Try
                Exit While
            End If
            _rapport = System.Windows.Media.VisualTreeHelper.GetParent(_rapport)
        End While

    End Sub

#End Region


#End Region


#Region "Togglebuttons"

    ''' <summary>
    ''' Runs one report, identified by its tree tag. Text that does not convert to a date ends the
    ''' routine silently, and a start date after the end date also does nothing.
    ''' </summary>
    Private Sub RapportGekozen_Initialiseer(ByVal sTag As String)
        Dim dlgMsgNieuwAanmaak As New frmMsgBox
        Dim dVan, dTot As DateTime

        Try
            dVan = txtDatumVan.Text
            dTot = txtDatumTot.Text
        Catch ex As Exception
            Exit Sub
        End Try

        If dVan <= dTot Then
            '===>WEEKOVERZICHT Check: eigenlijk moet dit voor alle rapporten die met weken werken.
            If sTag.Substring(0, 1) = "W" Then
                'De startdag moet een maandag zijn, de einddag een zondag...
                If dVan.DayOfWeek.ToString <> "Monday" OrElse (dTot.DayOfWeek.ToString <> "Sunday" AndAlso dTot < Date.Today) Then
                    ' The start must be a Monday. The end must be a Sunday unless the end date is
                    ' today or later: an end on a Wednesday is accepted while today is Tuesday of
                    ' that week, but is rejected once today is Thursday. The weekday check
                    ' compares the English DayOfWeek names.
                    PMmisc.msgBoxInfo("Indien u een weekoverzicht wenst, kies dan ook volle weken (week x t/m y, van maandag t/m zondag) als periode." & System.Environment.NewLine & System.Environment.NewLine &
                          "NOOT: als de restdagen van de EINDweek in de toekomst liggen hoeft dit niet (toekomstige dagen bevatten immers nog geen registraties!).", MessageBoxButton.OK, Me)
                    Exit Sub
                End If
            End If

            Me.Cursor = Cursors.Wait
            Mouse.OverrideCursor = Nothing

            'Msgbox 'uitvoeren query'
            dlgMsgNieuwAanmaak.txtMsg.Text = "Uitvoeren van query..."
            dlgMsgNieuwAanmaak.txtProcedureInfo.Text = "De applicatie zoekt naar registraties op basis van uw selectie. Een ogenblik geduld s.v.p."
            ' The progress dialog is non-modal. DoEvents lets it render before the long query
            ' blocks the UI thread.
            dlgMsgNieuwAanmaak.Show()
            PMmisc.DoEvents()

            Try
            ' The base query is rebuilt only while priv_bFillBasisQueryJN is set; an empty result
            ' sets the flag again so the next run rebuilds it.
            If priv_bFillBasisQueryJN = True Then MaakBasisQuery(dVan, dTot)
            VulFiltercriteria()

            ' A False result from MaakFilteredDT is treated as zero rows, and the user gets a
            ' message instead of a report.
            If MaakFilteredDT() = True Then
                'Rapport tonen
                If sTag = "DAlgArtU1" OrElse sTag = "WPArtU2XL_stream" OrElse
                    sTag = "MPArtU1XL_stream" OrElse sTag = "MKArtU1XL_stream" OrElse
                    sTag = "QPArtU1XL_stream" OrElse sTag = "QKArtU1XL_stream" OrElse
                    sTag = "JPArtU1XL_stream" OrElse sTag = "JKArtU1XL_stream" Then dlgMsgNieuwAanmaak.Close()
                ' For the tags listed above, the progress dialog is closed before MaakRapport
                ' runs; for all other tags it stays up until after the report is made.
                MaakRapport(sTag)
            Else
                'Resultaat 0 rijen geproduceerd...
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                dlgMsgNieuwAanmaak.Close()
                PMmisc.msgBoxInfo("Er zijn geen resultaten op basis van uw selectiecriteria.", MessageBoxButton.OK, Me)
                priv_bFillBasisQueryJN = True
            End If
            Catch
                ' Restores the cursor and closes the dialog before rethrowing, so the double-click
                ' handler can show the error without a wait cursor stuck on screen.
                Me.Cursor = Cursors.Arrow
                Mouse.OverrideCursor = Nothing
                dlgMsgNieuwAanmaak.Close()
                Throw
            End Try
            ' The normal path ends with the same cleanup for both the report and the no-results
            ' cases.
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
            dlgMsgNieuwAanmaak.Close()


        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
