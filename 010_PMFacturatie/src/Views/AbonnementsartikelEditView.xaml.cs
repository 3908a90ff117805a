using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementsartikelEditViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementsartikelEditView : UserControl
    {
        public AbonnementsartikelEditView()
        {
            InitializeComponent();
        }
    }
}
