using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of CreateAfspraakfacturenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class CreateAfspraakfacturenView : UserControl
    {
        public CreateAfspraakfacturenView()
        {
            InitializeComponent();
        }
    }
}
