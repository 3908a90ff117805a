using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementregelCreateViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementregelCreateView : UserControl
    {
        public AbonnementregelCreateView()
        {
            InitializeComponent();
        }
    }
}
