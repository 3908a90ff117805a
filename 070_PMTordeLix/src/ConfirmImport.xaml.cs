using System.Windows;

namespace PM_TordeLix
{
	/// <summary>
	/// Asks before a trial balance is imported again into a period that already has journal entries.
	/// </summary>
	public partial class ConfirmImport : Window
	{
		public ConfirmImport()
		{
			InitializeComponent();
		}

		public bool CheckDeleteBoeking
		{
			get { return chkDeleteBoeking.IsChecked == true; }
			set { chkDeleteBoeking.IsChecked = value; }
		}

		public bool CheckKoppelen
		{
			get { return chkKoppelen.IsChecked == true; }
			set { chkKoppelen.IsChecked = value; }
		}

		private void btnOk_Click(object sender, RoutedEventArgs e)
		{
			DialogResult = true;
		}
	}
}
