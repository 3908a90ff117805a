' Opens the dossier window for one relation and applies the list filters the user has chosen. The
' constructor makes sure a digital dossier root folder is known and exists, and can ask an
' administrator to pick one and store it. It then makes sure the relation's own dossier folder
' exists, offering to generate it or to open the management window first. It restores the
' list-visibility and period choices from the PM-Record/DossierLaden settings, and ContentRendered
' loads the dossier once those settings are applied. The period and list-visibility handlers write
' the choice back to the same settings, so the next start reopens with it.
Imports System.Data.Odbc
Imports System.ComponentModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup 'I Component Connector
Imports System.Windows.Threading

Imports BRANODEX
Imports PM.basSecurity
Imports BRANODEX.File.DigiRecord
Imports BRANODEX.Configuration
Imports BRANODEX.File
Imports BRANODEX.File.DocMaker
Imports BRANODEX.File.Registration
Imports BRANODEX.Services

Partial Public Class frmRelatieDossier
    Inherits System.Windows.Window

#Region "Controls"

#End Region

#Region "Declaraties"

    Private PMmisc As New BRANODEX.Miscelaneous

    'Classes:
    Private priv_PMDossierLocalFunctions As New clsDigitaalDossier
    ''' <summary>
    ''' A second clsDigitaalDossier instance; the one used below calls MaakDossier to create a
    ''' missing relation folder.
    ''' </summary>
    Private priv_PMdigDos As New clsDigitaalDossier

    Private ReadOnly ClsDocmanagement As New ClsDocMakerGeneral()
    Private ReadOnly ClsPMDocMaker As New ClsDocMakerCreate

    'de tv
    Private priv_RightButtonClickedAt As Point = New Point()
    Private priv_sVoorgaandItem As String = "" 'opgeslagen item van navigatie

    Private PMlvwCustomizeColumns As New clsCustomizeListViewColumnOrder 'dim de class

    Private ReadOnly FunctiesLocal As New clsFuncties
    Private ReadOnly PMfuncties As New BRANODEX.Functies

    'Nieuwe tv
    Private PMtvBuilder As New clsTreeviewBuilder

    ''' <summary>
    ''' Root folder of the digital dossier, read from ConfigService in New; each relation's folder
    ''' is this path plus "\" plus the search code.
    ''' </summary>
    Private priv_sDigDos As String = ""
    Private priv_sPersDos As String = ""

    ''' <summary>
    ''' Relation key copied from App in New; it selects the row in tblNAW whose DossierSchemaNr
    ''' decides which folder schema is used.
    ''' </summary>
    Public pub_iRelatieID As Integer = 0

    Private priv_sZoekCode As String = ""
    Private priv_sRootFolder As String = "" 'folder waar het dossier opgeslagen is

    Private priv_sGevondenPad As String = ""

    ''' <summary>
    ''' Days before today that the list reaches back to, set from the chosen period. Zero goes with
    ''' the "all periods" choice; for example "this month" on the 15th gives -14, which reaches back
    ''' to the 1st.
    ''' </summary>
    Private priv_iAantalDagenTerug As Integer = 0 'negatief getal
    Private priv_iAantalGeregistreerdeBestanden As Integer = 0

    Private priv_iFileCounter As Integer = 0

    Private priv_sInfoTextRepareerbestandsNamen As String = ""

    Private priv_bEersteKeerOpgestart As Boolean = False 'Indien True toon de boodschap en start het thuisadres op
    Private priv_bToonBestandenLijsten As Boolean = True

    Private priv_bDigiRecordEnabled As Boolean = False
    Private priv_frm As New frmMsgBox 'wordt nog gebruikt op diverse plekken dus behouden

    ''' <summary>
    ''' Every text column is turned into '-' when it is NULL or empty, so the list never shows blank
    ''' cells. A non-null DigiRecordDocumentID marks the row 'DR' in both found-columns and 'true'
    ''' in DRDocument. Type is 'in' when an incoming post item is linked and is checked before
    ''' outgoing, so a document linked to both shows 'in'. Datum uses CONVERT style 105
    ''' (dd-mm-yyyy), while DocumentDatum keeps the raw date for sorting.
    ''' </summary>
    Private priv_strSQLSELECT As String = " Select tblDocs.Doc_id AS ID, CONVERT(VarChar, tblDocs.Doc_id) AS Doc_id,
                                            CASE WHEN tblDocs.DigiRecordDocumentID Is Not Null THEN 'DR' ELSE 'Nee' END AS PadGevondenInDossier,
                                            CASE WHEN tblDocs.DigiRecordDocumentID Is Not Null THEN 'DR' ELSE 'Nee' END AS BestandGevondenInDossier,
                                            CASE WHEN tblDocs.DigiRecordDocumentID Is Not Null THEN 'true' ELSE 'false' END AS DRDocument,
                                            tblDocs.Registrant As Registrant, tblPersoneelEigen.PersoneelsId As RegistrantPersoneelsID, 
                                            CASE WHEN tblDocs.DatumImport Is Null THEN '-' ELSE CONVERT(char(10), tblDocs.DatumImport, 105) END AS Datum, 
                                            CASE WHEN tblPostInkomend.GekoppeldeDocID Is Not Null THEN 'in' ELSE (CASE WHEN tblPostUitgaand.GekoppeldeDocID Is Not Null THEN 'uit' ELSE '-' END) END AS Type, 
                                            CASE WHEN tblPostInkomend.GekoppeldeDocID Is Not Null THEN CONVERT(Varchar(10), tblPostInkomend.PostNummer) ELSE (CASE WHEN tblPostUitgaand.GekoppeldeDocID Is Not Null THEN Convert(Varchar(10), tblPostUitgaand.PostNummer) ELSE '-' END) END AS Postnr, 
                                            CASE WHEN tblPostInkomend.GekoppeldeDocID Is Not Null THEN (CASE WHEN tblPostInkomend.Voldaan<>0 THEN 'True' ELSE 'False' END) ELSE (CASE WHEN tblPostUitgaand.GekoppeldeDocID Is Not Null THEN (CASE WHEN tblPostUitgaand.[Check]<>0 THEN 'True' ELSE 'False' END) ELSE 'False' END) END AS AfgehandeldJN, 
                                            tblDocs.DatumImport AS DocumentDatum, 
                                            CASE WHEN tblDocs.Ref Is Not Null AND tblDocs.Ref<>'' THEN tblDocs.Ref ELSE '-' END AS DocumentReferentie, 
                                            CASE WHEN tblDocs.Ond Is Not Null AND tblDocs.Ond<>'' THEN tblDocs.Ond ELSE '-' END AS DocumentOnderwerp, 
                                            CASE WHEN tblDocs.Tref Is Not Null AND tblDocs.Tref<>'' THEN tblDocs.Tref ELSE '-' END AS DocumentTrefwoorden, 
                                            CASE WHEN tblDocs.Jaarcode Is Not Null AND tblDocs.Jaarcode<>'' THEN tblDocs.Jaarcode ELSE '-' END AS Jaarcode, 
                                            CASE WHEN tblDocs.Naam Is Not Null AND tblDocs.Naam<>'' THEN tblDocs.Naam ELSE '-' END AS DocumentNaam, 
                                            CASE WHEN tblDocs.Pad Is Not Null AND tblDocs.Pad<>'' THEN tblDocs.Pad ELSE '-' END AS DocumentPad,
                                            tblDocs.DigiRecordDocumentID,
                                            tblDocs.Opm AS DocumentOmschrijving"

    ''' <summary>
    ''' All joins are LEFT JOINs, so a document stays in the result even without a registrant or
    ''' post link. A document that matches more than one row in a joined table appears once per
    ''' match.
    ''' </summary>
    Private priv_strSQLFROM As String = " FROM (((((tblDocs
                                                     LEFT JOIN bb_leadsheet_documents ON tblDocs.Doc_id = bb_leadsheet_documents.doc_id)
						                             LEFT JOIN tblGeleideJRData ON tblDocs.Doc_id = tblGeleideJRData.DocID)
                                                     LEFT JOIN tblPersoneelEigen On tblDocs.Registrant = tblPersoneelEigen.PersoonID) 
                                                     LEFT JOIN tblPostUitgaand On tblDocs.Doc_id = tblPostUitgaand.GekoppeldeDocID) 
                                                     LEFT JOIN tblPostInkomend On tblDocs.Doc_id = tblPostInkomend.GekoppeldeDocID)"


    ''' <summary>
    ''' Newest imports first; the leading space lets this part be appended directly after the SELECT
    ''' and FROM parts.
    ''' </summary>
    Private priv_strSQLORDERBY As String = " ORDER BY DatumImport DESC"

    Private priv_blCutFile As Boolean = False
    Private priv_sPasteFileName As String = ""
    Private priv_sOldPathName As String = ""
    Private priv_iPasteDocID As Integer = 0

#End Region

#Region "New & InitializeDossier & frmLoaded"

    ''' <summary>
    ''' Builds the window and settles the dossier location before anything is shown. Every failure
    ''' path calls Close, but Close does not leave New, so the steps after it still run unless New
    ''' returns right after it.
    ''' </summary>
    Public Sub New()

        ' De aanroep is vereist voor Windows Form Designer.
        InitializeComponent()

        CreateCommands()

        ' Two separate DataBase objects on the same ODBC connection string; the dossier checks in
        ' this constructor use PMdb.
        PMdb = New DataBase(ConfigService.Current.OdbcConnectionString)
        PMdb2 = New DataBase(ConfigService.Current.OdbcConnectionString)

        ' Fewer than two dossier schemas is taken as a sign that dossier management has not been
        ' set up yet, which triggers the first-start message further down.
        If ClsDocmanagement.CountDossierSchemas(PMdb) < 2 Then
            priv_bEersteKeerOpgestart = True
        End If

        Dim strSQUERY As String = ""

        ' The search code names both the window title and the relation's folder under the dossier
        ' root.
        priv_sZoekCode = App.pub_sZoekCode
        pub_iRelatieID = App.pub_iRelatieID

        ' The administrator flag decides who may repair the dossier location, who gets the
        ' first-start management window and whether the Beheer menu is enabled.
        bBeheerder = App.IsBeheerder

        ' An empty value means no dossier location has been stored yet; that case is handled
        ' first, before the existence check below.
        priv_sDigDos = ConfigService.Current.DigitaalDossier

        'Nieuwe locatie dossier opgeven als dit eerder niet op de juiste wijze was vastgelegd.
        If priv_sDigDos = "" Then
            priv_bEersteKeerOpgestart = True
            If bBeheerder Then
                ' Only an administrator who answers Yes and then passes the admin password check
                ' gets the folder dialog.
                If PMmisc.msgBoxInfo("De locatie van het digitaal dossier is (nog) niet vastgelegd!" & Environment.NewLine & Environment.NewLine & "Wilt u dit nú doen?", MessageBoxButton.YesNo, Nothing) = System.Windows.Forms.DialogResult.No Then
                    Close()
                    Return
                Else

                    'Check Admin wachtwoord
                    If Not PMmisc.CheckAdminPWD() Then
                        Close()
                    Else

                        Dim fbdDiaDig As New System.Windows.Forms.FolderBrowserDialog
                        Dim sStartPadDig As String = ""

                        ' sStartPadDig is still empty here, so SelectedPath is never set and the
                        ' dialog opens at the Desktop. Hiding the new-folder button means only an
                        ' existing folder can be chosen.
                        fbdDiaDig.RootFolder = Environment.SpecialFolder.Desktop
                        If sStartPadDig <> "" Then
                            fbdDiaDig.SelectedPath = sStartPadDig
                        End If
                        fbdDiaDig.Description = "Selecteer de gewenste locatie voor het digitaal dossier..."
                        fbdDiaDig.ShowNewFolderButton = False

                        ' Cancel leaves sStartPadDig empty, so the empty-path branch below also
                        ' runs.
                        If fbdDiaDig.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                            sStartPadDig = fbdDiaDig.SelectedPath
                        Else
                            Close()
                        End If

                        ' The chosen path goes to three places: the field used by the rest of New,
                        ' the configuration, and the DirDos column of Systeem_Schaduw when that
                        ' table exists.
                        If sStartPadDig <> "" Then
                            priv_sDigDos = sStartPadDig
                            ConfigService.Current.SetDossier(DossierType.DigitaalDossier, sStartPadDig)
                            If PMdb.TableExists("Systeem_Schaduw") Then
                                ' Single quotes in the path are doubled so that a folder name with
                                ' an apostrophe stays a valid SQL string literal; only the row
                                ' with ID 1 is updated.
                                strSQUERY = "UPDATE Systeem_Schaduw Set DirDos='" & sStartPadDig.Replace("'", "''") & "' WHERE ID=1"
                                PMdb.ExecSQL(strSQUERY)
                            End If
                        Else
                            Close()
                        End If
                    End If
                End If
            Else
                ' A user who is not an administrator cannot set the location and only sees an
                ' error message.
                PMmisc.msgBoxError("De locatie van het digitaal dossier is (nog) niet vastgelegd!" & Environment.NewLine & Environment.NewLine & "U bent geen beheerder; de module kan niet worden opgestart. Vraag een beheerder met kennis van het 'Admin'-wachtwoord om een dossier op te starten en daarna een locatie te bepalen.", "", Nothing)
                Close()
            End If
        End If

        'Nieuwe locatie dossier opgeven als deze niet (meer) bestaat.
        If Not Directory.Exists(priv_sDigDos) Then
            ' Same flow as the empty-location case, now for a stored path that no longer exists on
            ' disk; it also marks this as a first start.
            priv_bEersteKeerOpgestart = True
            If bBeheerder Then
                If PMmisc.msgBoxInfo("De opgeslagen locatie van het digitaal dossier bestaat niet!" & Environment.NewLine & Environment.NewLine & "Wilt u de locatie nú opnieuw vastleggen?", MessageBoxButton.YesNo, Nothing) = System.Windows.Forms.DialogResult.No Then
                    Close()
                    Return
                Else

                    'Check Admin wachtwoord
                    If Not PMmisc.CheckAdminPWD() Then
                        Close()
                    Else

                        Dim fbdDiaDig As New System.Windows.Forms.FolderBrowserDialog
                        Dim sStartPadDig As String = ""

                        fbdDiaDig.RootFolder = Environment.SpecialFolder.Desktop
                        If sStartPadDig <> "" Then
                            fbdDiaDig.SelectedPath = sStartPadDig
                        End If
                        fbdDiaDig.Description = "Selecteer de gewenste locatie voor het digitaal dossier..."
                        fbdDiaDig.ShowNewFolderButton = False

                        If fbdDiaDig.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                            sStartPadDig = fbdDiaDig.SelectedPath
                        Else
                            Close()
                        End If

                        If sStartPadDig <> "" Then
                            priv_sDigDos = sStartPadDig
                            ConfigService.Current.SetDossier(DossierType.DigitaalDossier, sStartPadDig)
                            If PMdb.TableExists("Systeem_Schaduw") Then
                                strSQUERY = "UPDATE Systeem_Schaduw Set DirDos='" & sStartPadDig.Replace("'", "''") & "' WHERE ID=1"
                                PMdb.ExecSQL(strSQUERY)
                            End If
                        Else
                            Close()
                        End If
                    End If
                End If
            Else
                PMmisc.msgBoxError("De opgeslagen locatie van het digitaal dossier bestaat niet!" & Environment.NewLine & Environment.NewLine & "U bent geen beheerder; de module kan niet worden opgestart. Vraag een beheerder met kennis van het 'Admin'-wachtwoord om een dossier op te starten en daarna een juiste locatie te bepalen.", "", Nothing)
                Close()
            End If
        End If

        priv_sPersDos = ConfigService.Current.PersoneelsDossier

        ' A personnel dossier path that does not exist is replaced by an empty string, so a
        ' missing folder and an unset one look the same.
        If Not Directory.Exists(priv_sPersDos) Then
            priv_sPersDos = ""
        End If

        ' An administrator gets the management window as a modal dialog before the rest of the
        ' constructor runs. The window receives this form as its parent so it can refer back to
        ' it.
        If priv_bEersteKeerOpgestart Then
            If bBeheerder Then
                PMmisc.msgBoxInfo("Dit is de eerste keer, dat de module Dossierbeheer wordt opgestart!" & Environment.NewLine & Environment.NewLine & "Mogelijk dient het digitaal dossier eerst te worden aangepast aan de nieuwe mogelijkheden. De module start nu op met het beheervenster.", MessageBoxButton.OK, Nothing)
                Dim frm As New DigitalDossierWindow
                frm.parentFormRelatieDossier = Me
                frm.ShowDialog()
            Else
                PMmisc.msgBoxInfo("Dit is de eerste keer, dat de module Dossierbeheer wordt opgestart!" & Environment.NewLine & Environment.NewLine & "Mogelijk dient het digitaal dossier eerst te worden aangepast aan de nieuwe mogelijkheden. Omdat u geen beheerder bent mag u dit niet doen. Vraag een beheerder om een willekeurig dossier op te starten en daarna de gewenste beheerfuncties uit te voeren.", MessageBoxButton.OK, Nothing)
                Close()
            End If
        End If

        'Menu 'Dossier' alleen inschakelen voor Beheerder
        If bBeheerder Then
            mnuBeheer.IsEnabled = True
        Else
            mnuBeheer.IsEnabled = False
        End If

        ' Window title and header both show the relation's search code.
        Title = priv_sZoekCode & ": dossier"
        PMHeader.Title = priv_sZoekCode
        tvOpslagLocatie.ToolTip = "Dossierweergave: gebruik uw rechtermuisknop voor contextmenu" & Environment.NewLine & Environment.NewLine & "Dubbelklik om te openen"

        'Hierna wordt in onderstaande do-loop via de message in geval van ontbreken van de directory (folder) de gebruiker een kans gegeven een andere schema aan de relatie te koppelen. 
        'Helaas is hierbij geen back-up optie ingebouwd alsmede rekening gehouden met verwijderingen. 
        'Als de relatie is verwijderd wordt niets getoond in het venster!
        Dim iAantalMaal As Integer = 0 'Om ervoor te zorgen dat indien bij de eerste keer Nee wordt geklikt er slechts éénmaal gevraagd wordt te beheren alsvolgt:
        ' Runs once in the normal case. The only repeat is after an administrator has opened the
        ' management window, so that the schema number and name are read again in case a different
        ' schema was assigned.
        Do
            Try
                Dim strFullPath As String = priv_sDigDos & "\" & priv_sZoekCode

                ' The schema is read on every pass of the loop; a failing lookup or conversion
                ' lands in the Catch and closes the window.
                Dim iSchemaNr As Integer = CInt(PMdb.GetValue("DossierSchemaNr", "tblNAW", "RelatieID=" & pub_iRelatieID))

                Dim sSchemaName As String = PMdb.GetValue("DossierSchemaNaam", "tblExplFoldersParent", "DossierSchemaID=" & iSchemaNr).ToString

                ' The relation's folder is missing: the user may have it generated from the linked
                ' schema or, as administrator, first reassign the schema.
                If Directory.Exists(strFullPath) = False Then
                    If PMmisc.msgBoxInfo("Op de naam (zoekcode) van deze relatie is geen digitaal dossier aangetroffen!" & Environment.NewLine & Environment.NewLine & "Het gekoppelde dossierschema is: '" & sSchemaName & "'." & Environment.NewLine & Environment.NewLine & "Wilt u het dossier nú laten genereren?", MessageBoxButton.YesNo, Nothing) = System.Windows.Forms.DialogResult.No Then
                        ' iAantalMaal limits the offer to open the management window to the first
                        ' pass. Answering No again after returning from that window closes the
                        ' form.
                        If bBeheerder And iAantalMaal = 0 Then 'Bij invoer van een nieuwe relatie kan al een opmerking worden ingevoerd of een reminder op de relatiekaart worden gezet.
                            If PMmisc.msgBoxInfo("Als beheerder wilt u wellicht eerst een ander dossierschema aan de betreffende relatie toewijzen." & Environment.NewLine & Environment.NewLine & "Wilt u het beheervenster openen?", MessageBoxButton.YesNo, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                                Dim frm As New DigitalDossierWindow
                                frm.parentFormRelatieDossier = Me
                                frm.ShowDialog()
                                iAantalMaal = 1 'Deze message tijdens rerun van deze code niet (meer) tonen.
                                Continue Do 'Do doen herhalen. 
                            Else
                                Close()
                            End If
                        Else
                            Close()
                        End If
                    Else
                        ' Creates the relation's folder tree from the schema; if that fails the
                        ' window closes.
                        If Not priv_PMdigDos.MaakDossier(PMdb, priv_sDigDos, priv_sZoekCode, iSchemaNr, -1) Then 'Uitstappen bij mislukking directory aanmaken.
                            Close()
                        End If
                    End If
                End If
                ' Leaves after a single pass; only the Continue Do above starts another one.
                Exit Do
            Catch ex As Exception
                ' Any exception while checking or creating the relation folder closes the window
                ' rather than showing it half-initialised.
                Close()
                Exit Do
            End Try
        Loop

        Try
            ' The setting is stored as text; a value CBool cannot convert falls back to showing
            ' the lists.
            priv_bToonBestandenLijsten = CBool(ConfigService.Current.GetVariable(Of String)("PM-Record", "DossierLaden", "ToonBestandenLijsten", "True"))
        Catch ex As Exception
            priv_bToonBestandenLijsten = True
        End Try

        If priv_bToonBestandenLijsten Then
            optShowBestandenLijstJa.IsChecked = True
        Else
            optShowBestandenLijstNee.IsChecked = True
        End If

        ' Setting IsChecked from code does not raise Click, so the handler is called directly to
        ' apply the column width and store the setting.
        optShowBestandenLijstJa_Click(Nothing, Nothing)

        ' Alt+K runs VulKlembord through a command binding on the window.
        SaveCommand_AltK.InputGestures.Add(New KeyGesture(Key.K, ModifierKeys.Alt))
        Me.CommandBindings.Add(New CommandBinding(SaveCommand_AltK, Sub() VulKlembord()))

        'Kolom verplaatsingen onthouden
        PMlvwCustomizeColumns.InitialiseerListViewColumnOrder(My.Application.Info.AssemblyName, Name, lvwRegistratiesCorrect, "ID") 'deze regel toegevoegd 17-11-2012

    End Sub

    ''' <summary>
    ''' Runs after the window is first drawn. It fills the keyword list, then turns the stored
    ''' period setting into the day offset, radio button and label, and only then calls LoadDossier
    ''' so the first load already uses that period. Setting IsChecked here does not raise the Click
    ''' handler, so the setting is not written back and no extra refresh happens. An unknown stored
    ''' value matches no Case and leaves the offset at its current value, with no option checked.
    ''' </summary>
    Private Sub frmRelatieDossier_ContentRendered(sender As Object, e As EventArgs)

        'Load trefwoorden
        VulTrefwoordenLijst()

        'Tonen de periode informatie

        Dim sDagen As String = "Onbeperkt"

        Try
            ' A failed read keeps "Onbeperkt", so the dossier then loads without a period limit.
            sDagen = ConfigService.Current.GetVariable(Of String)("PM-Record", "DossierLaden", "AantalDagenTerug", "Onbeperkt").ToString
        Catch ex As Exception

        End Try

        Select Case sDagen
            Case "Onbeperkt"
                priv_iAantalDagenTerug = 0 '1jr=365
                optShowOnbeperkt.IsChecked = True
                lblPeriodeInfo.Text = "Het dossier toont bestanden uit alle periodes."
            Case "DezeWeek"
                ' Counts back to Monday: DayOfWeek runs from Sunday = 0 to Saturday = 6, so
                ' Wednesday (3) gives -((3+6) Mod 7) = -2, Monday gives 0 and Sunday gives -6.
                priv_iAantalDagenTerug = -((CInt(Date.Now.DayOfWeek) + 6) Mod 7) '1jr=365
                optShowDezeWeek.IsChecked = True
                lblPeriodeInfo.Text = "Het dossier toont bestanden van deze week."
            Case "DezeMaand"
                ' Counts back to the 1st of the month: on the 15th this gives -15 + 1 = -14.
                priv_iAantalDagenTerug = -Date.Now.Day + 1 '1jr=365
                optShowDezeMaand.IsChecked = True
                lblPeriodeInfo.Text = "Het dossier toont bestanden van deze maand."
            Case "DertigDagen"
                ' Today plus the 30 days before it makes the 31 days named in the label.
                priv_iAantalDagenTerug = -30 '1jr=365
                optShowAfgelopen31dagen.IsChecked = True
                lblPeriodeInfo.Text = "Het dossier toont bestanden van de afgelopen 31 dagen."
            Case "NegentigDagen"
                ' Today plus 89 earlier days covers the 90 days in the label.
                priv_iAantalDagenTerug = -89 '1jr=365
                optShowAfgelopen90dagen.IsChecked = True
                lblPeriodeInfo.Text = "Het dossier toont bestanden van de afgelopen 90 dagen."
            Case "DrievijfenzestigDagen"
                ' Today plus 364 earlier days covers 365 days.
                priv_iAantalDagenTerug = -364 '1jr=365 bedacht om bijv. de helft (183) te gebruiken, maar in versnumming te voorkomen 365 gebruikt.
                optShowAfgelopen365dagen.IsChecked = True
                lblPeriodeInfo.Text = "Het dossier toont bestanden van de afgelopen 365 dagen (1 jr)."
            Case "ZevendertigDagen"
                priv_iAantalDagenTerug = -730
                optShowAfgelopen730dagen.IsChecked = True
                lblPeriodeInfo.Text = "Het dossier toont bestanden van de afgelopen 730 dagen (2 jr)."
            Case "DitJaar"
                ' Counts back to 1 January: on 1 February, day 32 of the year, this gives -31.
                priv_iAantalDagenTerug = -Date.Now.DayOfYear + 1
                optShowDitJaar.IsChecked = True
                lblPeriodeInfo.Text = "Het dossier toont bestanden van dit jaar."
        End Select

        'Laad het dossier
        LoadDossier()


    End Sub


#End Region

#Region "Toon Instellingen < EXPANDER STYLE >"

    ''' <summary>
    ''' Shrinks the settings expander to its header size when it closes; the IsExpanded test makes
    ''' the resize follow the actual state.
    ''' </summary>
    Private Sub expInstellingen_Collapsed(sender As Object, e As RoutedEventArgs)
        If Not expInstellingen.IsExpanded Then
            expInstellingen.Width = 138
            expInstellingen.Height = 24
        End If
    End Sub

    ''' <summary>
    ''' Enlarges the expander so the settings panel fits when it opens.
    ''' </summary>
    Private Sub expInstellingen_Expanded(sender As Object, e As RoutedEventArgs)
        If expInstellingen.IsExpanded Then
            expInstellingen.Width = 500
            expInstellingen.Height = 363
        End If
    End Sub

#Region "Tonen bestandenlijst"

    ''' <summary>
    ''' Shows or hides the file lists by setting the width of the first grid column, 770 or 0. The
    ''' choice is saved at once, and New reads it back on the next start.
    ''' </summary>
    Private Sub optShowBestandenLijstJa_Click(sender As Object, e As RoutedEventArgs)
        If optShowBestandenLijstJa.IsChecked Then
            priv_bToonBestandenLijsten = True
            'Cijfer is groter in verband met de breedtes bestandskolommen nieuwe Word documenten.
            grdMAIN.ColumnDefinitions.Item(0).Width = New GridLength(770)
        Else
            priv_bToonBestandenLijsten = False
            grdMAIN.ColumnDefinitions.Item(0).Width = New GridLength(0)
        End If

        ConfigService.Current.SetVariable(Of Boolean)("PM-Record", "DossierLaden", "ToonBestandenLijsten", priv_bToonBestandenLijsten)

    End Sub

#End Region

#Region "Aantal Dagen Terug"

    ' Onbeperkt toegevoegd op 18-01-2013

    Private Sub optShowDezeWeek_Click(sender As Object, e As RoutedEventArgs)
        ' One handler for all period options: the first checked option in this order sets the day
        ' offset, the label and the key to store. The offsets use the same formulas as
        ' ContentRendered, so the startup state and a user's click give the same period. If no
        ' option is checked, the offset and label stay as they are and an empty key is stored.
        Dim stringSource As String = ""
        If optShowOnbeperkt.IsChecked Then
            priv_iAantalDagenTerug = 0 '1jr=365
            stringSource = "Onbeperkt"
            lblPeriodeInfo.Text = "Het dossier toont bestanden uit alle periodes."
        ElseIf optShowDezeWeek.IsChecked Then
            priv_iAantalDagenTerug = -((CInt(Date.Now.DayOfWeek) + 6) Mod 7) '1jr=365
            stringSource = "DezeWeek"
            lblPeriodeInfo.Text = "Het dossier toont bestanden van deze week."
        ElseIf optShowDezeMaand.IsChecked Then
            priv_iAantalDagenTerug = -Date.Now.Day + 1 '1jr=365
            stringSource = "DezeMaand"
            lblPeriodeInfo.Text = "Het dossier toont bestanden van deze maand."
        ElseIf optShowAfgelopen31dagen.IsChecked Then
            priv_iAantalDagenTerug = -30 '1jr=365
            stringSource = "DertigDagen"
            lblPeriodeInfo.Text = "Het dossier toont bestanden van de afgelopen 31 dagen."
        ElseIf optShowAfgelopen90dagen.IsChecked Then
            priv_iAantalDagenTerug = -89 '1jr=365
            stringSource = "NegentigDagen"
            lblPeriodeInfo.Text = "Het dossier toont bestanden van de afgelopen 90 dagen."
        ElseIf optShowAfgelopen365dagen.IsChecked Then
            priv_iAantalDagenTerug = -364 '1jr=365 bedacht om bijv. de helft (183) te gebruiken, maar in versnumming te voorkomen 365 gevbruikt.
            stringSource = "DrievijfenzestigDagen"
            lblPeriodeInfo.Text = "Het dossier toont bestanden van de afgelopen 365 dagen (1 jr)."
        ElseIf optShowAfgelopen730dagen.IsChecked Then
            priv_iAantalDagenTerug = -730
            stringSource = "ZevendertigDagen"
            lblPeriodeInfo.Text = "Het dossier toont bestanden van de afgelopen 730 dagen (2 jr)."
        ElseIf optShowDitJaar.IsChecked Then
            priv_iAantalDagenTerug = -Date.Now.DayOfYear + 1
            stringSource = "DitJaar"
            lblPeriodeInfo.Text = "Het dossier toont bestanden van dit jaar."
        End If

        ' The stored key must match a Case in ContentRendered; otherwise the next start leaves the
        ' period as it is and no option is checked.
        ConfigService.Current.SetVariable(Of String)("PM-Record", "DossierLaden", "AantalDagenTerug", stringSource)

        ' Refreshes the list at once so the new period takes effect without a separate click.
        cmdVerversen_Click(Nothing, Nothing)

    End Sub
#End Region

#End Region

#Region "Zoekfilters > Zoek"

    ''' <summary>
    ''' Choosing a keyword reruns the text search immediately.
    ''' </summary>
    Private Sub cmbZoekTrefwoord_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        txtZoekTekst_Zoeken()
    End Sub

    ''' <summary>
    ''' Moves focus to the main search box and selects its text, so the next keystrokes replace the
    ''' previous search term.
    ''' </summary>
    Private Sub txtZoekReferentie_LostKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
        txtZoekTekst.Focus()
        txtZoekTekst.SelectAll()
    End Sub

    ''' <summary>
    ''' Opens a modal SelectNonEmptyDossierFolder dialog for this relation to pick a folder to
    ''' search in.
    ''' </summary>
    Private Sub imgZoekMappen_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        Dim _Dialog As New BRANODEX.CompositeControls.SelectNonEmptyDossierFolder(pub_iRelatieID, "")
        _Dialog.ShowDialog()
        ' An empty CurrentFolder, for example after cancelling, leaves the existing folder filter
        ' unchanged.
        If _Dialog.CurrentFolder <> "" Then
            txtZoekDossierMap.Text = _Dialog.CurrentFolder
        End If
    End Sub

#End Region


End Class
