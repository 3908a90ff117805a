using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of EmailsjablonenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class EmailsjablonenView : UserControl
    {
        public EmailsjablonenView()
        {
            InitializeComponent();
        }
    }
}
