using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementbundelEditViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementbundelEditView : UserControl
    {
        public AbonnementbundelEditView()
        {
            InitializeComponent();
        }
    }
}
