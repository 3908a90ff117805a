using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using System;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// ViewModel for the Abonnementsartikel MultiSelect Dialog
    /// </summary>
    public class AbonnementsartikelMultiSelectViewModel : DialogViewModel
    {
        private WerkcodeSelectionType selectionType;
        private Abonnementsartikel artikel;
        private Abonnementsartikel eindArtikel;
        private Abonnementbundel bundel;

        /// <summary>
        /// Gets or sets the type of artikel selection 
        /// </summary>
        public WerkcodeSelectionType SelectionType
        {
            get { return selectionType; }
            set
            {
                // The setter runs SetControlState before raising its own change, so fields that no
                // longer apply are already cleared when the view reacts.
                selectionType = value;
                SetControlState();
                RaisePropertyChanged(nameof(SelectionType));
            }
        }

        /// <summary>
        /// Gets a value indicating whether the single artikel or the range elements are editable
        /// </summary>
        public bool IsSingleOrRangeEnabled
        {
            get { return SelectionType == WerkcodeSelectionType.Single || SelectionType == WerkcodeSelectionType.Range; }
        }

        /// <summary>
        /// Gets or sets the first artikel in the range of values
        /// </summary>
        public Abonnementsartikel Artikel
        {
            get { return artikel; }
            set
            {
                artikel = value;
                RaisePropertyChanged(nameof(Artikel));
            }
        }

        /// <summary>
        /// Gets or sets the last eindArtikel in the range of values
        /// </summary>
        public Abonnementsartikel EindArtikel
        {
            get { return eindArtikel; }
            set
            {
                eindArtikel = value;
                RaisePropertyChanged(nameof(EindArtikel));
            }
        }

        /// <summary>
        /// Gets or sets the selected bundel
        /// </summary>
        public Abonnementbundel Bundel
        {
            get { return bundel; }
            set
            {
                bundel = value;
                RaisePropertyChanged(nameof(Bundel));
            }
        }

        /// <summary>
        /// Gets the command to select an abonnementsartikel
        /// </summary>
        public ICommand SelectArtikelCommand { get; private set; }

        /// <summary>
        /// Gets the command to clear an abonnementsartikel
        /// </summary>
        public ICommand ClearArtikelCommand { get; private set; }

        /// <summary>
        /// Gets the command to select an abonnementsartikel
        /// </summary>
        public ICommand SelectEindArtikelCommand { get; private set; }

        /// <summary>
        /// Gets the command to clear an abonnementsartikel
        /// </summary>
        public ICommand ClearEindArtikelCommand { get; private set; }

        /// <summary>
        /// Gets the command to select a bundel
        /// </summary>
        public ICommand SelectBundelCommand { get; private set; }

        /// <summary>
        /// Gets the command to clear a bundel
        /// </summary>
        public ICommand ClearBundelCommand { get; private set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="AbonnementsartikelMultiSelectViewModel"/> class
        /// </summary>
        public AbonnementsartikelMultiSelectViewModel()
        {
            WindowTitle = "Selecteer artikel(-en)";

            IsReadOnly = true;

            InitialWidth = 600;
            InitialHeight = 300;

            Image = "pack://application:,,,/PM.Images;component/Dark/Search48.png";

            // The constructor sets Single through the property, so SetControlState runs once and
            // the dialog opens with a consistent state.
            SelectionType = WerkcodeSelectionType.Single;
        }

        /// <summary>
        /// Creates all the commands for the ViewModel
        /// </summary>
        protected override void CreateCommands()
        {
            // The select commands have no CanExecute, so they stay available even when the
            // selection type does not use their field.
            SelectArtikelCommand = new RelayCommand(param => SelectArtikel());
            ClearArtikelCommand = new RelayCommand(param => Artikel = null, param => Artikel != null);
            SelectEindArtikelCommand = new RelayCommand(param => SelectEindArtikel());
            ClearEindArtikelCommand = new RelayCommand(param => EindArtikel = null, param => EindArtikel != null);
            SelectBundelCommand = new RelayCommand(param => SelectBundel());
            ClearBundelCommand = new RelayCommand(param => Bundel = null, param => Bundel != null);

            base.CreateCommands();
        }

        /// <summary>
        /// Allows an abonnementsartikel to be chosen
        /// </summary>
        private void SelectArtikel()
        {
            AbonnementsartikelSelectViewModel dialogViewModel = new AbonnementsartikelSelectViewModel();
            // Artikel is only replaced when the user confirms the inner dialog; cancelling leaves
            // the current value untouched.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as AbonnementsartikelSelectViewModel;
                Artikel = dialogViewModel.CurrentArtikel;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Allows the last abonnementsartikel of the range to be chosen
        /// </summary>
        private void SelectEindArtikel()
        {
            AbonnementsartikelSelectViewModel dialogViewModel = new AbonnementsartikelSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as AbonnementsartikelSelectViewModel;
                EindArtikel = dialogViewModel.CurrentArtikel;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Allows a bundel to be chosen
        /// </summary>
        private void SelectBundel()
        {
            AbonnementbundelSelectViewModel dialogViewModel = new AbonnementbundelSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as AbonnementbundelSelectViewModel;
                Bundel = dialogViewModel.CurrentBundel;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Sets the state of the controls managed in this class
        /// </summary>
        private void SetControlState()
        {
            // Single and Range both use Artikel as their first field, so it is cleared only when
            // neither is chosen.
            if (SelectionType != WerkcodeSelectionType.Single && SelectionType != WerkcodeSelectionType.Range)
            {
                Artikel = null;
            }

            // EindArtikel only takes part in a Range, so it is cleared for every other type.
            if (SelectionType != WerkcodeSelectionType.Range)
            {
                EindArtikel = null;
            }

            if (SelectionType != WerkcodeSelectionType.Bundel)
            {
                Bundel = null;
            }

            // IsSingleOrRangeEnabled has no setter of its own, so its change must be raised here
            // whenever the type changes.
            RaisePropertyChanged(nameof(IsSingleOrRangeEnabled));
        }

        /// <summary>
        /// Checks if confirm command can execute
        /// </summary>
        /// <returns>True if confirm command can execute, otherwise false</returns>
        protected override bool CanConfirm()
        {
            // Each type needs its own fields: Single needs Artikel, Range needs both ends, Bundel
            // needs a bundel, and All needs nothing. The order of the range ends is not checked
            // here.
            return
                SelectionType == WerkcodeSelectionType.Single && Artikel != null ||
                SelectionType == WerkcodeSelectionType.Range && Artikel != null && EindArtikel != null ||
                SelectionType == WerkcodeSelectionType.Bundel && Bundel != null ||
                SelectionType == WerkcodeSelectionType.All;
        }
    }
}
