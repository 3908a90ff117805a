using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The rate codes: new, open (button or double click) and delete.
    /// </summary>
    public partial class TariefcodesView : UserControl
    {
        public TariefcodesView()
        {
            InitializeComponent();
        }
    }
}
