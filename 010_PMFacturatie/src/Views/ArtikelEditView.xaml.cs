using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The screen of ArtikelEditViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class ArtikelEditView : UserControl
    {
        public ArtikelEditView()
        {
            InitializeComponent();
        }
    }
}
