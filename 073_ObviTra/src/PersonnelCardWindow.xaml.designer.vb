Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

    Friend WithEvents txtBankNummer2 As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoTekst_Copy40 As System.Windows.Controls.TextBlock

    Friend WithEvents optSingle As System.Windows.Controls.RadioButton

    Friend WithEvents optPlusPartner As System.Windows.Controls.RadioButton

    Friend WithEvents optFormeel As System.Windows.Controls.RadioButton

    Friend WithEvents optInformeel As System.Windows.Controls.RadioButton

    Friend WithEvents txtPostAdres As System.Windows.Controls.TextBox

    Friend WithEvents txtPostHuisnummer As System.Windows.Controls.TextBox

    Friend WithEvents txtPostHuisnummerToevoeging As System.Windows.Controls.TextBox

    Friend WithEvents txtPostPostcode As BRANODEX.Controls.MaskedTextBox

    Friend WithEvents txtPostPlaats As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoTekst_Copy13 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy16 As System.Windows.Controls.TextBlock

    Friend WithEvents imgAdresKopieren As System.Windows.Controls.Image

    Friend WithEvents cmbBanken As BRANODEX.Controls.FilteredComboBox

    Friend WithEvents tabContract As System.Windows.Controls.TabItem

    Friend WithEvents grdTabContract As System.Windows.Controls.Grid

    Friend WithEvents dgContracten As BRANODEX.Controls.DataGrid

    Friend WithEvents grdTabContractenSub As System.Windows.Controls.Grid

    Friend WithEvents cmbEntiteitID As BRANODEX.Controls.FilteredComboBox

    Friend WithEvents txtInfoTekst_Copy36 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy62 As System.Windows.Controls.TextBlock

    Friend WithEvents txtPaspoortNummer As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoTekst_Copy19 As System.Windows.Controls.TextBlock

    Friend WithEvents txtIdentiteitsBewijs As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoTekst_Copy20 As System.Windows.Controls.TextBlock

    Friend WithEvents dpExpDatumPaspoort As BRANODEX.DatePicker

    Friend WithEvents dpExpDatumIdentiteitsbewijs As BRANODEX.DatePicker

    Friend WithEvents imgZoekPDFpaspoort As System.Windows.Controls.Image

    Friend WithEvents imgZoekPDFid As System.Windows.Controls.Image

    Friend WithEvents txtInfoTekst_Copy70 As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy71 As System.Windows.Controls.TextBlock

    Friend WithEvents imgOpenPDFpaspoort As System.Windows.Controls.Image

    Friend WithEvents imgOpenPDFid As System.Windows.Controls.Image

    Friend WithEvents cmdNieuwContract As BRANODEX.Controls.LinkButton

    Friend WithEvents cmdVerwijderenContract As BRANODEX.Controls.LinkButton

    Friend WithEvents tabOpleidingen As System.Windows.Controls.TabItem

    Friend WithEvents grdTabOpleidingen As System.Windows.Controls.Grid

    Friend WithEvents dgOpleidingen As BRANODEX.Controls.DataGrid

    Friend WithEvents txtNaamOpleiding As System.Windows.Controls.DataGridTemplateColumn

    Friend WithEvents txtInfoTekst_Copy21 As System.Windows.Controls.TextBlock

    Friend WithEvents cmdNieuweOpleiding As BRANODEX.Controls.LinkButton

    Friend WithEvents cmdVerwijderenOpleiding As BRANODEX.Controls.LinkButton

    Friend WithEvents tabDienst As System.Windows.Controls.TabItem

    Friend WithEvents grdTabDienst As System.Windows.Controls.Grid

    Friend WithEvents grdPlanweek As System.Windows.Controls.Grid

    Friend WithEvents txtInfoTekst_Copy28 As System.Windows.Controls.TextBlock

    Friend WithEvents txtPlanMa As System.Windows.Controls.TextBox

    Friend WithEvents txtPlanZo As System.Windows.Controls.TextBox

    Friend WithEvents txtPlanZa As System.Windows.Controls.TextBox

    Friend WithEvents txtPlanVrij As System.Windows.Controls.TextBox

    Friend WithEvents txtPlanDo As System.Windows.Controls.TextBox

    Friend WithEvents txtPlanWoe As System.Windows.Controls.TextBox

    Friend WithEvents txtPlanDi As System.Windows.Controls.TextBox

    Friend WithEvents txtInfoTekst_Copy29 As System.Windows.Controls.TextBlock

    Friend WithEvents txtPlanUrenTotaal As System.Windows.Controls.TextBlock

    Friend WithEvents lvwOverigeVerantwoordelijkheden As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoTekst_Copy44 As System.Windows.Controls.TextBlock

    Friend WithEvents dgFuncties As BRANODEX.Controls.DataGrid

    Friend WithEvents Test As System.Windows.Controls.DataGridTemplateColumn

    Friend WithEvents txtInfoTekst_Copy4 As System.Windows.Controls.TextBlock

    Friend WithEvents cmdNieuweFunctie As BRANODEX.Controls.LinkButton

    Friend WithEvents cmdVerwijderenFunctie As BRANODEX.Controls.LinkButton

    Friend WithEvents txtInfoAfdelingshoofd As System.Windows.Controls.TextBlock

    Friend WithEvents txtInfoTekst_Copy17 As System.Windows.Controls.TextBlock

    Friend WithEvents dpDatumUitDienst As BRANODEX.DatePicker

    Friend WithEvents txtInfoTekst_Copy18 As System.Windows.Controls.TextBlock

    Friend WithEvents dpDatumInDienst As BRANODEX.DatePicker

    Friend WithEvents lvwBedrijfsmiddelen As SortableWPFGridView.SortableListView

    Friend WithEvents txtInfoTekst_Copy23 As System.Windows.Controls.TextBlock

End Class
