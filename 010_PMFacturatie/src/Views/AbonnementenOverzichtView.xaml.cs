using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementenOverzichtViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementenOverzichtView : UserControl
    {
        public AbonnementenOverzichtView()
        {
            InitializeComponent();
        }
    }
}
