using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing a bundle: a search text, the bundles and the work codes or articles of the current one; OK or a double click takes it.
    /// </summary>
    public partial class WerkcodebundelSelectView : UserControl
    {
        public WerkcodebundelSelectView()
        {
            InitializeComponent();
        }
    }
}
