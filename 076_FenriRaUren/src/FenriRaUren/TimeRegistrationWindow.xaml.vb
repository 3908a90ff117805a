Namespace FenriRaUren
Partial Public Class TimeRegistrationWindow
    Inherits System.Windows.Window

#Region " Variabelen "


    Private dtReportQuery As DataTable


#End Region

    Friend WithEvents txtInfoTekst_Copy As System.Windows.Controls.TextBlock
    Friend WithEvents lblKlant_Copy1 As System.Windows.Controls.TextBlock
    Friend WithEvents lblWerkcode As System.Windows.Controls.TextBlock
    Friend WithEvents txtEntiteitOmschrijving As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The weekend checkboxes are separate fields from the weekday ones declared further down, so
    ''' code that walks all seven days has to name both groups.
    ''' </summary>
    Friend WithEvents SaturdayCheck As System.Windows.Controls.CheckBox
    Friend WithEvents SundayCheck As System.Windows.Controls.CheckBox
    Friend WithEvents cmdTimer As System.Windows.Controls.Button
    Friend WithEvents cmdExcelStream As System.Windows.Controls.Button
    Friend WithEvents imgWissel As System.Windows.Controls.Image
    Friend WithEvents cmdRapport2 As System.Windows.Controls.Button
    Friend WithEvents cmdRapport3Artikelen As System.Windows.Controls.Button
    Friend WithEvents cmdRapport4Werkcodes As System.Windows.Controls.Button
    Friend WithEvents txtImage As System.Windows.Controls.TextBlock
    Friend WithEvents grdTop As System.Windows.Controls.Grid
    Friend WithEvents txtInfoTekst As System.Windows.Controls.TextBlock
    Friend WithEvents DescriptionColumn As SortableWPFGridView.SortableGridViewColumn
    Friend WithEvents grdDagDatums As System.Windows.Controls.Grid
    ''' <summary>
    ''' Each day column is made of same-suffixed grid, rectangle and text fields. Code that updates
    ''' one column has to touch every member of its group, and the Totaal group has no date text.
    ''' </summary>
    Friend WithEvents grdMa As System.Windows.Controls.Grid
    Friend WithEvents recMa As System.Windows.Shapes.Rectangle
    Friend WithEvents txtMa As System.Windows.Controls.TextBlock
    Friend WithEvents txtMaDatum As System.Windows.Controls.TextBlock
    Friend WithEvents txtMaContractUren As System.Windows.Controls.TextBlock
    Friend WithEvents txtMaGeregistreerdeUrenAnaloog As System.Windows.Controls.TextBlock
    Friend WithEvents grdDi As System.Windows.Controls.Grid
    Friend WithEvents recDi As System.Windows.Shapes.Rectangle
    Friend WithEvents txtDi As System.Windows.Controls.TextBlock
    Friend WithEvents txtDiDatum As System.Windows.Controls.TextBlock
    Friend WithEvents txtDiContractUren As System.Windows.Controls.TextBlock
    Friend WithEvents txtDiGeregistreerdeUrenAnaloog As System.Windows.Controls.TextBlock
    Friend WithEvents grdWo As System.Windows.Controls.Grid
    Friend WithEvents recWo As System.Windows.Shapes.Rectangle
    Friend WithEvents txtWo As System.Windows.Controls.TextBlock
    Friend WithEvents txtWoDatum As System.Windows.Controls.TextBlock
    Friend WithEvents txtWoContractUren As System.Windows.Controls.TextBlock
    Friend WithEvents txtWoGeregistreerdeUrenAnaloog As System.Windows.Controls.TextBlock
    Friend WithEvents grdDo As System.Windows.Controls.Grid
    Friend WithEvents recDo As System.Windows.Shapes.Rectangle
    Friend WithEvents txtDo As System.Windows.Controls.TextBlock
    Friend WithEvents txtDoDatum As System.Windows.Controls.TextBlock
    Friend WithEvents txtDoContractUren As System.Windows.Controls.TextBlock
    Friend WithEvents txtDoGeregistreerdeUrenAnaloog As System.Windows.Controls.TextBlock
    Friend WithEvents grdVr As System.Windows.Controls.Grid
    Friend WithEvents recVr As System.Windows.Shapes.Rectangle
    Friend WithEvents txtVr As System.Windows.Controls.TextBlock
    Friend WithEvents txtVrDatum As System.Windows.Controls.TextBlock
    Friend WithEvents txtVrContractUren As System.Windows.Controls.TextBlock
    Friend WithEvents txtVrGeregistreerdeUrenAnaloog As System.Windows.Controls.TextBlock
    Friend WithEvents grdZa As System.Windows.Controls.Grid
    Friend WithEvents recZa As System.Windows.Shapes.Rectangle
    Friend WithEvents txtZa As System.Windows.Controls.TextBlock
    Friend WithEvents txtZaDatum As System.Windows.Controls.TextBlock
    Friend WithEvents txtZaContractUren As System.Windows.Controls.TextBlock
    Friend WithEvents txtZaGeregistreerdeUrenAnaloog As System.Windows.Controls.TextBlock
    Friend WithEvents grdZo As System.Windows.Controls.Grid
    Friend WithEvents recZo As System.Windows.Shapes.Rectangle
    Friend WithEvents txtZo As System.Windows.Controls.TextBlock
    Friend WithEvents txtZoDatum As System.Windows.Controls.TextBlock
    Friend WithEvents txtZoContractUren As System.Windows.Controls.TextBlock
    Friend WithEvents txtZoGeregistreerdeUrenAnaloog As System.Windows.Controls.TextBlock
    Friend WithEvents grdTotaal As System.Windows.Controls.Grid

End Class
End Namespace
