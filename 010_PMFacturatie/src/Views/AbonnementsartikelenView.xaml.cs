using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementsartikelenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementsartikelenView : UserControl
    {
        public AbonnementsartikelenView()
        {
            InitializeComponent();
        }
    }
}
