using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AfspraaknamenViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AfspraaknamenView : UserControl
    {
        public AfspraaknamenView()
        {
            InitializeComponent();
        }
    }
}
