Imports System.Windows.Controls

Partial Public Class ProgressWindow
    Inherits System.Windows.Window

    Friend WithEvents expSchemaFuncties As System.Windows.Controls.Expander
    Friend WithEvents cmdToevoegenSjabloon As System.Windows.Controls.Button
    Friend WithEvents cmdVerwijderenSjabloon As System.Windows.Controls.Button
    Friend WithEvents grdWerkcodeToevoegenAanSjabloon As System.Windows.Controls.Grid
    Friend WithEvents imgWerkcodeToevoegenAanSjabloon As System.Windows.Controls.Image
    Friend WithEvents txtWerkcodeToevoegenAanSjabloon As System.Windows.Controls.TextBlock
    Friend WithEvents cmdWerkcodeVerwijderenUitSjabloon As BRANODEX.Controls.LinkButton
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
End Class
