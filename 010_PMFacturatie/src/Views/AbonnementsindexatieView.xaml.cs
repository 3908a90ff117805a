using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementsindexatieViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementsindexatieView : UserControl
    {
        public AbonnementsindexatieView()
        {
            InitializeComponent();
        }
    }
}
