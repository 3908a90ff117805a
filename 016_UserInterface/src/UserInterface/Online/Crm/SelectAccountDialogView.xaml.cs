/*
 * Code-behind for a WPF user control that only loads its XAML markup when constructed.
 */
using System.Windows.Controls;
using System.Windows.Controls.Primitives;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Interaction logic for SelectAccountDialogView.xaml
    /// </summary>
    public partial class SelectAccountDialogView : UserControl
    {
        public SelectAccountDialogView()
        {
            // Builds the XAML-declared elements; named element fields stay null until this runs.
            InitializeComponent();
        }
    }
}
