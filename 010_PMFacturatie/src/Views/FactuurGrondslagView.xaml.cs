using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The registrations an invoice is based on.
    /// </summary>
    public partial class FactuurGrondslagView : UserControl
    {
        public FactuurGrondslagView()
        {
            InitializeComponent();
        }
    }
}
