/*
 * Code-behind for a user control whose constructor only loads its XAML-defined layout, with no
 * further behaviour.
 */
using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Interaction logic for FactuurafspraakView.xaml
    /// </summary>
    public partial class FactuurafspraakView : UserControl
    {
        #region Constructors

        public FactuurafspraakView()
        {
            InitializeComponent();
        }

        #endregion // Constructors
    }
}
