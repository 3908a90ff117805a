using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// A rate code with its hourly rate per price period (ticked periods have one); previous and next walk the list it came from.
    /// </summary>
    public partial class TariefcodeEditView : UserControl
    {
        public TariefcodeEditView()
        {
            InitializeComponent();
        }
    }
}
