using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementsartikelMultiSelectViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementsartikelMultiSelectView : UserControl
    {
        public AbonnementsartikelMultiSelectView()
        {
            InitializeComponent();
        }
    }
}
