using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// A staff member's rate codes per period; previous and next walk the list it came from.
    /// </summary>
    public partial class PersoneelEditView : UserControl
    {
        public PersoneelEditView()
        {
            InitializeComponent();
        }
    }
}
