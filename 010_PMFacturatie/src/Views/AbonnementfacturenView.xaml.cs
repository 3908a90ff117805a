using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementfacturenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementfacturenView : UserControl
    {
        public AbonnementfacturenView()
        {
            InitializeComponent();
        }
    }
}
