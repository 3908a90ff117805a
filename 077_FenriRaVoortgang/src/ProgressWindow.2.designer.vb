Imports System.Windows.Controls

Partial Public Class ProgressWindow
    Inherits System.Windows.Window
    Implements System.Windows.Markup.IComponentConnector

    Friend WithEvents expSchemaFuncties As System.Windows.Controls.Expander
    Friend WithEvents cmdToevoegenSjabloon As System.Windows.Controls.Button
    Friend WithEvents cmdVerwijderenSjabloon As System.Windows.Controls.Button
    Friend WithEvents grdWerkcodeToevoegenAanSjabloon As System.Windows.Controls.Grid
    Friend WithEvents imgWerkcodeToevoegenAanSjabloon As System.Windows.Controls.Image
    Friend WithEvents txtWerkcodeToevoegenAanSjabloon As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWerkcodeVerwijderenUitSjabloon As BRANODEX.Controls.LinkButton
    Friend WithEvents lvwVoortgangsKlanten As SortableWPFGridView.SortableListView
    Friend WithEvents txtTab2SelectieInfo_Copy1 As TextBlock
    Friend WithEvents lvwJaarWerkzaamheden As SortableWPFGridView.SortableListView
    Friend WithEvents lblKlant As System.Windows.Controls.TextBlock
    Friend WithEvents expPlandatums As System.Windows.Controls.Expander
    Friend WithEvents cmdBevestigenPlanDatumJaarrekening As System.Windows.Controls.Button
    Friend WithEvents txtTab2SelectieInfo_Copy3 As System.Windows.Controls.TextBlock
    Friend WithEvents dpDatumJaarrekening As BRANODEX.DatePicker
    Friend WithEvents cmdBevestigenPlanDatumIBAangifte As System.Windows.Controls.Button
    Friend WithEvents txtTab2SelectieInfo_Copy8 As System.Windows.Controls.TextBlock
    Friend WithEvents dpDatumIBAangifte As BRANODEX.DatePicker
    Friend WithEvents cmbJaren As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmbKlantenKiezer As BRANODEX.Controls.FilteredComboBox
    Friend WithEvents cmdWerkcodeToevoegenAanKlantenJaar As BRANODEX.Controls.LinkButton
    Friend WithEvents cmdKopierenKlantVoortgangsJaar As BRANODEX.Controls.LinkButton
    Friend WithEvents chkToonInactieveKlanten As System.Windows.Controls.CheckBox
    Friend WithEvents lblActiveerDeactiveerWeekLijst_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents chkJaarVastzetten As System.Windows.Controls.CheckBox
    Friend WithEvents cmdSelectAll As System.Windows.Controls.Button
    Friend WithEvents cmdDeSelectAll As System.Windows.Controls.Button
    Friend WithEvents txtCountSelected As TextBlock

    Private _contentLoaded As Boolean

    <System.Diagnostics.DebuggerNonUserCode()>
    <System.CodeDom.Compiler.GeneratedCode("PresentationBuildTasks", "4.0.0.0")>
    Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
        If Not _contentLoaded Then
            _contentLoaded = True
            Dim resourceLocater As New System.Uri("/FenriRaVoortgang;component/forms/frmmain.xaml", System.UriKind.Relative)
            System.Windows.Application.LoadComponent(Me, resourceLocater)
        End If
    End Sub
End Class
