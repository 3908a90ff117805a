using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of FacturatieDetailsViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class FacturatieDetailsView : UserControl
    {
        public FacturatieDetailsView()
        {
            InitializeComponent();
        }
    }
}
