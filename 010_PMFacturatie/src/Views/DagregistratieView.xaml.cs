/*
 * Code-behind for a user control whose constructor only loads the layout defined in its XAML and
 * adds no behaviour of its own.
 */
using System.Windows;
using System.Windows.Controls;
using PM_Facturatie.ViewModels;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Interaction logic for DagregistratieView.xaml
    /// </summary>
    public partial class DagregistratieView : UserControl
    {
        #region Constructors

        public DagregistratieView()
        {
            InitializeComponent();
        }

        #endregion // Constructors
    }
}
