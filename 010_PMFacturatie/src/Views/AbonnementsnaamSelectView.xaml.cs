using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementsnaamSelectViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementsnaamSelectView : UserControl
    {
        public AbonnementsnaamSelectView()
        {
            InitializeComponent();
        }
    }
}
