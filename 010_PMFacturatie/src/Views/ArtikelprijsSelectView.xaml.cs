using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of ArtikelprijsSelectViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class ArtikelprijsSelectView : UserControl
    {
        public ArtikelprijsSelectView()
        {
            InitializeComponent();
        }
    }
}
