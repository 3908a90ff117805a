using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of ArtikelenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class ArtikelenView : UserControl
    {
        public ArtikelenView()
        {
            InitializeComponent();
        }
    }
}
