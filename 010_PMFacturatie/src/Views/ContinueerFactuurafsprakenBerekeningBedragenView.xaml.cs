using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of ContinueerFactuurafsprakenBerekeningBedragenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class ContinueerFactuurafsprakenBerekeningBedragenView : UserControl
    {
        public ContinueerFactuurafsprakenBerekeningBedragenView()
        {
            InitializeComponent();
        }
    }
}
