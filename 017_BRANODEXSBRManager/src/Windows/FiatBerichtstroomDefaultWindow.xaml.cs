/*
 * Shows a dialog for editing a ServiceFiatBerichtstroomDefault through
 * FiatBerichtStroomDefaultViewModel, with isNieuw passed straight on. The view model gets a
 * reference to this window, and its SaveEvent and AnnuleerEvent close the dialog with DialogResult
 * true or false.
 */
using System;
using System.Windows;
using BRANODEX.SBRManager.ViewModels;
using BRANODEX.SBR.Manager.Domain.SBRServices;


namespace BRANODEX.SBRManager.Windows
{
    /// <summary>
    /// Interaction logic for FiatBerichtstroomDefaultWindow.xaml
    /// </summary>
    public partial class FiatBerichtstroomDefaultWindow : Window
    {
        private FiatBerichtStroomDefaultViewModel vm;

        public FiatBerichtstroomDefaultWindow(ServiceFiatBerichtstroomDefault FiatBerichtstroomDefault, Boolean isNieuw)
        {
            // The view model is created before InitializeComponent, so it already exists when Init
            // assigns DataContext.
            vm = new FiatBerichtStroomDefaultViewModel(FiatBerichtstroomDefault, isNieuw);
            InitializeComponent();
            Init();
        }

        private void Init()
        {
            DataContext = vm;
            // This gives the view model direct access to the window it is shown in.
            vm.window = this;
            vm.SaveEvent += vm_SaveEvent;
            vm.AnnuleerEvent += vm_AnnuleerEvent;
        }

        void vm_AnnuleerEvent(object sender, FiatBerichtStroomDefaultViewModel.AnnuleerEventArgs e)
        {
            this.DialogResult = false;
            Close();
        }

        void vm_SaveEvent(object sender, FiatBerichtStroomDefaultViewModel.SaveEventArgs e)
        {
            this.DialogResult = true;
            Close();
        }
    }
}
