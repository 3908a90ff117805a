/*
 * Loads the XAML layout, then creates a new view model and sets it as the data context that the
 * control's bindings read.
 */
using System.Windows;
using System.Windows.Controls;
using BRANODEX.SBRManager.ViewModels;
using BRANODEX.Services;

namespace BRANODEX.SBRManager.UserControls
{
    /// <summary>
    /// Interaction logic for BerichtenLijst.xaml
    /// </summary>
    public partial class BerichtenLijst : UserControl
    {

        public BerichtenLijstViewModel vm;
        public BerichtenLijst()
        {
            InitializeComponent();
            vm = new BerichtenLijstViewModel();
            // Set after InitializeComponent, so bindings resolve against this instance.
            this.DataContext = vm;
        }
    }
}
