using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The registrations of hours and articles, searched by period, relation, staff, codes, status and more; a registration's details open with the button or a double click; both lists can be printed.
    /// </summary>
    public partial class RegistratiesView : UserControl
    {
        public RegistratiesView()
        {
            InitializeComponent();
        }
    }
}
