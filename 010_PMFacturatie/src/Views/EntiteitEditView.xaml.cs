using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of EntiteitEditViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class EntiteitEditView : UserControl
    {
        public EntiteitEditView()
        {
            InitializeComponent();
        }
    }
}
