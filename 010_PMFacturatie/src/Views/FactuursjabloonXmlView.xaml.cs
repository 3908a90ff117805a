/*
 * Once the control has loaded, shows the Factuursjabloon's data string as the content of its web
 * browser control.
 */
using PM_Facturatie.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    public partial class FactuursjabloonXmlView : UserControl
    {
        public FactuursjabloonXmlView()
        {
            InitializeComponent();

            Loaded += (s, e) =>
            {
                FactuursjabloonXmlViewModel viewModel = DataContext as FactuursjabloonXmlViewModel;

                // The browser is only given content when both the Factuursjabloon and its data
                // string are present; otherwise it stays empty.
                if (viewModel.Factuursjabloon != null && viewModel.Factuursjabloon.FactuursjabloonData.Data != null)
                {
                    ctrlWebBrowser.NavigateToString(viewModel.Factuursjabloon.FactuursjabloonData.Data);
                }
            };
        }
    }
}
