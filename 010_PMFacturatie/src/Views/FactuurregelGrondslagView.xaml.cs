using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The registrations an invoice line is based on.
    /// </summary>
    public partial class FactuurregelGrondslagView : UserControl
    {
        public FactuurregelGrondslagView()
        {
            InitializeComponent();
        }
    }
}
