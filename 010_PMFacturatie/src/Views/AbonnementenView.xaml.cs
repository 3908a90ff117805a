using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementenView : UserControl
    {
        public AbonnementenView()
        {
            InitializeComponent();
        }
    }
}
