using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AfdelingSelectViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AfdelingSelectView : UserControl
    {
        public AfdelingSelectView()
        {
            InitializeComponent();
        }
    }
}
