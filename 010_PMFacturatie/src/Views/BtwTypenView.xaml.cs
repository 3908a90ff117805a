using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of BtwTypenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class BtwTypenView : UserControl
    {
        public BtwTypenView()
        {
            InitializeComponent();
        }
    }
}
