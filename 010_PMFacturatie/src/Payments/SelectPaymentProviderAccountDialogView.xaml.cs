using System.Windows.Controls;

namespace PM_Facturatie.Payments
{
    /// <summary>
    /// The screen of SelectPaymentProviderAccountDialogViewModel; App.xaml shows it for that view model.
    /// </summary>
    public partial class SelectPaymentProviderAccountDialogView : UserControl
    {
        public SelectPaymentProviderAccountDialogView()
        {
            InitializeComponent();
        }
    }
}
