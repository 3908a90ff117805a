' Drives a progress overview window with four tabs, running every query through PMdb, which the
' constructor creates from the ODBC connection string. When the window first renders, it fills the
' year, work-code group, work, client-group, client and executor combos, then loads the progress
' clients and work codes. A flag for showing inactive clients is read from the configuration
' service at construction. Clicking the checkbox writes the flag back and reloads the year-driven
' lists. Selecting a work code can enable period criteria, whose deadline labels and period count
' come from tblVoortgangsControle, and ExcelKnopVisibleJN adapts the export/report button to the
' active tab.
Imports System.Net.NetworkInformation
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports BRANODEX.CompositeControls
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media.Imaging

Partial Public Class ProgressReportWindow
    Inherits Global.System.Windows.Window

    Dim PMmisc As New BRANODEX.Miscelaneous()
    Dim PMfuncties As New ClsFuncties()
    Dim pub_bToonInactieveKlanten As Boolean = False
    Dim bBeheerder As Boolean
    Dim sPersoneelsID As String
    Dim PMdtLijstWerkzaamheden As New DataTable
    Dim PMdtLijstTab2 As New DataTable
    Dim PMdtVoortgangsKlantenTab3 As New DataTable
    Dim PMdtWerkzaamhedenTab4 As New DataTable

    Friend WithEvents frmOverzichten As ProgressReportWindow


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PMdb = New BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString)

        ' The stored value is "0" or "-1", and VB's implicit string-to-Boolean conversion turns
        ' "-1" into True. If reading or converting fails, the empty Catch leaves the flag False.
        Try
            pub_bToonInactieveKlanten = BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonInactieveKlantenJN", "0")
        Catch ex As Exception
        End Try

        If pub_bToonInactieveKlanten = True Then
            chkToonInactieveKlanten.IsChecked = True
        End If

    End Sub


    Private Sub frmOverzichten_ContentRendered(sender As Object, e As EventArgs)

        ' The override cursor is set as well as the window cursor so the wait cursor shows over
        ' every control while the lists load; both are reset at the end.
        Me.Cursor = Cursors.Wait
        Mouse.OverrideCursor = Me.Cursor

        ' Each tab's year combo is filled before the other lists of that tab.
        VulJaarcombo(cmbJaar)
        VulComboWerkcodegroep()
        VulComboWerkzaamheden()
        VulComboKlantengroepen()
        VulComboKlanten()
        VulComboUitvoerders()

        VulJaarcombo(cmbJaarTab2)
        VulComboWerkcodegroepTab2()
        VulComboWerkzaamhedenTab2()

        VulJaarcombo(cmbJaarTab3)
        VulVoortgangsKlanten()

        VulVoortgangsWerkcodes()

        Me.Cursor = Cursors.Arrow
        Mouse.OverrideCursor = Nothing

    End Sub

    ''' <summary>
    ''' Appends five items for years Y-3 through Y+1, where Y is the current year. The current year
    ''' is stored as a string and the others as integers. Items are not cleared first, so calling
    ''' this twice on the same combo duplicates them.
    ''' </summary>
    Private Sub VulJaarcombo(cbo As ComboBox)

        Try
            Dim cboItem As New ComboBoxItem
            cboItem.Content = Date.Now.Year - 3
            cbo.Items.Add(cboItem)

            Dim cboItem2 As New ComboBoxItem
            cboItem2.Content = Date.Now.Year - 2
            cbo.Items.Add(cboItem2)

            Dim cboItem3 As New ComboBoxItem
            cboItem3.Content = Date.Now.Year - 1
            cbo.Items.Add(cboItem3)

            Dim cboItem4 As New ComboBoxItem
            cboItem4.Content = Date.Now.Year.ToString()
            cbo.Items.Add(cboItem4)

            Dim cboItem5 As New ComboBoxItem
            cboItem5.Content = Date.Now.Year + 1
            cbo.Items.Add(cboItem5)

            ' With the default setting "Vorig", index 2 (Y-1, the previous year) is selected. Any
            ' other stored value selects index 3, the current year.
            If BRANODEX.Configuration.ConfigService.Current.GetVariable(Of String)("PM-Record", "Voortgang", "StandaardJaar", "Vorig").ToString = "Vorig" Then
                cbo.SelectedIndex = 2
            Else
                cbo.SelectedIndex = 3
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Persists "-1" or "0" so the constructor restores the choice the next time the window opens.
    ''' It then refreshes tabs one and two through their year handlers, which therefore must accept
    ''' Nothing for sender and e, and reloads the progress clients.
    ''' </summary>
    Private Sub chkToonInactieveKlanten_Click(sender As Object, e As RoutedEventArgs)

        If chkToonInactieveKlanten.IsChecked = True Then
            pub_bToonInactieveKlanten = True
            BRANODEX.Configuration.ConfigService.Current.SetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonInactieveKlantenJN", "-1")
        Else
            pub_bToonInactieveKlanten = False
            BRANODEX.Configuration.ConfigService.Current.SetVariable(Of String)("PM-Voortgang", "Alleforms", "ToonInactieveKlantenJN", "0")
        End If

        cmbJaar_SelectionChanged(Nothing, Nothing)
        cmbJaarTab2_SelectionChanged(Nothing, Nothing)
        VulVoortgangsKlanten()

    End Sub

    ''' <summary>
    ''' Starts by disabling all report buttons, options and the checkbox, then re-enables only what
    ''' the selected tab needs. Tab 0 shows the report icon and tabs 1 to 3 show the Excel icon. On
    ''' tab 3 the inactive-clients checkbox stays disabled. For an index outside 0 to 3, everything
    ''' stays disabled and cmdExcel keeps its previous state.
    ''' </summary>
    Private Sub ExcelKnopVisibleJN()

        cmdRapportJaarrekeningen.IsEnabled = False
        cmdRapportPlandatumsJaarrekeningen.IsEnabled = False
        cmdOverzichtAlleWerkzaamheden.IsEnabled = False
        optJR.IsEnabled = False
        optIB.IsEnabled = False
        chkToonInactieveKlanten.IsEnabled = False

        If tbCtrl.SelectedIndex = 0 Then
            imgWissel.Source = New BitmapImage(New Uri("pack://application:,,,/PM.Images;component/Light/ReportImage16.png"))
            cmdExcel.ToolTip = "Genereer een rapport van bovenstaande lijst"
            chkToonInactieveKlanten.IsEnabled = True

            If lvwKlantenVoortgangValues.Items.Count <> 0 Then
                cmdExcel.IsEnabled = True
            Else
                cmdExcel.IsEnabled = False
            End If
        ElseIf tbCtrl.SelectedIndex = 1 Then
            imgWissel.Source = New BitmapImage(New Uri("pack://application:,,,/PM.Images;component/Light/Excel16.png"))
            cmdExcel.ToolTip = "Exporteer de gegevens uit bovenstaande lijst naar MS Excel"
            chkToonInactieveKlanten.IsEnabled = True

            If lvwKlantenPerPeriodeTab2.Items.Count <> 0 Then
                cmdExcel.IsEnabled = True
            Else
                cmdExcel.IsEnabled = False
            End If
        ElseIf tbCtrl.SelectedIndex = 2 Then
            imgWissel.Source = New BitmapImage(New Uri("pack://application:,,,/PM.Images;component/Light/Excel16.png"))
            cmdExcel.ToolTip = "Exporteer de gegevens uit bovenstaande lijst naar MS Excel"
            chkToonInactieveKlanten.IsEnabled = True

            ' On tab 2 the enabled state of cmdExcel is decided by CountSelectedRegels rather than
            ' by a simple item count.
            CountSelectedRegels()
        ElseIf tbCtrl.SelectedIndex = 3 Then
            imgWissel.Source = New BitmapImage(New Uri("pack://application:,,,/PM.Images;component/Light/Excel16.png"))
            cmdExcel.ToolTip = "Exporteer de gegevens uit bovenstaande lijst naar MS Excel"

            If lvwWerkcodes.Items.Count <> 0 Then
                cmdExcel.IsEnabled = True
            Else
                cmdExcel.IsEnabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Counterpart of ActiveerPeriodeCriteria: it clears both selections and dims the labels to 0.6
    ''' opacity, while activation restores them to 1.
    ''' </summary>
    Private Sub DeactiveerPeriodeCriteria()

        cmbDeadlines.SelectedIndex = -1
        cmbDeadlines.IsEnabled = False
        cmbPeriodes.SelectedIndex = -1
        cmbPeriodes.IsEnabled = False

        lbl1.Opacity = 0.6
        lbl2.Opacity = 0.6
        lbl3.Opacity = 0.6

        cmdPeriodeVerwijderen.IsEnabled = False

    End Sub

    Private Sub ActiveerPeriodeCriteria()

        cmbDeadlines.IsEnabled = True
        cmbPeriodes.IsEnabled = True

        Try
            Dim sSQL As String = ""
            ' Single quotes are doubled so the work code can be embedded in the SQL string
            ' literals below.
            Dim sWerkcode As String = PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbWerkcodes), "Werkzaamheid").ToString.Replace("'", "''")

            ' One SELECT per stage (received, discuss, handle, send), each included only when that
            ' stage's limit is not 0. A non-empty custom text replaces the default label.
            ' VolgordeBepaler fixes the order 1 to 4 and becomes the combo's selected value; for
            ' example, a code with only the receive and send limits set yields two entries with
            ' values 1 and 4.
            sSQL = " SELECT " & _
                        "CASE WHEN tekstDatumOntvangen Is Not Null AND tekstDatumOntvangen<>'' THEN tekstDatumOntvangen ELSE 'Ontvangen' END AS Tekst, " & _
                        "'1' AS VolgordeBepaler " & _
                        "FROM tblVoortgangsControle WHERE " & _
                        "Werkcode='" & sWerkcode & "' AND " & _
                        "LimietDatumOntvangen<>0 " & _
                   "UNION " & _
                        "SELECT " & _
                        "CASE WHEN tekstDatumBespreken Is Not Null AND tekstDatumBespreken<>'' THEN tekstDatumBespreken ELSE 'Bespreken' END AS Tekst, " & _
                        "'2' AS VolgordeBepaler " & _
                        "FROM tblVoortgangsControle WHERE " & _
                        "Werkcode='" & sWerkcode & "' AND " & _
                        "LimietDatumBespreken<>0 " & _
                   "UNION " & _
                        "SELECT " & _
                        "CASE WHEN tekstDatumBehandelen Is Not Null AND tekstDatumBehandelen<>'' THEN tekstDatumBehandelen ELSE 'Behandelen' END AS Tekst, " & _
                        "'3' AS VolgordeBepaler " & _
                        "FROM tblVoortgangsControle WHERE " & _
                        "Werkcode='" & sWerkcode & "' AND " & _
                        "LimietDatumBehandelen<>0 " & _
                    "UNION " & _
                        "SELECT " & _
                        "CASE WHEN tekstDatumVerzenden Is Not Null AND tekstDatumVerzenden<>'' THEN tekstDatumVerzenden ELSE 'Verzenden' END AS Tekst, " & _
                        "'4' AS VolgordeBepaler " & _
                        "FROM tblVoortgangsControle WHERE " & _
                        "Werkcode='" & sWerkcode & "' AND " & _
                        "LimietDatumVerzenden<>0 " & _
                    "ORDER BY VolgordeBepaler ASC"

            Dim oDtDeadlines As New DataTable
            PMdb.GetData(sSQL, oDtDeadlines)

            cmbDeadlines.DataContext = oDtDeadlines
            cmbDeadlines.DisplayMemberPath = oDtDeadlines.Columns("Tekst").ToString
            cmbDeadlines.SelectedValuePath = oDtDeadlines.Columns("VolgordeBepaler").ToString
            cmbDeadlines.SelectedIndex = -1

            ' The period count drives the numbered items: 4 gives items 1 to 4, and 0 leaves the
            ' combo empty.
            Dim intAantalPeriodes As Integer = PMdb.GetValue("Periodes", "tblVoortgangsControle", "Werkcode='" & sWerkcode & "'")

            ' Cleared first so switching to another work code does not append to the previous
            ' code's periods.
            cmbPeriodes.Items.Clear()

            For i As Integer = 1 To intAantalPeriodes
                Dim cboItem As New ComboBoxItem()
                cboItem.Content = i
                cmbPeriodes.Items.Add(cboItem)
            Next

        Catch
        End Try

        ' These lines sit outside the Try, so the labels and the remove button are enabled even
        ' when the queries above fail.
        lbl1.Opacity = 1
        lbl2.Opacity = 1
        lbl3.Opacity = 1

        cmdPeriodeVerwijderen.IsEnabled = True

    End Sub

    ''' <summary>
    ''' Both the display and the value are the group name, and SelectedIndex -1 leaves no group
    ''' preselected.
    ''' </summary>
    Private Sub VulComboWerkcodegroep()

        Try
            Dim sSQL As String = ""
            sSQL = " SELECT tblWerkcodegroepen.Naam AS Categorie " & _
                         "FROM tblWerkcodegroepen " & _
                         "ORDER BY Categorie"

            Dim oDt As New DataTable
            PMdb.GetData(sSQL, oDt)

            If oDt.Rows.Count > 0 Then
                cmbWerkcodeCategorie.DataContext = oDt
                cmbWerkcodeCategorie.DisplayMemberPath = oDt.Columns("Categorie").ToString
                cmbWerkcodeCategorie.SelectedValuePath = oDt.Columns("Categorie").ToString
                cmbWerkcodeCategorie.SelectedIndex = -1
            Else
                ' An empty result removes the old DataContext so stale groups are not shown.
                cmbWerkcodeCategorie.DataContext = Nothing
            End If

        Catch
        End Try

    End Sub

End Class
