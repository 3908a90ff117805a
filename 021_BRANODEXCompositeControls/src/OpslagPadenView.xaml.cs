/*
 * Window that creates its own OpslagPadenViewModel, makes it the DataContext and subscribes to its
 * cancel and save events. It also passes itself to the view model through the model's window
 * field, and a cancel from the model closes the window.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Interop;

namespace BRANODEX.CompositeControls
{
    /// <summary>
    /// Interaction logic for OpslagPadenView.xaml
    /// </summary>
    public partial class OpslagPadenView : Window
    {

        public OpslagPadenViewModel vm;

        public OpslagPadenView()
        {
            InitializeComponent();

            this.vm = new OpslagPadenViewModel();
            this.DataContext = this.vm;

            this.vm.AnnuleerEvent += new OpslagPadenViewModel.AnnuleerEventHandler(vm_AnnuleerEvent);
            this.vm.BewaarEvent += new OpslagPadenViewModel.BewaarEventHandler(vm_BewaarEvent);

            // The view model receives the window only after the event handlers are attached.
            this.vm.window = this;
        }

        void vm_BewaarEvent(object sender, OpslagPadenViewModel.BewaarEventArgs e)
        {
            
        }

        void vm_AnnuleerEvent(object sender, OpslagPadenViewModel.AnnuleerEventArgs e)
        {
            //Annuleer
            Close();
        }
    }
}
