using System.Linq;
using System.Windows.Controls;
using UserInterface.ViewModels;

namespace UserInterface.Views
{
    public partial class MailcodesView : UserControl
    {
        public MailcodesView()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The screen links or unlinks the contacts selected in the list.
        /// </summary>
        private void OnSelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (DataContext is MailcodesViewModel viewModel)
            {
                viewModel.SelectedContactpersonen = contactpersonen.SelectedItems.Cast<object>().ToList();
            }
        }
    }
}
