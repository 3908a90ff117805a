using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of ArtikeleenhedenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class ArtikeleenhedenView : UserControl
    {
        public ArtikeleenhedenView()
        {
            InitializeComponent();
        }
    }
}
