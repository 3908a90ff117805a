using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing the Outlook account that sends the invoices; OK or a double click takes the current one.
    /// </summary>
    public partial class OutlookAccountSelectView : UserControl
    {
        public OutlookAccountSelectView()
        {
            InitializeComponent();
        }
    }
}
