using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of BtwTypeEditViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class BtwTypeEditView : UserControl
    {
        public BtwTypeEditView()
        {
            InitializeComponent();
        }
    }
}
