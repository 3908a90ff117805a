using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// A bundle: its name, its work codes and its articles (added through the multiple selection, the ticked ones deleted); previous and next walk the list it came from.
    /// </summary>
    public partial class WerkcodebundelEditView : UserControl
    {
        public WerkcodebundelEditView()
        {
            InitializeComponent();
        }
    }
}
