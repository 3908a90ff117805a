using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing a work code of the work-code group; OK or a double click takes the current one.
    /// </summary>
    public partial class SubwerkcodeSelectView : UserControl
    {
        public SubwerkcodeSelectView()
        {
            InitializeComponent();
        }
    }
}
