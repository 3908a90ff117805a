using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementView : UserControl
    {
        public AbonnementView()
        {
            InitializeComponent();
        }
    }
}
