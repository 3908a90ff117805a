using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of BtwCodeEditViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class BtwCodeEditView : UserControl
    {
        public BtwCodeEditView()
        {
            InitializeComponent();
        }
    }
}
