using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of ContactpersoonSelectViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class ContactpersoonSelectView : UserControl
    {
        public ContactpersoonSelectView()
        {
            InitializeComponent();
        }
    }
}
