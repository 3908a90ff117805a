using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The bundles of work codes and articles: new, open (button or double click) and delete.
    /// </summary>
    public partial class WerkcodebundelsView : UserControl
    {
        public WerkcodebundelsView()
        {
            InitializeComponent();
        }
    }
}
