using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementregelEditViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementregelEditView : UserControl
    {
        public AbonnementregelEditView()
        {
            InitializeComponent();
        }
    }
}
