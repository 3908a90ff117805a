using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of AbonnementbundelSelectViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class AbonnementbundelSelectView : UserControl
    {
        public AbonnementbundelSelectView()
        {
            InitializeComponent();
        }
    }
}
