using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of FacturenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class FacturenView : UserControl
    {
        public FacturenView()
        {
            InitializeComponent();
        }
    }
}
