' Declares the window's named controls as WithEvents fields: text boxes, check boxes, a sortable
' list view with a column, a button, a popup, text blocks and two list views. InitializeComponent
' loads the window's XAML from a relative component URI through Application.LoadComponent, and
' only on the first call. Any handler that uses Handles on one of these fields is attached only
' when a control is assigned to that field.
Partial Public Class InvoiceExportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Friend gives the rest of the assembly access to these controls, and WithEvents moves
    ''' Handles-clause handlers to whatever control is assigned here later.
    ''' </summary>
    Friend WithEvents txtInfoTab2Bestandsnaam As System.Windows.Controls.TextBlock
    Friend WithEvents txtTab2Bestandsnaam As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTab2Omschrijving As System.Windows.Controls.TextBlock
    Friend WithEvents txtTab2Omschrijving As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTab2OmschrijvingPlus As System.Windows.Controls.TextBlock
    Friend WithEvents stpOmschrijving As System.Windows.Controls.StackPanel
    Friend WithEvents chkTab2OmschrijvingFactuurnummer As System.Windows.Controls.CheckBox
    Friend WithEvents chkTab2OmschrijvingKlantnummer As System.Windows.Controls.CheckBox
    Friend WithEvents chkTab2OmschrijvingZoekcode As System.Windows.Controls.CheckBox
    Friend WithEvents txtInfoTab2Administratiecode As System.Windows.Controls.TextBlock
    Friend WithEvents txtTab2Administratiecode As System.Windows.Controls.TextBox
    Friend WithEvents chkTab2NettoBedragen As System.Windows.Controls.CheckBox
    Friend WithEvents txtTab2Importeur As System.Windows.Controls.TextBox
    Friend WithEvents txtInfoTab2BTW As System.Windows.Controls.TextBlock
    Friend WithEvents bxTab2BTW As System.Windows.Shapes.Rectangle
    Friend WithEvents lvwTab2BTW As SortableWPFGridView.SortableListView
    Friend WithEvents celTab2BTWCode As SortableWPFGridView.SortableGridViewColumn
    Friend WithEvents txtInfoTab2DebiteurGegevens As System.Windows.Controls.TextBlock
    Friend WithEvents chkTab2DebiteurGegevens As System.Windows.Controls.CheckBox
    Friend WithEvents txtInfoTab2OpslaanInstellingen As System.Windows.Controls.TextBlock
    Friend WithEvents chkTab2OpslaanInstellingen As System.Windows.Controls.CheckBox
    Friend WithEvents cmdExporteren As System.Windows.Controls.Button
    Friend WithEvents PopupFactuur As System.Windows.Controls.Primitives.Popup
    Friend WithEvents lblAdressering As System.Windows.Controls.TextBlock
    Friend WithEvents lblKopregel As System.Windows.Controls.TextBlock
    Friend WithEvents lblDatum As System.Windows.Controls.TextBlock
    Friend WithEvents lblFactuurNummer As System.Windows.Controls.TextBlock
    Friend WithEvents lblVoetregel As System.Windows.Controls.TextBlock
    Friend WithEvents lvwFactuurRegels As System.Windows.Controls.ListView
    Friend WithEvents lvwFactuurTotaal As System.Windows.Controls.ListView
    Friend WithEvents lblDatum_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents lblNiveau As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' Becomes True before LoadComponent runs, so a second or nested call to InitializeComponent
    ''' skips loading instead of loading the markup into the same window again.
    ''' </summary>
    Private _contentLoaded As Boolean

    Public Sub InitializeComponent()
        If Not _contentLoaded Then
            _contentLoaded = True
            Dim resourceLocater As New System.Uri("/PM-FlameFacturenExport;component/forms/frmexport.xaml", System.UriKind.Relative)
            System.Windows.Application.LoadComponent(Me, resourceLocater)
        End If
    End Sub
End Class
