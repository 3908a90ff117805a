/*
 * Code-behind for a user control whose constructor only loads its XAML-defined layout and adds no
 * logic or event handling.
 */
using System.Windows;
using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Interaction logic for FactuurafspraakSummaryView.xaml
    /// </summary>
    public partial class FactuurafspraakSummaryView : UserControl
    {
        #region Constructors

        public FactuurafspraakSummaryView()
        {
            InitializeComponent();
        }

        #endregion // Constructors
    }
}
