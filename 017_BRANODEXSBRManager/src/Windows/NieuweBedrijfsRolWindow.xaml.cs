/*
 * Shows a dialog for a bedrijfsrol of a ServicePersoon through NieuweBedrijfsRolViewModel. The
 * second constructor builds the view model before Init, and its BewaarEvent and AnnuleerEvent then
 * close the dialog with DialogResult true or false. With the parameterless constructor,
 * DataContext is null, so the XAML bindings have no source.
 */
using System.Windows;
using BRANODEX.SBRManager.ViewModels;
using BRANODEX.SBR.Manager.Domain.SBRServices;

namespace BRANODEX.SBRManager.Windows
{
    /// <summary>
    /// Interaction logic for NieuweBedrijfsRolWindow.xaml
    /// </summary>
    public partial class NieuweBedrijfsRolWindow : Window
    {
        private NieuweBedrijfsRolViewModel vm;

        public NieuweBedrijfsRolWindow()
        { 
            Init();
        }
        public NieuweBedrijfsRolWindow(ServicePersoonBedrijfsRol servicePersoonBedrijfsRol, ServicePersoon persoon, BRANODEX.SBR.ServicePersoonBedrijfsRolType currentBedrijfsrolType = 0)
        {
            // The default currentBedrijfsrolType of 0 is the enum's zero value and is passed on
            // unchanged, as are the role and the person.
            vm = new NieuweBedrijfsRolViewModel(servicePersoonBedrijfsRol, persoon,currentBedrijfsrolType);
            Init();
        }

        /// <summary>
        /// Called by both constructors. With the parameterless one vm is still null here, so
        /// no events are subscribed.
        /// </summary>
        private void Init()
        {
            InitializeComponent();
            // DataContext is assigned even when vm is null, which clears any inherited data
            // context for this window.
            DataContext = vm;
            if (vm != null)
            {
                vm.AnnuleerEvent += vm_AnnuleerEvent;
                vm.BewaarEvent += vm_BewaarEvent;
            }
        }
       
        void vm_AnnuleerEvent(object sender, NieuweBedrijfsRolViewModel.AnnuleerEventArgs e)
        {
            this.DialogResult = false;
            Close();
        }
        void vm_BewaarEvent(object sender, NieuweBedrijfsRolViewModel.BewaarEventArgs e)
        {
            this.DialogResult = true;
            Close();
        }
    }
}
