using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of EntiteitSelectViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class EntiteitSelectView : UserControl
    {
        public EntiteitSelectView()
        {
            InitializeComponent();
        }
    }
}
