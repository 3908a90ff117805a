using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The work codes, filtered by search text, group, kind, direct or indirect and status; a work code is opened with the button or a double click.
    /// </summary>
    public partial class WerkcodesView : UserControl
    {
        public WerkcodesView()
        {
            InitializeComponent();
        }
    }
}
