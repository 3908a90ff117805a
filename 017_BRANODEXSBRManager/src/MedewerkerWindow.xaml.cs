/*
 * Shows a dialog for editing a medewerker, backed by MedewerkerWindowViewModel. The view model is
 * built either from a company number or from a persoonID plus company number, and both
 * constructors then call Init. Init binds the view model and turns its BewaarEvent and
 * AnnuleerEvent into a DialogResult of true or false before the window closes. Clearing the four
 * "on all authorisations" checkboxes is bracketed by a view-model flag.
 */
using BRANODEX.SBRManager.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace BRANODEX.SBRManager
{
    public partial class MedewerkerWindow : Window
    {
        private MedewerkerWindowViewModel vm;

        public MedewerkerWindow(string Bedrijfsnummer, bool isIntermediair)
        {
            vm = new MedewerkerWindowViewModel(Bedrijfsnummer, isIntermediair);
            Init();
        }
        public MedewerkerWindow(int persoonID, bool isIntermediair, string bedrijfsNummer)
        {
            vm = new MedewerkerWindowViewModel(persoonID, isIntermediair, bedrijfsNummer);
            Init();
        }
        private void Init()
        {
            InitializeComponent();
            // DataContext is set after InitializeComponent, so the XAML bindings resolve against
            // the view model that was built in the constructor.
            DataContext = vm;
            vm.BewaarEvent += vm_BewaarEvent;
            vm.AnnuleerEvent += vm_AnnuleerEvent;
        }
        private void unsetMaskerCheckBoxes(object sender, SelectionChangedEventArgs e)
        {
            // The flag stays true only while the four IsChecked assignments run, so any view-model
            // logic that reacts to those changes sees it set; it is cleared again afterwards.
            vm.doNotSetFiatOnAllAutorisations = true;
            this.chkFiatOnAllAuthorisations.IsChecked = false;
            this.chkZendOnAllAuthorisations.IsChecked = false;
            this.chkZienOnAllAuthorisations.IsChecked = false;
            this.chkMaakOnAllAuthorisations.IsChecked = false;
            vm.doNotSetFiatOnAllAutorisations = false;
        }

        void vm_AnnuleerEvent(object sender, MedewerkerWindowViewModel.AnnuleerEventArgs e)
        {
            // A caller that opened the dialog with ShowDialog gets false back when the view model
            // reports a cancel.
            this.DialogResult = false;
            Close();
        }

        void vm_BewaarEvent(object sender, MedewerkerWindowViewModel.BewaarEventArgs e)
        {
            this.DialogResult = true;
            Close();
        }

        private void DataGrid_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
        }
}
}
