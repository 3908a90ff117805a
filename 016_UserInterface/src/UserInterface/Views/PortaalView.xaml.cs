using System.Windows.Controls;

namespace UserInterface.Views
{
    /// <summary>
    /// The portal: counts, birthdays and leave of the staff.
    /// </summary>
    public partial class PortaalView : UserControl
    {
        public PortaalView()
        {
            InitializeComponent();
        }
    }
}
