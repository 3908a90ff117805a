using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementsartikelSelectViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementsartikelSelectView : UserControl
    {
        public AbonnementsartikelSelectView()
        {
            InitializeComponent();
        }
    }
}
