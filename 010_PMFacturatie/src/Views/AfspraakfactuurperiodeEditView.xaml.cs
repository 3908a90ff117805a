using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AfspraakfactuurperiodeEditViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AfspraakfactuurperiodeEditView : UserControl
    {
        public AfspraakfactuurperiodeEditView()
        {
            InitializeComponent();
        }
    }
}
