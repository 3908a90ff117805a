using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The invoice settings of each client, filtered by relation and entity.
    /// </summary>
    public partial class KlantinstellingenView : UserControl
    {
        public KlantinstellingenView()
        {
            InitializeComponent();
        }
    }
}
