using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AfspraakfactuurinstellingenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AfspraakfactuurinstellingenView : UserControl
    {
        public AfspraakfactuurinstellingenView()
        {
            InitializeComponent();
        }
    }
}
