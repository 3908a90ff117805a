using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The work in progress per client: registered, open, invoiced and written-off amounts of hours and of agreements, searched by the filters.
    /// </summary>
    public partial class OnderhandenWerkView : UserControl
    {
        public OnderhandenWerkView()
        {
            InitializeComponent();
        }
    }
}
