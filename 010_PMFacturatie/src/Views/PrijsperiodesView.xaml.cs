using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The price periods, newest first: new (from a copy of another), open (button or double click) and delete.
    /// </summary>
    public partial class PrijsperiodesView : UserControl
    {
        public PrijsperiodesView()
        {
            InitializeComponent();
        }
    }
}
