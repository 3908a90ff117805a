using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of CreateAbonnementLosseFactuurViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class CreateAbonnementLosseFactuurView : UserControl
    {
        public CreateAbonnementLosseFactuurView()
        {
            InitializeComponent();
        }
    }
}
