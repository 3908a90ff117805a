using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of CreateAbonnementsfacturenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class CreateAbonnementsfacturenView : UserControl
    {
        public CreateAbonnementsfacturenView()
        {
            InitializeComponent();
        }
    }
}
