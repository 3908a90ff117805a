using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of BtwCodesViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class BtwCodesView : UserControl
    {
        public BtwCodesView()
        {
            InitializeComponent();
        }
    }
}
