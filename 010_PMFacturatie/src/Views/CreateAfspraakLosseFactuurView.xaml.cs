using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of CreateAfspraakLosseFactuurViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class CreateAfspraakLosseFactuurView : UserControl
    {
        public CreateAfspraakLosseFactuurView()
        {
            InitializeComponent();
        }
    }
}
