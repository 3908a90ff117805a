using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing a rate code: a search text, active or not, and the rate codes; OK or a double click takes the current one.
    /// </summary>
    public partial class TariefcodeSelectView : UserControl
    {
        public TariefcodeSelectView()
        {
            InitializeComponent();
        }
    }
}
