/*
 * Code-behind for a user control whose constructor only loads the layout defined in its XAML and
 * adds no behaviour.
 */
using System.Windows;
using System.Windows.Controls;
using BRANODEX;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Interaction logic for SpecificatieregelsView.xaml
    /// </summary>
    public partial class SpecificatieregelsView : UserControl
    {
        #region Constructors

        public SpecificatieregelsView()
        {
            InitializeComponent();
        }

        #endregion // Constructors
    }
}
