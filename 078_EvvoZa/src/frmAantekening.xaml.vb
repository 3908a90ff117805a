' A WPF dialog for adding, extending, answering or just reading a note tied to one work-program
' instruction and its client and year. The caller fills the public fields (tree item, mode string,
' note ID, texts, type, year, parent window) before showing the window. When content renders, the
' controls are set up for the chosen mode. The save button builds the text and inserts or updates
' a row in tblAandachtspunten through the DataBase object, then checks its error count. On success
' it refreshes the parent window's note list, selects the saved row and closes. Closing lowers an
' application-wide window counter.
Imports System.Collections
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media
Imports BRANODEX
Imports BRANODEX.Configuration

''' <summary>
''' Most setup is read from public fields, so every field the chosen mode uses must be set before
''' the window is shown and rendered.
''' </summary>
Public Class AantekeningWindow
    ''' <summary>
    ''' Created in the constructor from the configured ODBC connection string. Saving uses it for
    ''' both insert and update, and reads its ErrorCount afterwards.
    ''' </summary>
    Private PMdb As DataBase = Nothing
    Private PMmisc As Miscelaneous = New Miscelaneous

    'Gegevens van aantekeningen
    '===========================
    Public pub_tvWPitem As TreeViewItem = Nothing
    ''' <summary>
    ''' Expected values are "Nieuw", "Aanvulling" and "Reactie". Any other value, including the
    ''' empty default, opens the read-only view.
    ''' </summary>
    Public pub_sAantekeningType As String = ""
    ''' <summary>
    ''' In the two update modes this is the Aand_id of the row to change. In Nieuw it is overwritten
    ''' with the ID that InsertRecord returns, and is then used to select the new row in the
    ''' parent's list.
    ''' </summary>
    Public pub_iAantekeningsID As Integer = 0
    ''' <summary>
    ''' Shown as a short date in every mode except Nieuw.
    ''' </summary>
    Public pub_dAantekeningsDatum As Date = Nothing
    Public pub_sAantekeningPersoneelsId As String = ""
    ''' <summary>
    ''' Original note text. Aanvulling appends the new text below it and writes the whole result
    ''' back as Notitie.
    ''' </summary>
    Public pub_sAantekeningText As String = ""
    ''' <summary>
    ''' Existing reactions. Reactie appends to this text, and the read-only view shows it in the
    ''' edit box.
    ''' </summary>
    Public pub_sReactieText As String = ""
    ''' <summary>
    ''' A nonzero value locks the category combo to this type in the Aanvulling, Reactie and
    ''' read-only modes.
    ''' </summary>
    Public pub_iAantekeningTypeID As Integer = 0
    ''' <summary>
    ''' Must hold a whole number, because Nieuw converts it with CInt for the Jaar column.
    ''' </summary>
    Public pub_sJaar As String = ""
    Public SearchCode As String = ""
    Public pub_iRelatieID As Integer = 0

    ''' <summary>
    ''' Needed after saving to refresh its note list, and by the search button to find the
    ''' instruction in its tree.
    ''' </summary>
    Public parentFormAantekening As AuditPlanWindow = Nothing


    Public Sub New()
        MyBase.New()
        ' This call is required by the designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        PMdb = New DataBase(ConfigService.Current.OdbcConnectionString)
        ' Clears any application-wide cursor override, so the dialog opens with the normal arrow.
        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    Private Sub frmAantekening_ContentRendered(sender As Object, e As EventArgs)

        Try

            ' Needs pub_tvWPitem to be set. If it is Nothing, the exception jumps to the empty
            ' catch and none of the setup below runs.
            Dim sInstructieOmschrijving As String = pub_tvWPitem.Header.ToString
            'pub_AantekeningType - Maak een onderverdeling tussen:
            ' 1. Nieuw - indien een nieuwe aantekening wordt toegevoegd.
            ' 2. Aanvulling - indien aantekening wordt aangevuld.
            ' 3. Reactie - indien aantekening een reactie nodig heeft.

            If pub_sAantekeningType = "Nieuw" Then

                ' New note: the author is the current user and the date is today, because no
                ' stored values exist yet.
                dialogHeader.Title = "Nieuwe aantekening bij werkprogramma van " & SearchCode & " over " & pub_sJaar
                txtAantekeningInfo.Text = "T.b.v. instructie '" & sInstructieOmschrijving & "'" & Environment.NewLine &
                "Opsteller nieuwe aantekening = " & App.PersoneelsID & Environment.NewLine &
                "Datum nieuwe aantekening = " & DateTime.Now.ToShortDateString
                txtAantekeningInfo.ScrollToHome()
                ' Only this mode leaves the combo enabled without a preset value, because saving a
                ' new note requires a category.
                txtAantekeningType.Text = "Kies een aantekenings-categorie en typ hieronder uw tekst"
                cmbAantekeningType.IsEnabled = True
                cmbAantekeningType.Focus()
                cmdAantekeningOpslaan.Content = "Aantekening opslaan"

            ElseIf pub_sAantekeningType = "Aanvulling" Then

                dialogHeader.Title = "Aanvullen aantekening bij werkprogramma van " & SearchCode & " over " & pub_sJaar
                txtAantekeningInfo.Text = "T.b.v. instructie '" & sInstructieOmschrijving & "'" & Environment.NewLine &
                "Opsteller = " & pub_sAantekeningPersoneelsId & Environment.NewLine &
                "Datum aantekening = " & pub_dAantekeningsDatum.ToShortDateString & Environment.NewLine & Environment.NewLine &
                "Oorspronkelijke tekst:" & Environment.NewLine & "'" & pub_sAantekeningText & "'"
                txtAantekeningInfo.ScrollToHome()
                txtAantekeningType.Text = "Typ hieronder uw aanvullende tekst"
                ' A known type is fixed. The combo is locked and preselected through
                ' SelectedValue, so the save step reads it back unchanged.
                If Not pub_iAantekeningTypeID = 0 Then
                    cmbAantekeningType.IsEnabled = False
                    cmbAantekeningType.SelectedValue = pub_iAantekeningTypeID
                Else
                    cmbAantekeningType.IsEnabled = True
                End If
                txtAantekeningTekst.Focus()

            ElseIf pub_sAantekeningType = "Reactie" Then

                ' Reactie shows the note text as read-only information. The new reaction is typed
                ' into the edit box and later added after pub_sReactieText.
                dialogHeader.Title = "Reactie op bestaande aantekening bij werkprogramma van " & SearchCode & " over " & pub_sJaar
                txtAantekeningInfo.Text = "T.b.v. instructie '" & sInstructieOmschrijving & "'" & Environment.NewLine &
                "Opsteller = " & pub_sAantekeningPersoneelsId & Environment.NewLine &
                "Datum aantekening = " & pub_dAantekeningsDatum.ToShortDateString & Environment.NewLine & Environment.NewLine &
                "Tekst van aantekening:" & Environment.NewLine & "'" & pub_sAantekeningText & "'"
                txtAantekeningInfo.ScrollToHome()
                txtAantekeningType.Text = "Typ hieronder uw reactie"
                If Not pub_iAantekeningTypeID = 0 Then
                    cmbAantekeningType.IsEnabled = False
                    cmbAantekeningType.SelectedValue = pub_iAantekeningTypeID
                Else
                    cmbAantekeningType.IsEnabled = True
                End If
                txtAantekeningTekst.Focus()

            Else
                'Tekst moet uitleesbaar zijn
                dialogHeader.Title = "Inzien aantekening bij werkprogramma van " & SearchCode & " over " & pub_sJaar
                txtAantekeningInfo.Text = "T.b.v. instructie '" & sInstructieOmschrijving & "'" & Environment.NewLine &
                "Opsteller = " & pub_sAantekeningPersoneelsId & Environment.NewLine &
                "Datum aantekening = " & pub_dAantekeningsDatum.ToShortDateString & Environment.NewLine & Environment.NewLine &
                "Tekst van aantekening:" & Environment.NewLine & "'" & pub_sAantekeningText & "'"
                txtAantekeningInfo.ScrollToHome()
                txtAantekeningType.Text = "Reactie(s)"

                ' Read-only view: the combo is locked and the edit box shows the existing
                ' reactions.
                cmbAantekeningType.IsEnabled = False
                cmbAantekeningType.SelectedValue = pub_iAantekeningTypeID
                txtAantekeningTekst.Text = pub_sReactieText
                txtAantekeningTekst.IsReadOnly = True

                cmdAnnuleren.Content = "Sluiten"
                cmdAnnuleren.ToolTip = "Aantekening sluiten"
                ' Saving is disabled, so in this mode the window can only be closed.
                cmdAantekeningOpslaan.IsEnabled = False
                cmdAantekeningOpslaan.Content = ""
                Dim bc As BrushConverter = New BrushConverter()
                txtAantekeningTekst.Background = TryCast(bc.ConvertFrom("#FFFDFDF8"), Brush)

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdZoekenInAP_Click(sender As Object, e As RoutedEventArgs)

        Try

            Dim tvWP_item_actueel As TreeViewItem = Nothing

            ' Looks up the matching item in the parent's instruction tree by this item's Tag
            ' string. Selecting it and bringing both it and its parent into view scrolls the
            ' parent window to that instruction.
            tvWP_item_actueel = parentFormAantekening.PMtvRubrieken.FindTreeViewItem(parentFormAantekening.tvWerkinstructiesKlant, pub_tvWPitem.Tag.ToString, True)
            tvWP_item_actueel.IsSelected = True
            TryCast(tvWP_item_actueel.Parent, TreeViewItem).BringIntoView()
            tvWP_item_actueel.BringIntoView()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdAantekeningOpslaan_Click(sender As Object, e As RoutedEventArgs)

        Try

            Dim sAantekeningText As String = "" 'Opgestelde aantekening, aanvulling of reactie
            Dim iAantekeningTypeID As Integer = 0
            Try
                ' A non-numeric selection throws here and leaves the ID at 0. For Nieuw that leads
                ' to the error message below.
                iAantekeningTypeID = CInt(cmbAantekeningType.SelectedValue)
            Catch ex As Exception
                'Niets, laat op nul staan, geeft dan melding dat het moet
            End Try
            Dim sType As String = ""
            Dim sInstructieOmschrijving As String = pub_tvWPitem.Header.ToString
            ' The Tag holds four leading characters followed by the numeric instruction ID. For
            ' example, a Tag whose fifth character onward reads 17 gives ID 17.
            Dim iInstructieID As Integer = CInt(pub_tvWPitem.Tag.ToString.Substring(4))
            ' The parent tree item's Tag, from its fifth character on, is stored as Categorie. The
            ' item must therefore sit under a TreeViewItem, or the TryCast yields Nothing and the
            ' outer catch reports a failed save.
            Dim sInstructieNiveau As String = TryCast(pub_tvWPitem.Parent, TreeViewItem).Tag.ToString.Substring(4)

            'pub_AantekeningType - Maak een onderverdeling tussen:
            ' 1. Nieuw - indien een nieuwe aantekening wordt toegevoegd.
            ' 2. Aanvulling - indien aantekening wordt aangevuld.
            ' 3. Reactie - indien aantekening een reactie nodig heeft.

            If pub_sAantekeningType = "Nieuw" Then

                'Controleer of er een type is opgegeven
                If iAantekeningTypeID = 0 Then
                    ' Only a new note needs a category. The Return comes before the wait cursor is
                    ' set, so the cursor stays unchanged.
                    PMmisc.msgBoxError("U dient een aantekenings-categorie (of -type) te bepalen! Kies een waarde uit de lijst of typ zelf een waarde.", "", Me)
                    Return
                End If
                sAantekeningText = txtAantekeningTekst.Text

            ElseIf pub_sAantekeningType = "Aanvulling" Then

                'Type blijft hetzelfde (niet te wijzigen)
                sType = txtAantekeningTekst.Text
                ' The stored text becomes the original, a blank line, a header with user ID, date
                ' and time, and then the typed addition. Example: "old" plus "more" gives "old", a
                ' blank line, "Aanvulling door …:", then "more".
                sAantekeningText = pub_sAantekeningText & Environment.NewLine & Environment.NewLine &
                "Aanvulling door " & App.PersoneelsID & " d.d. " & DateTime.Now.ToShortDateString & " " & DateTime.Now.ToShortTimeString & ":" & Environment.NewLine &
                sType

            ElseIf pub_sAantekeningType = "Reactie" Then

                'Type blijft hetzelfde (niet te wijzigen)
                sType = txtAantekeningTekst.Text
                ' The first reaction starts the Reactie text with its own header. Later reactions
                ' are added after a blank line, so earlier ones are kept in order.
                If pub_sReactieText = "" Then
                    sAantekeningText = "Reactie door " & App.PersoneelsID & " d.d. " & DateTime.Now.ToShortDateString & " " & DateTime.Now.ToShortTimeString & ":" & Environment.NewLine &
                    sType
                Else
                    sAantekeningText = pub_sReactieText & Environment.NewLine & Environment.NewLine &
                    "Reactie door " & App.PersoneelsID & " d.d. " & DateTime.Now.ToShortDateString & " " & DateTime.Now.ToShortTimeString & ":" & Environment.NewLine &
                    sType
                End If

            End If

            ''Voorbereidingen treffen
            Me.Cursor = Input.Cursors.Wait
            ' Shows the wait cursor over the whole application while the database call runs. Each
            ' exit path below resets it.
            Mouse.OverrideCursor = Me.Cursor

            'pub_AantekeningType - Maak een onderverdeling tussen:
            ' 1. Nieuw - indien een nieuwe aantekening wordt toegevoegd.
            ' 2. Aanvulling - indien aantekening wordt aangevuld.
            ' 3. Reactie - indien aantekening een reactie nodig heeft.
            If pub_sAantekeningType = "Nieuw" Then

                ' Nieuw returned earlier on a type of 0, so TypeID is always included in this
                ' insert.
                Dim htRecord1 As Hashtable = New Hashtable()
                htRecord1.Add("GekoppeldeInstructieID", iInstructieID)
                htRecord1.Add("RelatieID", pub_iRelatieID)
                htRecord1.Add("Categorie", sInstructieNiveau)
                If iAantekeningTypeID <> 0 Then
                    htRecord1.Add("TypeID", iAantekeningTypeID)
                End If
                htRecord1.Add("Notitie", sAantekeningText)
                htRecord1.Add("Jaar", CInt(pub_sJaar))
                htRecord1.Add("Datum", Date.Today)
                htRecord1.Add("Door1", App.PersoonID)
                ' The returned ID is kept for selecting the new row after the list is refreshed.
                pub_iAantekeningsID = PMdb.InsertRecord("tblAandachtspunten", htRecord1)

            ElseIf pub_sAantekeningType = "Aanvulling" Then

                ' The first table holds Aand_id to pick the row. The second holds the columns to
                ' change, here only Notitie and TypeID.
                Dim htRecordTemplate1 As Hashtable = New Hashtable()
                htRecordTemplate1.Add("Aand_id", pub_iAantekeningsID)
                Dim htRecord1 As Hashtable = New Hashtable()
                htRecord1.Add("Notitie", sAantekeningText)
                If iAantekeningTypeID <> 0 Then
                    htRecord1.Add("TypeID", iAantekeningTypeID)
                End If
                PMdb.UpdateRecords("tblAandachtspunten", htRecord1, htRecordTemplate1)

            ElseIf pub_sAantekeningType = "Reactie" Then

                Dim htRecordTemplate1 As Hashtable = New Hashtable()
                htRecordTemplate1.Add("Aand_id", pub_iAantekeningsID)
                Dim htRecord1 As Hashtable = New Hashtable()
                ' A reaction writes Reactie, Datum2 and Door2 and leaves Notitie, Datum and Door1
                ' untouched.
                htRecord1.Add("Reactie", sAantekeningText)
                htRecord1.Add("Datum2", Date.Today)
                htRecord1.Add("Door2", App.PersoonID)
                If iAantekeningTypeID <> 0 Then
                    htRecord1.Add("TypeID", iAantekeningTypeID)
                End If
                PMdb.UpdateRecords("tblAandachtspunten", htRecord1, htRecordTemplate1)

            End If

            ' Database failures are reported through ErrorCount, not as exceptions. On an error
            ' the window stays open with the text intact, so the user can try again.
            If PMdb.ErrorCount > 0 Then
                Dim strMoreInfoError As String = PMdb.GetErrorText(1)

                Me.Cursor = Input.Cursors.Arrow
                Mouse.OverrideCursor = Nothing

                PMmisc.msgBoxError("Er is een fout opgetreden bij het wegschrijven naar SQL Server!" & Environment.NewLine & Environment.NewLine & "De gewijzigde gegevens zijn NIET opgeslagen. " & "Probeert u het nog een keer of neem contact op met de systeembeheerder." & Environment.NewLine & Environment.NewLine & "SQL Server foutmelding: " & strMoreInfoError, "", Me)
                Return
            End If 'If PMdb.ErrorCount > 0 

            'Verversen aantekeningen voor de gekozen werkinstructie
            ''= = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = =
            If parentFormAantekening.chkAlleAantekeningenWP.IsChecked = False Then
                parentFormAantekening.VulAantekeningenLijst(iInstructieID)
            Else
                parentFormAantekening.VulAantekeningenLijst(0)
            End If

            If parentFormAantekening.lvwAantekeningen.Items.Count > 0 Then
                ' The saved row is found by its ID column, then scrolled into view through
                ' SelectedIndex.
                PMmisc.SelectDataRowInListView(parentFormAantekening.lvwAantekeningen, "ID", pub_iAantekeningsID.ToString)
                parentFormAantekening.lvwAantekeningen.ScrollIntoView(parentFormAantekening.lvwAantekeningen.Items(parentFormAantekening.lvwAantekeningen.SelectedIndex))
            End If
            ''= = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = = =

        Catch ex As Exception

            Me.Cursor = Input.Cursors.Arrow
            Mouse.OverrideCursor = Nothing

            ' Shows the exception message and keeps the window open, like the database-error path
            ' above.
            PMmisc.msgBoxError("Fout bij opslag!" & Environment.NewLine & Environment.NewLine & "Uw wijziging(en) worden niet opgeslagen. " & "Probeert u het opnieuw." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Me)
            Return

        End Try

        Me.Cursor = Input.Cursors.Arrow
        Mouse.OverrideCursor = Nothing

        ' Reached only after a successful save, so a failed save never closes the dialog.
        Me.Close()

    End Sub

    Private Sub cmdAnnuleren_Click(sender As Object, e As RoutedEventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every window lowers the shared counter when it closes. When it reaches 0, the current
    ''' process is ended directly instead of through a normal shutdown.
    ''' </summary>
    Private Sub frmAantekening_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)

        'Geopende link-windows aftellen en bij de laatste het programma beëindigen
        App.app_iNumberOfOpenedWindows -= 1
        If App.app_iNumberOfOpenedWindows = 0 Then
            System.Diagnostics.Process.GetCurrentProcess().Kill()
        End If
    End Sub

End Class
