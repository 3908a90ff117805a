using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// A price period: its start date, the hourly rate of each rate code and the price of each article (ticked ones have one; an article can get a second price); previous and next walk the list it came from.
    /// </summary>
    public partial class PrijsperiodeEditView : UserControl
    {
        public PrijsperiodeEditView()
        {
            InitializeComponent();
        }
    }
}
