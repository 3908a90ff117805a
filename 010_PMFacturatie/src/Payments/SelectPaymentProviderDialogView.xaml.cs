using System.Windows.Controls;

namespace PM_Facturatie.Payments
{
    /// <summary>
    /// The screen of SelectPaymentProviderDialogViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class SelectPaymentProviderDialogView : UserControl
    {
        public SelectPaymentProviderDialogView()
        {
            InitializeComponent();
        }
    }
}
