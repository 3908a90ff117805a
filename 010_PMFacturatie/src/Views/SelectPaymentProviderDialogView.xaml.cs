using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing a payment provider; OK or a double click takes the current one.
    /// </summary>
    public partial class SelectPaymentProviderDialogView : UserControl
    {
        public SelectPaymentProviderDialogView()
        {
            InitializeComponent();
        }
    }
}
