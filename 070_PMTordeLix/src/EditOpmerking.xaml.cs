using System.Windows;

namespace PM_TordeLix
{
	/// <summary>
	/// Edits the remark of a balance line; RemarkText holds the text when the dialog is confirmed.
	/// </summary>
	public partial class EditOpmerking : Window
	{
		public EditOpmerking(string remark)
		{
			InitializeComponent();
			txtRemark.Text = remark ?? "";
			Loaded += (sender, args) => txtRemark.Focus();
		}

		public string RemarkText
		{
			get { return txtRemark.Text; }
		}

		private void btnOk_Click(object sender, RoutedEventArgs e)
		{
			DialogResult = true;
		}
	}
}
