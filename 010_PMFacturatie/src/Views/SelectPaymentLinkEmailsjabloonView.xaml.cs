using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing an e-mail template with a payment link: a search text and the templates; OK or a double click takes the current one.
    /// </summary>
    public partial class SelectPaymentLinkEmailsjabloonView : UserControl
    {
        public SelectPaymentLinkEmailsjabloonView()
        {
            InitializeComponent();
        }
    }
}
