using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing a staff member: a search text, active or not, and the staff; OK or a double click takes the current one.
    /// </summary>
    public partial class PersoneelslidSelectView : UserControl
    {
        public PersoneelslidSelectView()
        {
            InitializeComponent();
        }
    }
}
