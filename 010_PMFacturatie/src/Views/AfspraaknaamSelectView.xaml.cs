using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AfspraaknaamSelectViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AfspraaknaamSelectView : UserControl
    {
        public AfspraaknaamSelectView()
        {
            InitializeComponent();
        }
    }
}
