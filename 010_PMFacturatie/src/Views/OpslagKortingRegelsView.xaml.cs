/*
 * Code-behind for a user control whose constructor only loads the layout defined in its XAML and
 * adds no behaviour.
 */
using System.Windows;
using System.Windows.Controls;
using BRANODEX.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Interaction logic for OpslagKortingRegelsView.xaml
    /// </summary>
    public partial class OpslagKortingRegelsView : UserControl
    {
        #region Constructors

        public OpslagKortingRegelsView()
        {
            InitializeComponent();
        }

        #endregion // Constructors
    }
}
