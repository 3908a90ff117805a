using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementsindexatieDetailsViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementsindexatieDetailsView : UserControl
    {
        public AbonnementsindexatieDetailsView()
        {
            InitializeComponent();
        }
    }
}
