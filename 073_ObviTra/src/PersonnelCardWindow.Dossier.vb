' Manages the personnel dossier and location tabs of the personnel card window, plus two input
' checks. Dossier files live in folders below the root path held in pub_sPersDos. Tree nodes carry
' full paths in their Tag, and file operations go through TreeData. Metadata for each file is a
' row in PMdtDocs, mirrored in tblDocs once saved. Rows not yet saved carry only a TempID.
' RightClickedItem is set by a right-click handler and then read by the mail and delete actions.
' The location tab sets or moves the dossier root and stores it in the global configuration.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX.CompositeControls
Imports BRANODEX.Controls
Imports PM.LocalSettings
Imports PM.TreeViewExtensions
Imports BRANODEX.Configuration

Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

    'Variabelen voor nieuwe locatie tabblad

#Region "tabblad Personeelsdossiers"
    ''' <summary>
    ''' Copies a file the user picks into the folder of the selected dossier node, then rebuilds the
    ''' tree and selects the new file. With no selected node, the cast or Tag access throws and the
    ''' handler exits without a message.
    ''' </summary>
    Private Sub BestandToevoegen_Click(sender As Object, e As RoutedEventArgs)
        Dim sDDoel As String = ""
        Try
            sDDoel = CType(tvPersDossier.SelectedItem, TreeViewItem).Tag.ToString()
        Catch ex As Exception
            Exit Sub
        End Try

        Dim dlg = New Microsoft.Win32.OpenFileDialog
        dlg.Filter = "All Files|*.*"
        dlg.ShowDialog()
        Dim sBestand As String = dlg.FileName
        ' A cancelled dialog leaves FileName empty, so this check is what stops the copy.
        If sBestand = "" Then Exit Sub
        Dim iLengte As Integer = pub_sPersDos.Length
        Dim sFileNamePath As String
        Dim sFile As String = System.IO.Path.GetFileName(sBestand)
        sFileNamePath = sDDoel.Substring(iLengte)
        Dim sPad As String = sDDoel
        'controleren of het bestand al bestaat
        Dim sTestBestand As String = sPad & "\" & sFile
        ' On a name clash the date and time are added before the extension, so the existing file
        ' is kept. For example, "cv.pdf" becomes "cv_<date>_<time>.pdf".
        If File.Exists(sTestBestand) Then
            'het bestand bestaat al. We moeten wat verzinnen
            Dim iLengteEx As Integer
            Dim sExt As String = System.IO.Path.GetExtension(sFile)
            iLengteEx = sExt.Length
            Dim iLengteBestand As Integer = sFile.Length
            ' Strips the extension to get the base name. For a file without an extension, sExt is
            ' empty and the whole name is kept.
            Dim sBestandNaam As String = sFile.Substring(0, iLengteBestand - iLengteEx)
            Dim sDateSuffix As String = DateTime.Now.ToShortDateString & "_" & DateTime.Now.ToShortTimeString
            ' The short date and time are formatted by the current culture. Colons are removed and
            ' slashes become dashes so the suffix is legal in a file name. Two adds of the same
            ' name within one minute produce the same suffix.
            sDateSuffix = sDateSuffix.Replace(":", "").Replace("/", "-").Replace("\", "-")
            sFile = sBestandNaam & "_" & sDateSuffix & sExt
        End If
        Try
            ' File.Copy is called without overwrite, so a clash the suffix did not resolve ends in
            ' the error message.
            File.Copy(sBestand, sPad & "\" & sFile)
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het importeren van het geselecteerde bestand." & Environment.NewLine & Environment.NewLine & "De procedure is afgebroken." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            Exit Sub
        End Try


        ' The tree is rebuilt first, so the new node exists before it is looked up by the full
        ' path it was copied to. A failed lookup only skips the selection.
        Vul_tvPersDossier()
        Try
            Dim oNode As TreeViewItem = TreeData.GetNodeByName(sPad & "\" & sFile)
            oNode.IsSelected = True
            oNode.BringIntoView()
        Catch ex As Exception
            'nodig? 
        End Try


    End Sub

    ''' <summary>
    ''' Opens a new mail, addressed to the business e-mail when one is filled in, with the
    ''' right-clicked file attached. The mail is shown rather than sent, so the user finishes it.
    ''' </summary>
    Private Sub Mailverzenden_Click(sender As Object, e As RoutedEventArgs)
        Dim EmailAdres As String
        Try
            EmailAdres = txtEmailZakelijk.Text
            Dim OLapp As New Microsoft.Office.Interop.Outlook.Application
            Dim newMail As Microsoft.Office.Interop.Outlook.MailItem = (New BRANODEX.Organizer).NewEmail(False)
            If EmailAdres <> "" Then
                newMail.To = EmailAdres
            End If
            Dim sOriginalPath As String = RightClickedItem.Tag.ToString
            Dim sFileName = System.IO.Path.GetFileName(RightClickedItem.Tag.ToString)
            ' The attachment is read from the full path in the node's Tag but is shown under the
            ' bare file name.
            newMail.Attachments.Add(sOriginalPath, , , sFileName)
            newMail.Display()
        Catch ex As Exception
            PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van het E-mail bericht!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
    End Sub

    Private Sub RenameFile_Click(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub CopyFile_Click(sender As Object, e As RoutedEventArgs)
        ' Copy, cut and paste are all delegated to TreeData. Only paste is wrapped, and its error
        ' text assumes the failure was a paste into the source folder.
        TreeData.CopyToClipBoard()
    End Sub
    Private Sub CutFile_Click(sender As Object, e As RoutedEventArgs)
        TreeData.CutToClipboard()
    End Sub
    Private Sub PasteFile_Click(sender As Object, e As RoutedEventArgs)
        Try
            TreeData.PasteFromClipBoard()
        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij plakken van bestand. U kunt niet naar dezelfde map als het origineel plakken!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the right-clicked file after a Yes/No confirmation, then removes its metadata. A
    ''' saved registration (numeric txtID) is found by ID in both PMdtDocs and tblDocs. An unsaved
    ''' one exists only in PMdtDocs and is found by TempID.
    ''' </summary>
    Private Sub DeleteFile_Click(sender As Object, e As RoutedEventArgs)
        If PMmisc.msgBoxInfo("U wilt een bestand uit het personeelsdossier verwijderen. Hiermee worden ook eventueel opgeslagen metagegevens definitief verwijderd. " & _
                           "U kunt deze actie later niet meer ongedaan maken!" & Environment.NewLine & Environment.NewLine & _
                           "Weet u zeker, dat u wilt doorgaan?", MessageBoxButton.YesNo, Me) = Forms.DialogResult.No Then Exit Sub

        Dim itemparent As TreeViewItem = Nothing
        ' A top-level node's Parent is the TreeView itself, not a TreeViewItem, so the node itself
        ' becomes the refresh target.
        If Not RightClickedItem.Parent Is tvPersDossier Then
            itemparent = TryCast(RightClickedItem.Parent, TreeViewItem)
        Else
            itemparent = RightClickedItem
        End If

        Try
            Dim iID As Integer = 0
            ' An empty txtID leaves iID at 0, which selects the TempID branch below.
            If Not txtID.Text = "" Then
                iID = CInt(txtID.Text)
            End If
            ' The file is removed before any metadata. If the removal throws, no rows are touched
            ' and the "file in use" message is shown.
            TreeData.Remove(RightClickedItem)

            Try
                Dim sQuery As String
                If Not iID = "0" Then
                    'haal het id uit tblDocs
                    Dim rows = PMdtDocs.Select("ID='" & iID & "'")
                    For Each r As DataRow In rows
                        r.Delete()
                    Next
                    sQuery = "DELETE FROM tblDocs WHERE ID=" & iID & ""
                    _database.ExecSQL(sQuery)
                Else
                    'haal TempID uit tblDocs
                    Dim sID As String = txtTempID.Text
                    Dim rows = PMdtDocs.Select("TempID='" & sID & "'")
                    For Each r As DataRow In rows
                        r.Delete()
                    Next
                End If
                ' AcceptChanges drops the deleted rows from PMdtDocs instead of leaving them in
                ' the Deleted state. Errors in this cleanup are swallowed, so the file removal
                ' stands even if they occur.
                PMdtDocs.AcceptChanges()
            Catch ex As Exception
            End Try

        Catch ex As Exception
            PMmisc.msgBoxError("Fout bij het verwijderen van bestand. Mogelijk is het in gebruik." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
        End Try
        ' The parent refresh runs after both success and failure, so the tree matches the disk
        ' either way.
        TreeData.FillItem(itemparent, True)
    End Sub

    ''' <summary>
    ''' Starts a metadata registration for the selected file. It only runs for administrators or
    ''' when own-dossier mode is off, the same condition under which DisableMetaData shows this
    ''' button. Folder nodes are ignored; only leaves get a row.
    ''' </summary>
    Private Sub cmdNieuweRegistratie_Click(sender As Object, e As RoutedEventArgs)
        If pub_bBeheerder OrElse Not App.IsEigenDossierAllowed Then
            Try
                Dim oNode As TreeViewItem = CType(tvPersDossier.SelectedItem, TreeViewItem)
                If TreeData.isLeaf(oNode) Then
                    Dim fBestand = New FileInfo(oNode.Tag.ToString)
                    sOpgeslagenMetaDataBestand = oNode.Tag.ToString 'bewaren als huidige versie
                    Dim sPad As String = System.IO.Path.GetDirectoryName(oNode.Tag.ToString)
                    Dim iLengte As Integer = pub_sPersDos.Length
                    ' Keeps the folder path relative to the root. With a root of "X:\Dos\" (7
                    ' characters) and a folder of "X:\Dos\A12", the stored path is "A12".
                    Dim sFileNamePath As String = sPad.Substring(iLengte)
                    Dim sFileName As String = oNode.Header.ToString

                    Dim rowDoc As DataRow = PMdtDocs.NewRow()
                    ' ID 0 marks a registration that is not yet in tblDocs. The unique key in
                    ' TempID is the only key DeleteFile_Click can use to find it again.
                    rowDoc("ID") = "0"
                    rowDoc("TempID") = Guid.NewGuid().ToString()
                    rowDoc("DatumRegistratie") = DateTime.Today
                    rowDoc("Registrant") = App.PersoonID
                    rowDoc("RegistrantPersoneelsId") = App.PersoneelsID
                    rowDoc("Onderwerp") = ""
                    rowDoc("Referentie") = ""
                    rowDoc("Trefwoorden") = ""
                    rowDoc("Opmerkingen") = ""
                    rowDoc("BestandsNaam") = sFileName
                    rowDoc("BestandsPad") = sFileNamePath
                    ' An empty or non-numeric person ID throws here and the outer catch drops the
                    ' new row and shows an error.
                    rowDoc("DossierVan") = CInt(txtPersoonID.Text)
                    PMdtDocs.Rows.Add(rowDoc)
                    ' Calls the selection handler directly with Nothing for both sender and
                    ' arguments, so that handler must accept those values.
                    tvPersDossier_SelectedItemChanged(Nothing, Nothing)
                    txtOnderwerp.Focus()
                End If
            Catch ex As Exception
                PMmisc.msgBoxError("Fout bij het aanmaken van de registratie." & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message, ex.Message, Nothing)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' While metadata is being edited, the new-registration button is hidden so a second
    ''' registration cannot be started on top.
    ''' </summary>
    Private Sub EnableMetaData()
        dpDatumRegistratie.IsEnabled = True
        txtRegistrantPersoneelsId.IsEnabled = True
        txtOnderwerp.IsEnabled = True
        txtReferentie.IsEnabled = True
        txtTrefwoorden.IsEnabled = True
        txtOpmerkingen.IsEnabled = True
        cmdNieuweRegistratie.Visibility = System.Windows.Visibility.Hidden
    End Sub
    ''' <summary>
    ''' Locks the metadata fields. The button is shown only when a file (leaf) is selected and the
    ''' user is an administrator or own-dossier mode is off.
    ''' </summary>
    Private Sub DisableMetaData()
        dpDatumRegistratie.IsEnabled = False
        txtRegistrantPersoneelsId.IsEnabled = False
        txtOnderwerp.IsEnabled = False
        txtReferentie.IsEnabled = False
        txtTrefwoorden.IsEnabled = False
        txtOpmerkingen.IsEnabled = False
        ' Before TreeData exists the selection cannot be tested, so the button stays hidden.
        If Not TreeData Is Nothing Then
            Dim oNode As TreeViewItem = CType(tvPersDossier.SelectedItem, TreeViewItem)
            If TreeData.isLeaf(oNode) Then
                If Not pub_bBeheerder AndAlso App.IsEigenDossierAllowed Then
                    'bij registratie gaat het om het eigen bestand
                    cmdNieuweRegistratie.Visibility = System.Windows.Visibility.Hidden
                Else
                    'bij registratie gaat het om een ander dossier dan het eigen dossier
                    cmdNieuweRegistratie.Visibility = System.Windows.Visibility.Visible
                End If
            Else
                cmdNieuweRegistratie.Visibility = System.Windows.Visibility.Hidden
            End If
        Else
            cmdNieuweRegistratie.Visibility = System.Windows.Visibility.Hidden
        End If
    End Sub

#End Region

#Region "tabblad locatie"


    ''' <summary>
    ''' Records the node under a right-click on the location tree, and where it was clicked, in
    ''' shared fields. It also selects the node so context-menu actions act on what the user sees
    ''' highlighted.
    ''' </summary>
    Private Sub tvNweLocatie_PreviewMouseRightButtonDown(sender As Object, e As MouseButtonEventArgs)
        If tvNweLocatie.Items.Count <> 0 Then
            PMTVSysteem.RightButtonDown(e)
            If Not PMTVSysteem.RightClickedItem Is Nothing Then
                RightClickedItem = PMTVSysteem.RightClickedItem
                RightClickedItem.IsSelected = True
                RightButtonClickedAt = PMTVSysteem.RightButtonClickedAt
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills a folder node's children when it is left-clicked. The Mouse.OverrideCursor wait cursor
    ''' applies across the application. It is reset after the Try block, so an error while filling
    ''' does not leave it stuck.
    ''' </summary>
    Private Sub tvNweLocatie_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        If tvNweLocatie.Items.Count <> 0 Then
            Try
                Dim oTVItem As TreeViewItem = PMTVSysteem.GetTreeViewItem(tvNweLocatie, e.GetPosition(tvNweLocatie))

                If oTVItem Is Nothing Then
                    Return
                End If
                ' Leaves are files and have nothing to expand.
                If Not PMTVSysteem.isLeaf(oTVItem) Then
                    Me.Cursor = Cursors.Wait
                    Mouse.OverrideCursor = Me.Cursor
                    PMTVSysteem.FillItem(oTVItem, True)
                End If
            Catch ex As Exception
                'wat?
            End Try
            Me.Cursor = Cursors.Arrow
            Mouse.OverrideCursor = Nothing
        End If
    End Sub

    Private Sub tvNweLocatie_SelectedItemChanged(sender As Object, e As RoutedPropertyChangedEventArgs(Of Object))
        ' The button is disabled first, so every early exit below leaves it off. It is only
        ' enabled for a selected node that has a Tag and is not a leaf.
        cmdLocatieBevestigen.IsEnabled = False
        Try
            Dim oNode As TreeViewItem = CType(tvNweLocatie.SelectedItem, TreeViewItem)
            Dim sPad As String = oNode.Tag.ToString
        Catch ex As Exception
            Return
        End Try

        Try
            Dim oNode As TreeViewItem = CType(tvNweLocatie.SelectedItem, TreeViewItem)
            If oNode Is Nothing Then
                Exit Sub
            End If
            If PMTVSysteem.isLeaf(oNode) Then
                Exit Sub
            End If
        Catch ex As Exception
            'n.a.
        End Try
        cmdLocatieBevestigen.IsEnabled = True
    End Sub


    ''' <summary>
    ''' Sets or moves the dossier root. On first setup (pub_sPersDos empty), there is no
    ''' confirmation; a "Personeel" subfolder of the chosen folder becomes the root and is created
    ''' if needed. On a move, the chosen folder itself becomes the root, stored in the configuration
    ''' and in Systeem_Schaduw, and the window closes so the user can move the folders by hand.
    ''' </summary>
    Private Sub cmdLocatieBevestigen_Click(sender As Object, e As RoutedEventArgs)
        Dim sQuery As String = ""
        Dim sISNode As String = ""
        Try
            sISNode = CType(tvNweLocatie.SelectedItem, TreeViewItem).Tag.ToString()
        Catch ex As Exception
            Exit Sub
        End Try
        ' Trailing backslashes are ignored, so "X:\A\" counts as the same location as "X:\A".
        If Not pub_sPersDos = "" AndAlso pub_sPersDos.TrimEnd("\"c) = sISNode.TrimEnd("\"c) Then
            PMmisc.msgBoxInfo("De gekozen locatie is gelijk aan de oude locatie." & Environment.NewLine & Environment.NewLine & "Maak een andere keuze.", MessageBoxButton.OK, Me)
            Exit Sub
        End If

        ' OrElse skips the confirmation on first setup. On a move, any answer other than No
        ' continues.
        If pub_sPersDos = "" OrElse PMmisc.msgBoxInfo("U wilt de huidige locatie van de personeelsdossiers verplaatsen naar '" & sISNode & "'." & Environment.NewLine & Environment.NewLine &
                                                      "Zorgt u er DAARNA zelf voor, dat de betreffende mappen worden verplaatst " & _
                                                      "van de oude naar de nieuwe locatie (bijv. via Windows verkenner)." & Environment.NewLine & Environment.NewLine &
                                                      "Weet u zeker, dat u wilt doorgaan?", MessageBoxButton.YesNo, Me) <> Forms.DialogResult.No Then

            pub_bTabIDEersteKeerGotFocus = True
            tbCtrl.SelectedIndex = 0

            'eerst het schaduwbestand
            'De root van het personeelsdossier staat op een map 'personeel' in de geselecteerde  map
            'zorgen dat deze bestaat

            If pub_sPersDos = "" Then 'nog niets ingesteld...

                pub_sPersDos = sISNode & "\" & "Personeel"
                Try
                    'bestaat Personeel? is er ooit al iets ingesteld?
                    If Not (System.IO.Directory.Exists(pub_sPersDos)) Then
                        ' Creating the folder first makes a failure surface before the root is
                        ' stored in the configuration. On failure the root is reset to empty, so
                        ' the next attempt is again treated as first setup.
                        System.IO.Directory.CreateDirectory(pub_sPersDos)
                    End If
                    'iniset

                    ConfigService.Current.SetDossier(ConfigLevel.Global, DossierType.Personeel, pub_sPersDos)
                Catch ex As Exception
                    PMmisc.msgBoxError("Er is een fout opgetreden bij het genereren van de root van het dossier!" & _
                                       Environment.NewLine & Environment.NewLine & _
                                       "Mogelijk heeft u via uw Windows-account geen rechten om mappen te genereren " & _
                                       "of te benaderen. Neem contact op met uw systeembeheerder of kies een andere locatie." & Environment.NewLine & Environment.NewLine & _
                                       ".NET foutmelding: " & ex.Message, ex.Message, Me)
                    'iniset
                    pub_sPersDos = ""
                    Exit Sub
                End Try

            Else 'Er was al iets opgegeven

                pub_sPersDos = sISNode & "\"
                ConfigService.Current.SetDossier(ConfigLevel.Global, DossierType.Personeel, pub_sPersDos)
                'Vervangen door acces-techniek
                If _database.TableExists("Systeem_Schaduw") Then
                    Try
                        ' Single quotes are doubled so the path fits in the SQL string literal.
                        ' The update has no WHERE clause, so it sets Persdos on every row of the
                        ' table.
                        sQuery = "UPDATE Systeem_Schaduw Set Persdos='" & pub_sPersDos.Replace("'", "''") & "'"
                        _database.ExecSQL(sQuery)
                    Catch ex As Exception
                        'er is toch niets aan te doen... n.a.

                    End Try
                End If

                'ooit heeft dit messageboxsupertoolpopup geheten, dus we zijn weldegelijk soms bang!
                PMmisc.msgBoxInfo("De locatie van het personeelsdossier is gewijzigd in '" & pub_sPersDos & "'." & Environment.NewLine & Environment.NewLine & _
                                       "De personeelskaart sluit nu af, zodat u reeds bestaande personeelsdossiers via Windows Verkenner kunt overzetten naar deze " & _
                                       "nieuwe locatie. Start de personeelskaart pas weer op als u zeker weet dat alle personeelsdossiers op de juiste plek staan.", MessageBoxButton.OK, Me)
                ' Only a move closes the window; first setup keeps it open.
                Me.Close()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Recursively copies every file and subfolder of Src into Dest, overwriting existing files.
    ''' Dest is created if missing. It returns True when the copy completes; errors surface as
    ''' exceptions rather than as False.
    ''' </summary>
    Private Function CopyDirectory(ByVal Src As String, ByVal Dest As String) As Boolean

        ' Ensures Dest ends with a separator so entry names can be appended directly. An empty
        ' Dest makes Substring throw before anything is created.
        If Dest.Substring(Dest.Length - 1, 1) <> System.IO.Path.DirectorySeparatorChar Then
            Dest &= System.IO.Path.DirectorySeparatorChar
        End If
        If Not System.IO.Directory.Exists(Dest) Then
            Call System.IO.Directory.CreateDirectory(Dest)
        End If
        Dim sDir As String
        Dim files() As String
        files = System.IO.Directory.GetFileSystemEntries(Src)
        For Each sDir In files
            If System.IO.Directory.Exists(sDir) Then
                Call CopyDirectory(sDir, Dest & System.IO.Path.GetFileName(sDir))
            Else
                System.IO.File.Copy(sDir, Dest & System.IO.Path.GetFileName(sDir), True)
            End If
        Next
        Return True
    End Function
#End Region


#Region "AnderMenu"

    Private Sub mnuRepareerBestandsRegistraties_Click(sender As Object, e As RoutedEventArgs)
        ' The repair is delegated entirely, with the open database and the current dossier root.
        PMOnderhoud.Repareerbestandsregistraties(_database, pub_sPersDos)
    End Sub
#End Region


#Region "Controles"
    ''' <summary>
    ''' Returns False, and tells the user, when no leave year newer than the database server's
    ''' current year minus 7 exists in tblPersoneelEigenVerlofRegelingen. With server year Y, only
    ''' years from Y-6 onward count.
    ''' </summary>
    Private Function CheckVerlofjaren() As Boolean
        'is er minstens één verlofjaar geinitialiseerd in tblPersoneelEigenVerlofRegelingen
        Dim sSQL As String = "SELECT DISTINCT tblPersoneelEigenVerlofRegelingen.Jaar " & _
                "FROM tblPersoneelEigenVerlofRegelingen " & _
                "WHERE tblPersoneelEigenVerlofRegelingen.Jaar>Year(GetDate())-7 " & _
                "ORDER BY tblPersoneelEigenVerlofRegelingen.Jaar DESC"
        Dim dtVerlof As New DataTable
        _database.GetData(sSQL, dtVerlof)

        If dtVerlof.Rows.Count = 0 Then
            PMmisc.msgBoxInfo("Er zijn nog geen verlofjaren geregistreerd.", MessageBoxButton.OK, Me)
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Checks a social security number. It strips separators, uppercases the input and reads an
    ''' optional two-letter country prefix. It then applies the Belgian mod-97 check or the Dutch
    ''' eleven test; any other country passes. sDefault (NL when empty) applies when there is no
    ''' recognised prefix.
    ''' </summary>
    Private Function CheckSofinummer(ByVal sSofiNr As String, ByVal sDefault As String) As Boolean
        Dim dEleventest As Double = 0
        Dim sLand As String = ""
        Dim sResult As String = ""
        'Spaties verwijderen.. (alle)
        For teller = 1 To sSofiNr.Length
            Dim sKar As String = sSofiNr.Substring(teller - 1, 1)
            ' Removes spaces, dashes, dots and slashes, so "1234.56.782" becomes "123456782".
            If Not (sKar = " " Or sKar = "-" Or sKar = "." Or sKar = "/") Then
                sResult &= sKar
            End If
        Next
        sSofiNr = sResult
        If sDefault = "" Then sDefault = "NL"
        sSofiNr = sSofiNr.ToUpper 'alles naar uppercase
        ' Kijken of er een landindicatie aan de EERSTE LETTERS in het nummer staat
        sLand = sSofiNr.PadRight(2).Substring(0, 2)
        Try
            ' If the first two characters parse as a number there is no prefix, and the default
            ' country applies.
            Dim ischanged As Integer = CInt(sLand)
            sLand = sDefault
        Catch ex As Exception
            Select Case sLand
                Case "BE", "CY", "DK", "DE", "EE", "FI", "FR", "EL", "HU", _
                     "IE", "IT", "LV", "LT", "LU", "MT", "NL", "AT", "PL", _
                     "PT", "SI", "SK", "ES", "CS", "UK", "SE"
                    ' A known prefix is stripped and overrides sDefault: "NL123456782" is checked
                    ' as NL using "123456782".
                    sSofiNr = sSofiNr.Substring(2)
                Case "OV"
                    ' An "OV" prefix is accepted without any check.
                    Return True
                Case Else
                    ' Unknown letters stay in the number. Under an NL default, CInt then fails on
                    ' a letter and the result is False.
                    sLand = sDefault 'niet gevonden
            End Select
        End Try


        'controle kan alleen worden uitgevoerd op nummer
        'zonder de landindicatie...
        If sSofiNr.Length = 0 Then

            ' An input that is empty after stripping, such as only "NL", counts as valid.
            Return True
        End If


        'indien BE dan eerst eleven en dan format
        'XX.XX.XX-XXX.XX
        '012345678
        'NIEUW!!! VANAF 29-8-2005

        'indien BE dan eerst eleven en dan format
        'XX.XX.YY-ZZZ-CC
        '0123456789101
        'PROBEERSEL

        'indien NL dan:
        'XXXXXXXXX
        '012345678
        'elf proef:
        '9*X0+8*X1+7*X2+6*X3+5*X4+4*X5+3*X6+2*X7-X8/11=0 en DEELBAAR 
        ' Vanaf 1-1-2008 wordt verondersteld dat BSN gebruikt 
        ' wordt maar er kunnen nog altijd zowel oude als nieuwe SOFINr's zijn
        Const iEL1 As Integer = 9
        Const iEL2 As Integer = 2

        Select Case sLand
            Case "BE"
                ' Eleven digits and nothing else: CDbl below would also read a letter as a number,
                ' as the exponent in 1234567E1.
                If Not sSofiNr Like "###########" Then Return False
                Try
                    ' The first nine digits taken mod 97, subtracted from 97, must equal the last
                    ' two digits. For 123456789, the remainder is 39 and 97 - 39 = 58, so
                    ' "12345678958" passes. A remainder of 0 requires the last two digits to be
                    ' 97.
                    dEleventest = CDbl(sSofiNr.Substring(0, 9))
                    dEleventest = dEleventest Mod 97
                    dEleventest = 97 - dEleventest
                    If dEleventest <> CInt(sSofiNr.Substring(9, 2)) Then Return False
                Catch ex As Exception
                    Return False
                End Try
                Return True
            Case "NL"
                ' The eleven test below needs exactly nine characters.
                If sSofiNr.Length <> 9 Then Return False
                Try
                    ' Digits are weighted 9 down to 2, and the last digit is weighted -1; the sum
                    ' must be divisible by 11. For 123456782: 9+16+21+24+25+24+21+16 = 156, minus
                    ' 2 gives 154 = 11 × 14, so it passes.
                    dEleventest += iEL1 * CInt(sSofiNr.Substring(0, 1))
                    dEleventest += 8 * CInt(sSofiNr.Substring(1, 1))
                    dEleventest += 7 * CInt(sSofiNr.Substring(2, 1))
                    dEleventest += 6 * CInt(sSofiNr.Substring(3, 1))
                    dEleventest += 5 * CInt(sSofiNr.Substring(4, 1))
                    dEleventest += 4 * CInt(sSofiNr.Substring(5, 1))
                    dEleventest += 3 * CInt(sSofiNr.Substring(6, 1))
                    dEleventest += iEL2 * CInt(sSofiNr.Substring(7, 1))
                    dEleventest += -1 * CInt(sSofiNr.Substring(8, 1))
                    If dEleventest Mod 11 = 0 Then
                        Return True
                    End If
                Catch ex As Exception
                    ' A non-digit character makes CInt throw, which counts as invalid.
                    Return False
                End Try
                Return False
            Case Else
                Return True 'geen andere controles op andere landen
        End Select
        Return False
    End Function
#End Region

End Class
