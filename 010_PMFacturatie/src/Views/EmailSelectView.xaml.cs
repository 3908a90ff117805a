using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of EmailSelectViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class EmailSelectView : UserControl
    {
        public EmailSelectView()
        {
            InitializeComponent();
        }
    }
}
