using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of ArtikelMultiSelectViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class ArtikelMultiSelectView : UserControl
    {
        public ArtikelMultiSelectView()
        {
            InitializeComponent();
        }
    }
}
