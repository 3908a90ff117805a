using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of FacturerenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class FacturerenView : UserControl
    {
        public FacturerenView()
        {
            InitializeComponent();
        }
    }
}
