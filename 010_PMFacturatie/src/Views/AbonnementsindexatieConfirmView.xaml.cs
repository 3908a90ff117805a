using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementsindexatieConfirmViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementsindexatieConfirmView : UserControl
    {
        public AbonnementsindexatieConfirmView()
        {
            InitializeComponent();
        }
    }
}
