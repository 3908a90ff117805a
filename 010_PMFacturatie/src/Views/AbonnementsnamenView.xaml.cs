using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementsnamenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementsnamenView : UserControl
    {
        public AbonnementsnamenView()
        {
            InitializeComponent();
        }
    }
}
