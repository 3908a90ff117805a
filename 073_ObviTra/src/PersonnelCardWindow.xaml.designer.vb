Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

    Friend WithEvents txtBankNummer2 As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoTekst_Copy40 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy13 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy16 As System.Windows.Controls.TextBlock

    Friend WithEvents cmbBanken As BRANODEX.Controls.FilteredComboBox

    Friend WithEvents grdTabContract As System.Windows.Controls.Grid

    Friend WithEvents grdTabContractenSub As System.Windows.Controls.Grid

    Friend WithEvents txtInfoTekst_Copy36 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy62 As System.Windows.Controls.TextBlock

    Friend WithEvents txtPaspoortNummer As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoTekst_Copy19 As System.Windows.Controls.TextBlock

    Friend WithEvents txtIdentiteitsBewijs As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoTekst_Copy20 As System.Windows.Controls.TextBlock

    Friend WithEvents dpExpDatumPaspoort As BRANODEX.DatePicker

    Friend WithEvents txtInfoTekst_Copy70 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy71 As System.Windows.Controls.TextBlock

    Friend WithEvents tabOpleidingen As System.Windows.Controls.TabItem

    Friend WithEvents grdTabOpleidingen As System.Windows.Controls.Grid

    Friend WithEvents txtNaamOpleiding As System.Windows.Controls.DataGridTemplateColumn

    Friend WithEvents txtInfoTekst_Copy21 As System.Windows.Controls.TextBlock

    Friend WithEvents grdTabDienst As System.Windows.Controls.Grid

    Friend WithEvents txtInfoTekst_Copy28 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy29 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy44 As System.Windows.Controls.TextBlock

    Friend WithEvents Test As System.Windows.Controls.DataGridTemplateColumn

    Friend WithEvents txtInfoTekst_Copy4 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy17 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy18 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy23 As System.Windows.Controls.TextBlock

End Class
