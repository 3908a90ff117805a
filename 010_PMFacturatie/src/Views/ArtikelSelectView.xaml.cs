using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of ArtikelSelectViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class ArtikelSelectView : UserControl
    {
        public ArtikelSelectView()
        {
            InitializeComponent();
        }
    }
}
