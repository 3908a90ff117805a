using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementEditViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementEditView : UserControl
    {
        public AbonnementEditView()
        {
            InitializeComponent();
        }
    }
}
