' Part of the personnel card window that does three jobs. It derives weekly hour totals and an FTE
' fraction for each row of the function data. It shows an enlarged photo for the row clicked in
' the asset list. It draws a three-month leave calendar. Every month or year selection change and
' every previous/next click ends in VulVerlofSchema, which picks the previous, selected and next
' month and hands each to InitieerMaandKalender to lay out its 42 day check boxes. The allowed
' range, current year minus 4 through current year plus 1, is set in VulJaarLijst and tested again
' by the navigation buttons and VulVerlofSchema, so these must change together.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media

Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Fills the derived columns of every row in PMdtFunctiegegevens from its fourteen day-hour
    ''' columns, seven for the even week and seven for the odd week, all divided by one common FTE
    ''' divisor.
    ''' </summary>
    Private Sub BerekenTotaalUren()
        Dim dFTEFactor As Decimal = 0
        ' When CDec cannot convert the text in txtFTE, for example when it is empty, the divisor
        ' falls back to the FTEfactor field of the Systeem record with ID 1.
        Try
            dFTEFactor = CDec(txtFTE.Text)
        Catch ex As Exception
            dFTEFactor = CDec(_database.GetValue("FTEfactor", "Systeem", "ID=1"))
        End Try

        For Each rij As System.Data.DataRow In PMdtFunctiegegevens.Rows
            rij("TotaalEven") = rij("MaEven") + rij("DiEven") + rij("WoEven") + rij("DoEven") + rij("VrEven") + rij("ZaEven") + rij("ZoEven")
            rij("TotaalOneven") = rij("MaOneven") + rij("DiOneven") + rij("WoOneven") + rij("DoOneven") + rij("VrOneven") + rij("ZaOneven") + rij("ZoOneven")
            ' Example: an even-week total of 40 and an odd-week total of 32 give a week average of
            ' 36, and with a divisor of 40 the row's FTEfactor becomes 0.9.
            rij("Weekgemiddelde") = (rij("TotaalEven") + rij("TotaalOneven")) / 2
            rij("FTEfactor") = rij("Weekgemiddelde") / dFTEFactor
        Next

    End Sub



#Region "Foto"

    ''' <summary>
    ''' SelectRegel must run first because the photo is read from lvwBedrijfsmiddelen.SelectedItem,
    ''' which is the clicked row only once SelectRegel has selected it; the large image is built
    ''' from that row's Foto column.
    ''' </summary>
    Private Sub Image_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        SelectRegel(sender)

        Dim dRV As DataRowView = TryCast(lvwBedrijfsmiddelen.SelectedItem, DataRowView)
        imgPhotoLarge.Source = PMfoto.GetBitmap(dRV("Foto"))

        ' The popup opens at the mouse position and stays open on outside clicks;
        ' PopupFoto_MouseLeave is what closes it.
        PopupFoto.Placement = System.Windows.Controls.Primitives.PlacementMode.Mouse
        PopupFoto.IsOpen = True
        PopupFoto.StaysOpen = True
    End Sub

    ''' <summary>
    ''' Any exception is swallowed and leaves the selection unchanged, for example when the sender
    ''' is not inside a ListViewItem, because parentButton then ends as Nothing and the property
    ''' access below throws.
    ''' </summary>
    Private Sub SelectRegel(sender As Object)
        'In ParentButton bevindt zich het item op de ListView
        'Dat hebben wij nodig voor het opvullen van de grid
        'Met code uit de standaardbibliotheek gaan we op zoek naar de ListViewItem en
        'de ListView. Zodra we ze hebben gevonden weten met welke waarde de grid moet worden gevuld.

        'Eerst zorgen dat de regel wordt geselecteerd waarop de muis staat

        Try
            Dim parentButton As DependencyObject

            parentButton = CType(sender, DependencyObject)

            'First, go up to find the ListViewItem
            While Not (TypeOf (parentButton) Is ListViewItem) And Not parentButton Is Nothing
                parentButton = VisualTreeHelper.GetParent(parentButton)
            End While

            Dim parentUserControl = CType(parentButton, ListViewItem)

            'Then, go up to find the ListView
            While Not (TypeOf (parentButton) Is ListView) And Not parentButton Is Nothing
                parentButton = VisualTreeHelper.GetParent(parentButton)
            End While
            Dim pa = CType(parentButton, ListView)
            pa.SelectedItem = parentUserControl.Content
        Catch ex As Exception

        End Try
    End Sub


    Private Sub PopupFoto_MouseLeave(sender As Object, e As MouseEventArgs)
        PopupFoto.IsOpen = False
    End Sub

#End Region

#Region "Verlofschema"

    ''' <summary>
    ''' Both combo boxes redraw the whole calendar on any selection change.
    ''' </summary>
    Private Sub cmbMaanden_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulVerlofSchema()
    End Sub

    Private Sub cmbJaren_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        VulVerlofSchema()
    End Sub

    Private Sub cmdVorigeMaand_Click(sender As Object, e As RoutedEventArgs)
        'controleer eerst of de vorige maand nog valt binnen het jaarbereik
        Dim maandNummer As Integer = GetMonthNumber(cmbMaanden.Text)
        Dim jaar = CInt(cmbJaren.Text)

        ' The month combo's handler is detached while the month and year are changed, so the
        ' calendar is not redrawn for a half-changed state; it is reattached on every exit path
        ' and VulVerlofSchema runs once at the end.
        RemoveHandler cmbMaanden.SelectionChanged, AddressOf cmbMaanden_SelectionChanged

        ' Stepping back by SelectedIndex assumes the month items are listed Januari to December.
        ' From Januari the move goes to December of the previous year, unless the year is the
        ' earliest one VulJaarLijst offers, in which case nothing changes.
        If maandNummer > 1 Then
            cmbMaanden.SelectedIndex = cmbMaanden.SelectedIndex - 1
        ElseIf maandNummer = 1 Then

            If jaar = DateTime.Now.Year - 4 Then
                AddHandler cmbMaanden.SelectionChanged, AddressOf cmbMaanden_SelectionChanged
                Exit Sub
            End If

            cmbJaren.Text = (jaar - 1).ToString
            cmbMaanden.Text = "December"
        End If

        AddHandler cmbMaanden.SelectionChanged, AddressOf cmbMaanden_SelectionChanged

        VulVerlofSchema()

    End Sub

    Private Sub cmdVolgendeMaand_Click(sender As Object, e As RoutedEventArgs)
        'controleer eerst of de volgende maand nog valt binnen het jaarbereik
        Dim maandNummer As Integer = GetMonthNumber(cmbMaanden.Text)
        Dim jaar = CInt(cmbJaren.Text)

        RemoveHandler cmbMaanden.SelectionChanged, AddressOf cmbMaanden_SelectionChanged

        ' Mirror of the previous-month logic: December moves to Januari of the next year, except
        ' in the last offered year (current year plus 1), where the click leaves everything as it
        ' is.
        If maandNummer < 12 Then
            cmbMaanden.SelectedIndex = cmbMaanden.SelectedIndex + 1
        ElseIf maandNummer = 12 Then
            If jaar = DateTime.Now.Year + 1 Then
                AddHandler cmbMaanden.SelectionChanged, AddressOf cmbMaanden_SelectionChanged
                Exit Sub
            End If

            cmbJaren.Text = (jaar + 1).ToString
            cmbMaanden.Text = "Januari"
        End If

        AddHandler cmbMaanden.SelectionChanged, AddressOf cmbMaanden_SelectionChanged

        VulVerlofSchema()

    End Sub

    ''' <summary>
    ''' Gives the check boxes in all three month panels one shared Click handler; every child of
    ''' each WrapPanel in grdMaanden is cast to CheckBox, so the panels are expected to hold only
    ''' check boxes.
    ''' </summary>
    Private Sub AddClickEventToAllCheckBoxes()
        For Each o As Object In grdMaanden.Children
            If TypeOf (o) Is WrapPanel Then
                Dim w As WrapPanel = CType(o, WrapPanel)
                For Each c As CheckBox In w.Children
                    AddHandler c.Click, AddressOf chkMaLin1_Click
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Inverts the IsChecked state of the check box that raised the click: unchecked or
    ''' indeterminate (Nothing) becomes checked, checked becomes unchecked.
    ''' </summary>
    Private Sub chkMaLin1_Click(sender As Object, e As RoutedEventArgs)
        Dim parent = TryCast(e.OriginalSource, CheckBox)

        If Not parent.IsChecked = True Then
            parent.IsChecked = True
        ElseIf parent.IsChecked = True Then
            parent.IsChecked = False
        End If

    End Sub

    ''' <summary>
    ''' Left shows the previous month, middle the selected one, right the next, with year rollover
    ''' at Januari and December. Each side gets a first-of-month string, and only sides with a
    ''' non-empty string are laid out. Because the Catch swallows every exception, for instance when
    ''' a combo has no selected item yet, the arrow cursor is restored at the end either way.
    ''' </summary>
    Private Sub VulVerlofSchema()
        ' Wait Cursor
        Cursor = Input.Cursors.Wait
        Mouse.OverrideCursor = Cursor

        Try
            Dim cbiMaand = CType(cmbMaanden.SelectedItem, ComboBoxItem)
            Dim maandNummer = GetMonthNumber(cbiMaand.Content.ToString)
            Dim cbiJaar = CType(cmbJaren.SelectedItem, ComboBoxItem)
            Dim jaar = CInt(cbiJaar.Content.ToString)

            Dim link = ""
            Dim midd = ""
            Dim rech = ""

            ' At the lower bound, Januari of the earliest offered year, there is no previous
            ' month, so the left panel is masked with every cell blank, checked and disabled, and
            ' link stays empty so that panel is not laid out below.
            If maandNummer = 1 And jaar = DateTime.Now.Year - 4 Then
                lblMaandLinks.Content = ""
                For Each chk As CheckBox In wrapMaandLinks.Children
                    chk.Content = ""
                    chk.IsChecked = True
                    chk.IsEnabled = False
                Next
            Else
                If maandNummer = 1 Then
                    lblMaandLinks.Content = "December"
                    ' Concatenation binds more loosely than subtraction, so jaar - 1 is computed
                    ' first: for Januari of year Y the left panel gets the first of December of
                    ' Y-1.
                    link = "1-12-" & jaar - 1
                Else

                    lblMaandLinks.Content = GetMonthName(maandNummer - 1)
                    link = "1-" & maandNummer - 1 & "-" & jaar
                End If
            End If

            'Vullen maand van geselecteerde jaar op de middenste vouw
            lblMaandMidden.Content = GetMonthName(maandNummer)
            midd = "1-" & maandNummer & "-" & jaar

            'Controleren of we aan de grenzen hebben gezeten
            'Indien nee: vullen van elementen op de rechterkant
            'Indien ja: grenselement maskeren
            If maandNummer = 12 And jaar = (DateTime.Now.Year + 1) Then
                lblMaandRechts.Content = ""
                For Each chk As CheckBox In wrapMaandRechts.Children
                    chk.Content = ""
                    chk.IsChecked = True
                    chk.IsEnabled = False
                Next
            Else
                If maandNummer = 12 Then
                    lblMaandRechts.Content = "Januari"
                    ' For December of year Y the right panel gets the first of Januari of Y+1,
                    ' again with the addition done before concatenation.
                    rech = "1-1-" & jaar + 1
                Else
                    lblMaandRechts.Content = GetMonthName(maandNummer + 1)
                    rech = "1-" & maandNummer + 1 & "-" & jaar
                End If
            End If

            'Tonen van de items voor de gevraagde maand
            Dim eersteDag As String = ""

            'Dag localiseren waarop de eerste van de maand valt
            Dim myCal As System.Globalization.Calendar = CultureInfo.CurrentCulture.Calendar

            If Not link = "" Then
                ' The link, midd and rech strings are also d-m-yyyy and are parsed in that order,
                ' whatever the culture. DayOfWeek.ToString gives the English enum name that
                ' InitieerMaandKalender matches on.
                eersteDag = myCal.GetDayOfWeek(Date.ParseExact(link, "d-M-yyyy", Globalization.CultureInfo.InvariantCulture)).ToString
                InitieerMaandKalender("Links", eersteDag, Date.ParseExact(link, "d-M-yyyy", Globalization.CultureInfo.InvariantCulture))
            End If

            If Not midd = "" Then
                eersteDag = myCal.GetDayOfWeek(Date.ParseExact(midd, "d-M-yyyy", Globalization.CultureInfo.InvariantCulture)).ToString
                InitieerMaandKalender("Midden", eersteDag, Date.ParseExact(midd, "d-M-yyyy", Globalization.CultureInfo.InvariantCulture))
            End If

            If Not rech = "" Then
                eersteDag = myCal.GetDayOfWeek(Date.ParseExact(rech, "d-M-yyyy", Globalization.CultureInfo.InvariantCulture)).ToString
                InitieerMaandKalender("Rechts", eersteDag, Date.ParseExact(rech, "d-M-yyyy", Globalization.CultureInfo.InvariantCulture))
            End If
        Catch ex As Exception

        End Try

        ' Standaard Cursor
        Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Maps a Dutch month name from a combo item to 1 to 12; any text that matches none of the
    ''' names, including an empty one, yields 1.
    ''' </summary>
    Private Function GetMonthNumber(sMaand As String) As Integer
        Dim r As Integer

        Select Case sMaand
            Case "Januari"
                r = 1
            Case "Februari"
                r = 2
            Case "Maart"
                r = 3
            Case "April"
                r = 4
            Case "Mei"
                r = 5
            Case "Juni"
                r = 6
            Case "Juli"
                r = 7
            Case "Augustus"
                r = 8
            Case "September"
                r = 9
            Case "Oktober"
                r = 10
            Case "November"
                r = 11
            Case "December"
                r = 12
            Case Else
                r = 1
        End Select

        Return r
    End Function

    ''' <summary>
    ''' Inverse of GetMonthNumber, with any number outside 1 to 11 returning December;
    ''' VulVerlofSchema passes maandNummer - 1 only when the month is not 1 and maandNummer + 1 only
    ''' when it is not 12, so it stays within 1 to 12.
    ''' </summary>
    Private Function GetMonthName(x As Integer) As String
        Dim r As String

        Select Case x
            Case 1
                r = "Januari"
            Case 2
                r = "Februari"
            Case 3
                r = "Maart"
            Case 4
                r = "April"
            Case 5
                r = "Mei"
            Case 6
                r = "Juni"
            Case 7
                r = "Juli"
            Case 8
                r = "Augustus"
            Case 9
                r = "September"
            Case 10
                r = "Oktober"
            Case 11
                r = "November"
            Case Else
                r = "December"
        End Select

        Return r
    End Function


    ''' <summary>
    ''' Fills cmbJaren with six years and selects the current year by its text; these are the bounds
    ''' the navigation buttons and VulVerlofSchema test against.
    ''' </summary>
    Private Sub VulJaarLijst()
        Dim jaarHuidig = DateTime.Now.Year
        Dim jaarVanaf = jaarHuidig - 4
        Dim jaarTot = jaarHuidig + 1 'Toekomst beperken tot 1 jaar
        Dim cbi As ComboBoxItem

        For jaar As Integer = jaarVanaf To jaarTot
            cbi = New ComboBoxItem
            cbi.Content = jaar
            cmbJaren.Items.Add(cbi)
        Next
        cmbJaren.Text = jaarHuidig.ToString
    End Sub

    ''' <summary>
    ''' Blanks the day labels in all three month panels without touching their checked or enabled
    ''' state.
    ''' </summary>
    Private Sub CleanVerlofSchema()
        For Each chk As CheckBox In wrapMaandLinks.Children
            chk.Content = ""
        Next
        For Each chk As CheckBox In wrapMaandMidden.Children
            chk.Content = ""
        Next
        For Each chk As CheckBox In wrapMaandRechts.Children
            chk.Content = ""
        Next
    End Sub


    ''' <summary>
    ''' Lays out one month in the panel named by sWelke on 42 check boxes named base name plus 1 to
    ''' 42, six rows of seven days starting on Monday. iPos is the cell of the first day (Monday 1
    ''' through Sunday 7, with any unmatched name also giving 7). aantalDagenInMaand is one past the
    ''' cell of the last day.
    ''' </summary>
    Private Sub InitieerMaandKalender(sWelke As String, sEersteDag As String, dDate As Date)
        Dim iPos = 0
        Select Case sEersteDag
            Case "Monday"
                iPos = 1
            Case "Tuesday"
                iPos = 2
            Case "Wednesday"
                iPos = 3
            Case "Thursday"
                iPos = 4
            Case "Friday"
                iPos = 5
            Case "Saturday"
                iPos = 6
            Case Else
                iPos = 7
        End Select
        Dim myCal As System.Globalization.Calendar = CultureInfo.CurrentCulture.Calendar
        Dim iMaand = dDate.Month
        Dim iJaar = dDate.Year
        ' Example: a 30-day month starting on Wednesday gives iPos 3 and 33, so cells 3 to 32 show
        ' days 1 to 30. The extreme case, a 31-day month starting on Sunday, gives 38, putting the
        ' last day in cell 37, still within 42.
        Dim aantalDagenInMaand = myCal.GetDaysInMonth(iJaar, iMaand) + iPos

        Dim sChkBaseName = ""
        Dim sWrapBaseName = ""

        ' An sWelke other than these three leaves both names empty, so no panel matches and only
        ' the fill calls at the end run.
        If sWelke = "Links" Then
            sChkBaseName = "chkMaLin"
            sWrapBaseName = "wrapMaandLinks"
        ElseIf sWelke = "Midden" Then
            sChkBaseName = "chkMaMid"
            sWrapBaseName = "wrapMaandMidden"
        ElseIf sWelke = "Rechts" Then
            sChkBaseName = "chkMaRe"
            sWrapBaseName = "wrapMaandRechts"
        End If

        'Voorafgaande weekdagen goed zetten
        For Each o As Object In grdMaanden.Children
            If TypeOf (o) Is WrapPanel Then
                Dim w As WrapPanel = CType(o, WrapPanel)
                If w.Name = sWrapBaseName Then
                    ' Cells before the first day and from aantalDagenInMaand on are made inert:
                    ' blank, disabled, checked, with an empty Tag and full opacity, the same look
                    ' VulVerlofSchema uses for a masked panel.
                    For j = 1 To iPos - 1
                        For Each c As CheckBox In w.Children
                            If c.Name = sChkBaseName & j Then
                                c.Content = ""
                                c.IsEnabled = False
                                c.IsChecked = True
                                c.Tag = ""
                                c.Opacity = 1
                            End If
                        Next
                    Next
                    For j = aantalDagenInMaand To 42
                        For Each c As CheckBox In w.Children
                            If c.Name = sChkBaseName & j Then
                                c.Content = ""
                                c.IsEnabled = False
                                c.IsChecked = True
                                c.Tag = ""
                                c.Opacity = 1
                            End If
                        Next
                    Next
                    'Volgende weekdagen goed zetten
                    Dim iDagVanDeMaand As Integer

                    ' iDagVanDeMaand starts at 0 and rises once per matched cell, so with one
                    ' check box per name cell j shows day j - iPos + 1.
                    For j = iPos To aantalDagenInMaand - 1
                        For Each c As CheckBox In w.Children
                            If c.Name = sChkBaseName & j Then
                                iDagVanDeMaand = iDagVanDeMaand + 1
                                c.IsEnabled = True
                                Dim iDag = CStr(iDagVanDeMaand)
                                ' Single-digit days get a leading space so all labels have equal
                                ' width.
                                If iDag.Length < 2 Then iDag = " " & iDag
                                Dim _brush = New SolidColorBrush(Colors.Black)
                                c.Foreground = _brush
                                c.Content = iDag
                                ' Tag holds the cell's date as d-m-yyyy. The space added to single
                                ' digits is part of the string.
                                c.Tag = iDag & "-" & iMaand & "-" & iJaar
                                Dim datum = New Date(iJaar, iMaand, iDagVanDeMaand)

                                ' Saturdays and Sundays are dimmed to half opacity with a Weekend
                                ' line in the tooltip; other days get full opacity and just the
                                ' Tag date. Each day cell ends enabled and unchecked, unlike the
                                ' blank cells.
                                Dim weekDay As Integer = datum.DayOfWeek
                                If weekDay = DayOfWeek.Saturday Or weekDay = DayOfWeek.Sunday Then
                                    c.Opacity = 0.5
                                    c.ToolTip = "Weekend" & Environment.NewLine & c.Tag.ToString
                                Else
                                    c.Opacity = 1
                                    c.ToolTip = c.Tag.ToString
                                End If
                                c.IsChecked = False
                            End If
                        Next
                    Next

                End If
            End If
        Next

        ' VulDagWaardenFeestdagen runs for the panel in every view. The checked view option then
        ' decides which further fills run, with optAlles1 running all three in the order shown.
        ' When none of the options is checked, only the first fill runs.
        VulDagWaardenFeestdagen(sWrapBaseName, iJaar)

        If optAlles1.IsChecked = True Then
            VulDagWaardenInAanvraag(sWrapBaseName)
            VulDagWaardenPlanning(sWrapBaseName)
            VulDagWaardenUren(sWrapBaseName)
        ElseIf optPlanning.IsChecked Then
            VulDagWaardenPlanning(sWrapBaseName)
        ElseIf optOpgenomen.IsChecked Then
            VulDagWaardenUren(sWrapBaseName)
        ElseIf optInAanvraag.IsChecked Then
            VulDagWaardenInAanvraag(sWrapBaseName)
        End If

    End Sub

#End Region

End Class
