using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementbundelsViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementbundelsView : UserControl
    {
        public AbonnementbundelsView()
        {
            InitializeComponent();
        }
    }
}
