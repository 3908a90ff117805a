' Code-behind for a WPF window that lists clients with linked work instructions and lets the user
' pick years and filters for them. The constructor opens three database objects on the same ODBC
' connection string, reads the saved "show inactive clients" setting and sets a wait cursor. That
' cursor stays until ContentRendered has filled the fixed year combo boxes, loaded the client list
' and counted the selection. The two checkbox handlers write their state back through
' ConfigService as "-1" or "0", the same strings the loading code reads. The per-client year list
' is rebuilt from the selected list row's year columns.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Forms.Application
Imports SortableWPFGridView
Imports BRANODEX.Configuration
Imports System.ComponentModel
Imports BRANODEX.Controls
Imports BRANODEX.File.DocMaker.Request

Partial Public Class ClientWorkProgramsWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Separate database objects built from the same connection string, so different queries can
    ''' each use their own connection object.
    ''' </summary>
    Private _secondaryDatabase As BRANODEX.DataBase = Nothing
    Private PMdb3 As BRANODEX.DataBase = Nothing
    Private bBeheerder As Boolean
    Private PMtvRubrieken As New ClsTreeviewRubrieken
    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly FunctiesLocal As New ClsFuncties
    Private ReadOnly PMfuncties As New BRANODEX.Functies
    Private PMdtMain As New DataTable
    Public parentFormAuditPlan As AuditPlanWindow = Nothing
    Public parentFormSelecties As SelectiesWindow = Nothing
    ''' <summary>
    ''' Public fields that a calling window fills in, so this window can report back to an audit
    ''' plan or selection window.
    ''' </summary>
    Public parentFormAuditPlanRelatieIDOpenstaandWP As Long = 0
    Public parentFormAuditPlanRelatieIDOpenstaandWP_bGewijzigd As Boolean = False
    ''' <summary>
    ''' Mirrors the "show inactive clients" checkbox and is persisted as "-1" (True) or "0" (False).
    ''' </summary>
    Private pub_bToonInactieveKlanten As Boolean = False
    ''' <summary>
    ''' Computed once when the window is created, so for a current year N these hold N-3 through N+1
    ''' as strings; the labels do not move if the window stays open across a year change.
    ''' </summary>
    Private priv_sJaarMin3 As String = (System.DateTime.Now.Year - 3).ToString
    Private priv_sJaarMin2 As String = (System.DateTime.Now.Year - 2).ToString
    Private priv_sJaarMin1 As String = (System.DateTime.Now.Year - 1).ToString
    Private priv_sJaarNu As String = (System.DateTime.Now.Year + 0).ToString
    Private priv_sJaarPlus1 As String = (System.DateTime.Now.Year + 1).ToString

    Friend WithEvents LayoutRoot As System.Windows.Controls.Grid
    Friend WithEvents wrapVerantwoordelijken_Copy As System.Windows.Controls.WrapPanel
    Friend WithEvents wrapWPVerantwoordelijkenToevoegen As System.Windows.Controls.WrapPanel
    Friend WithEvents wrapWPVerantwoordelijkenVerwijderen As System.Windows.Controls.WrapPanel
    Friend WithEvents txtTab2SelectieInfo_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents txtTab2SelectieInfo_Copy3 As System.Windows.Controls.TextBlock
    Friend WithEvents lblKlantenNietInVoortgang_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents lblKlantenNietInVoortgang As System.Windows.Controls.TextBlock
    Friend WithEvents txtTab1LabelID As System.Windows.Controls.TextBlock
    Friend WithEvents txtTab1LabelOmschrijving As System.Windows.Controls.TextBlock
    Friend WithEvents PopupVoegToeVanWerkprogramma As System.Windows.Controls.Primitives.Popup
    Friend WithEvents txtTab1LabelID1 As System.Windows.Controls.TextBlock
    Friend WithEvents txtTab1LabelID3_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents wrapVerantwoordelijken As System.Windows.Controls.WrapPanel
    Friend WithEvents txtInfoTekst_Copy8 As System.Windows.Controls.TextBlock

    Public Sub New()

        ' Dit call is vereist door de Windows Form Designer.
        InitializeComponent()

        ' Voeg eventuele initialisaties na de InitializeComponent() aanroep toe.
        Me.Cursor = Cursors.Wait
        ' OverrideCursor applies across the whole application, and it stays a wait cursor until
        ' ContentRendered or a checkbox handler sets it back to Nothing.
        Mouse.OverrideCursor = Me.Cursor

        _database = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        _secondaryDatabase = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)
        PMdb3 = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        '  m.b.t. checkbox "Ook niet-actieve klanten tonen"
        Try
            ' The stored string is converted to Boolean, so "-1" gives True and "0" gives False;
            ' if the read fails, the empty Catch leaves the field at False.
            pub_bToonInactieveKlanten = ConfigService.Current.GetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonInactieveKlantenJN", "0")
        Catch ex As Exception
        End Try
        If pub_bToonInactieveKlanten Then chkToonInactieveKlanten.IsChecked = True

        lvwWPklanten.ToolTip = "Lijst met alle klanten waaraan vanaf 3 jaar terug werkinstructies zijn gekoppeld." & System.Environment.NewLine &
                               "Gebruik uw rechtermuisknop voor een contextmenu."

        tvWerkinstructiesKlant.ToolTip = "Lijst met werkinstructies voor deze klant." & System.Environment.NewLine &
                                         "Gebruik uw rechtermuisknop voor een contextmenu."

        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor
    End Sub


    ''' <summary>
    ''' Runs after the window first draws and does the slow loading while a progress message box is
    ''' visible.
    ''' </summary>
    Private Sub frmKlantenWerkprogrammas_ContentRendered(sender As Object, e As EventArgs)

        Dim myMessageBox As New frmMsgBox
        myMessageBox.txtProcedureInfo.Text = "Bezig met initialisatie van venster..."
        myMessageBox.txtMsg.Text = "De applicatie genereert het klantenoverzicht"
        myMessageBox.Show()

        ' Lets pending UI messages run so the message box is painted before the blocking load
        ' starts.
        PMmisc.DoEvents()

        Call VulJaarlijstjes()

        Call VulWPKlantenLijst()

        Call CountSelectedRecords()

        Me.txtAantalAangevinkt.Visibility = Visibility.Visible
        Dim bBBfilter As Boolean = False
        Try
            ' Same "-1"/"0" string-to-Boolean conversion as the inactive-clients setting; any
            ' failure leaves the filter unchecked.
            bBBfilter = ConfigService.Current.GetVariable(Of String)("PM-Record", "frmKlantenWerkprogrammas", "BBfilter", "0")
        Catch ex As Exception
        End Try
        If bBBfilter = False Then
            Me.chkBBfilter.IsChecked = False
        Else
            Me.chkBBfilter.IsChecked = True
        End If

        myMessageBox.Close()

        ' Ends the wait cursor that the constructor started.
        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Saves the new choice first, then reloads the client list and the selection count so they
    ''' match the checkbox.
    ''' </summary>
    Private Sub chkToonInactieveKlanten_Click(sender As Object, e As RoutedEventArgs)

        If chkToonInactieveKlanten.IsChecked Then
            pub_bToonInactieveKlanten = True
            ConfigService.Current.SetVariable("PM-Voortgang", "Alleforms", "ToonInactieveKlantenJN", "-1")
        Else
            pub_bToonInactieveKlanten = False
            ConfigService.Current.SetVariable("PM-Voortgang", "Alleforms", "ToonInactieveKlantenJN", "0")
        End If

        VulWPKlantenLijst()
        CountSelectedRecords()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing
    End Sub

    ''' <summary>
    ''' Only saves the checkbox state; the client list is not reloaded here.
    ''' </summary>
    Private Sub chkBBfilter_Click(sender As Object, e As RoutedEventArgs)

        If Me.chkBBfilter.IsChecked = True Then
            ConfigService.Current.SetVariable("PM-Record", "frmKlantenWerkprogrammas", "BBfilter", "-1")
        Else
            ConfigService.Current.SetVariable("PM-Record", "frmKlantenWerkprogrammas", "BBfilter", "0")
        End If

    End Sub


    ''' <summary>
    ''' Fills both year combo boxes with the same five years, oldest first, so each index maps to a
    ''' fixed offset: 0 is N-3, 1 is N-2, 2 is N-1, 3 is N and 4 is N+1.
    ''' </summary>
    Private Sub VulJaarlijstjes()
        Try
            Dim ComboBoxItem As System.Windows.Controls.ComboBoxItem

            ComboBoxItem = New System.Windows.Controls.ComboBoxItem With {
                .Content = priv_sJaarMin3
            }
            cmbKopieerAlleJarenNaar.Items.Add(ComboBoxItem)

            ComboBoxItem = New System.Windows.Controls.ComboBoxItem With {
                .Content = priv_sJaarMin2
            }
            cmbKopieerAlleJarenNaar.Items.Add(ComboBoxItem)

            ComboBoxItem = New System.Windows.Controls.ComboBoxItem With {
                .Content = priv_sJaarMin1
            }
            cmbKopieerAlleJarenNaar.Items.Add(ComboBoxItem)

            ComboBoxItem = New System.Windows.Controls.ComboBoxItem With {
                .Content = priv_sJaarNu
            }
            cmbKopieerAlleJarenNaar.Items.Add(ComboBoxItem)

            ComboBoxItem = New System.Windows.Controls.ComboBoxItem With {
                .Content = priv_sJaarPlus1
            }
            cmbKopieerAlleJarenNaar.Items.Add(ComboBoxItem)

            ' Index 1 is the second item added, N-2.
            cmbKopieerAlleJarenNaar.SelectedIndex = 1 '     priv_sJaarMin2

            ComboBoxItem = New System.Windows.Controls.ComboBoxItem With {
                .Content = priv_sJaarMin3
            }
            cmbNieuwJaar.Items.Add(ComboBoxItem)

            ComboBoxItem = New System.Windows.Controls.ComboBoxItem With {
                .Content = priv_sJaarMin2
            }
            cmbNieuwJaar.Items.Add(ComboBoxItem)

            ComboBoxItem = New System.Windows.Controls.ComboBoxItem With {
                .Content = priv_sJaarMin1
            }
            cmbNieuwJaar.Items.Add(ComboBoxItem)

            ComboBoxItem = New System.Windows.Controls.ComboBoxItem With {
                .Content = priv_sJaarNu
            }
            cmbNieuwJaar.Items.Add(ComboBoxItem)

            ComboBoxItem = New System.Windows.Controls.ComboBoxItem With {
                .Content = priv_sJaarPlus1
            }
            cmbNieuwJaar.Items.Add(ComboBoxItem)

            ' Index 3 is the current year N.
            cmbNieuwJaar.SelectedIndex = 3

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the year list for the client selected in lvwWPklanten from that row's five year
    ''' columns, adding only columns whose text is not empty.
    ''' </summary>
    Private Sub VulJaarlijstjeGeselecteerdeKlant()

        ' Cleared first so the years of a previously selected client do not build up.
        cmbJaren.Items.Clear()

        ' The selected row is looked up again for each of the five columns, so all five reads
        ' depend on the list selection staying the same during this method.
        Dim stemp As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwWPklanten), "JaarMin3").ToString
        If stemp <> "" Then
            Dim ComboBoxItem As New System.Windows.Controls.ComboBoxItem
            ComboBoxItem.Content = stemp
            cmbJaren.Items.Add(ComboBoxItem)
        End If

        Dim stemp_min2 As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwWPklanten), "JaarMin2").ToString
        If stemp_min2 <> "" Then
            Dim ComboBoxItem As New System.Windows.Controls.ComboBoxItem
            ComboBoxItem.Content = stemp_min2
            cmbJaren.Items.Add(ComboBoxItem)
        End If

        Dim stemp_min1 As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwWPklanten), "JaarMin1").ToString
        If stemp_min1 <> "" Then
            Dim ComboBoxItem As New System.Windows.Controls.ComboBoxItem
            ComboBoxItem.Content = stemp_min1
            cmbJaren.Items.Add(ComboBoxItem)
        End If

        Dim stemp_nu As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwWPklanten), "JaarNu").ToString
        If stemp_nu <> "" Then
            Dim ComboBoxItem As New System.Windows.Controls.ComboBoxItem
            ComboBoxItem.Content = stemp_nu
            cmbJaren.Items.Add(ComboBoxItem)
        End If

        Dim stemp_plus1 As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(Me.lvwWPklanten), "JaarPlus1").ToString
        If stemp_plus1 <> "" Then
            Dim ComboBoxItem As New System.Windows.Controls.ComboBoxItem
            ComboBoxItem.Content = stemp_plus1
            cmbJaren.Items.Add(ComboBoxItem)
        End If

        ' Preselects the latest filled year, checking from JaarPlus1 down to JaarMin3; for
        ' example, with JaarPlus1 empty and JaarNu filled, JaarNu is shown, and with all five
        ' empty, the text is left as it was.
        If stemp_plus1 <> "" Then
            cmbJaren.Text = stemp_plus1

        ElseIf stemp_nu <> "" Then
            cmbJaren.Text = stemp_nu

        ElseIf "" = stemp_nu And stemp_plus1 <> "" Then
            cmbJaren.Text = stemp_plus1

        ElseIf stemp_min1 <> "" Then
            cmbJaren.Text = stemp_min1

        ElseIf stemp_min2 <> "" Then
            cmbJaren.Text = stemp_min2

        ElseIf stemp <> "" Then
            cmbJaren.Text = stemp

        End If

    End Sub

End Class
