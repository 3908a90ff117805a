using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of ContinueerFactuurafsprakenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class ContinueerFactuurafsprakenView : UserControl
    {
        public ContinueerFactuurafsprakenView()
        {
            InitializeComponent();
        }
    }
}
