using System.Linq;
using System.Windows.Controls;
using UserInterface.ViewModels;

namespace UserInterface.Views
{
    public partial class MailcodeExportView : UserControl
    {
        public MailcodeExportView()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The screen lists the contacts with the mail codes selected in the list.
        /// </summary>
        private void OnSelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (DataContext is MailcodeExportViewModel viewModel)
            {
                viewModel.SelectedMailcodes = mailcodes.SelectedItems.Cast<object>().ToList();
            }
        }
    }
}
