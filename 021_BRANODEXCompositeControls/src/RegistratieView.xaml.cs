/*
 * User control that creates its own RegistratieViewModel and forwards the document id and file
 * name to it. Checking the incoming or outgoing post box selects the matching tab. The relation
 * drop-down is driven by the model's ToggleIsDown flag. Entering the relation button opens it, and
 * it closes when the pointer leaves the list, or leaves the button after having been in the list.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media.Animation;

namespace BRANODEX.CompositeControls
{
    /// <summary>
    /// Interaction logic for RegistratieView.xaml
    /// </summary>
    public partial class RegistratieView : UserControl
    {
        /// <summary>
        /// Records whether the pointer has entered the list since the drop-down was last opened.
        /// </summary>
        private bool WasInList = false;

        private RegistratieViewModel vm
        {
            get { return (DataContext as RegistratieViewModel); }
        }


        /// <summary>
        /// Unlike vm, these casts throw if DataContext has been replaced by another type.
        /// </summary>
        public int docID
        {
            get { return ((RegistratieViewModel)DataContext).DocumentId; }
            set { ((RegistratieViewModel)DataContext).DocumentId = value; }
        }

        public string Bestand
        {
            get { return ((RegistratieViewModel)DataContext).Bestand; }
            set { ((RegistratieViewModel)DataContext).Bestand = value; }
        }


        public RegistratieView()
        {
            InitializeComponent();

            DataContext = new RegistratieViewModel();
        }

        private void chkPostIn_Checked(object sender, RoutedEventArgs e)
        {
            tabOntvangen.IsSelected = true;
        }

        private void chkPostUit_Checked(object sender, RoutedEventArgs e)
        {
            tabVerzonden.IsSelected = true;
        }

        private void RelatieButtonText_MouseEnter(object sender, MouseEventArgs e)
        {
            // No document, a read-only relation or an already open drop-down leaves the state
            // unchanged.
            if (vm.CurrentDocument == null) return;

            if (vm.IsRelatieReadonly == true) return;
            
            if (vm.ToggleIsDown == true) return;

            // Reset so the pointer can leave the button and move into the list without the
            // drop-down closing at once.
            WasInList = false;
            vm.ToggleIsDown = true;
        }

        private void ListBox_MouseLeave(object sender, MouseEventArgs e)
        {
            vm.ToggleIsDown = false;
        }

        private void ListBox_MouseEnter(object sender, MouseEventArgs e)
        {
            WasInList = true;
        }

        private void RelatieButtonText_MouseLeave(object sender, MouseEventArgs e)
        {
            if (vm.ToggleIsDown == false) return;

            // Pointer path button → list → button → away closes it here, while button → away alone
            // keeps it open until the list's MouseLeave.
            if (WasInList == true)
            {
                vm.ToggleIsDown = false;
            }
        }
    }
}
