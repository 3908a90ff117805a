using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing a payment provider account; OK or a double click takes the current one.
    /// </summary>
    public partial class SelectPaymentProviderAccountDialogView : UserControl
    {
        public SelectPaymentProviderAccountDialogView()
        {
            InitializeComponent();
        }
    }
}
