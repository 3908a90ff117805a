using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The staff with their rates, filtered by name, entity, department, function and active; a staff member is opened with the button or a double click.
    /// </summary>
    public partial class PersoneelstarievenView : UserControl
    {
        public PersoneelstarievenView()
        {
            InitializeComponent();
        }
    }
}
