using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of EmailsjabloonSelectViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class EmailsjabloonSelectView : UserControl
    {
        public EmailsjabloonSelectView()
        {
            InitializeComponent();
        }
    }
}
