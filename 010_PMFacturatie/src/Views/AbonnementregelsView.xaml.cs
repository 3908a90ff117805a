using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementregelsViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementregelsView : UserControl
    {
        public AbonnementregelsView()
        {
            InitializeComponent();
        }
    }
}
