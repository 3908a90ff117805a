/*
 * Drives a dialog for choosing work codes in one of several modes: a single code, a start-and-end
 * range, a bundle, or everything. The abstract base holds the supported modes as flags, the
 * current mode, the chosen bundle and the bundle commands. The concrete class adds the start and
 * end codes and their commands. Setting SelectionType calls SetControlState, which clears every
 * value the new mode does not use, and CanConfirm then checks that the mode's required values are
 * filled in. Each Select command opens a nested selection dialog through WindowService and copies
 * the item chosen there when that dialog raises DialogConfirmed.
 */
namespace PM_Facturatie.ViewModels
{
    using System;
    using System.Windows.Input;
    using BRANODEX;
    using BRANODEX.Facturatie.Domain;
    using BRANODEX.CompositeControls;
    using PM_Facturatie.MVVM;

    #region Abstract base class

    public abstract class WerkcodeMultiSelectViewModelBase : DialogViewModel
    {
        #region Fields

        /// <summary>
        /// Only forwarded to WerkcodebundelSelectViewModel when a bundle is picked. The concrete
        /// class passes false.
        /// </summary>
        bool isArtikel;

        /// <summary>
        /// Fixed at construction. Each Has…SelectionSupport property tests whether all bits of one
        /// mode are present in it.
        /// </summary>
        WerkcodeSelectionType supportedSelectionTypes;

        WerkcodeSelectionType selectionType;

        Werkcodebundel bundel;

        #endregion

        #region Properties

        public bool HasSingleSelectionSupport
        {
            get { return (supportedSelectionTypes & WerkcodeSelectionType.Single) == WerkcodeSelectionType.Single; }
        }

        public bool HasRangeSelectionSupport
        {
            get { return (supportedSelectionTypes & WerkcodeSelectionType.Range) == WerkcodeSelectionType.Range; }
        }

        public bool HasBundelSelectionSupport
        {
            get { return (supportedSelectionTypes & WerkcodeSelectionType.Bundel) == WerkcodeSelectionType.Bundel; }
        }

        public bool HasAllSelectionSupport
        {
            get { return (supportedSelectionTypes & WerkcodeSelectionType.All) == WerkcodeSelectionType.All; }
        }

        public WerkcodeSelectionType SelectionType
        {
            get { return this.selectionType; }

            set
            {
                // SetControlState runs before the SelectionType notification, so unused values are
                // already cleared when listeners react.
                this.selectionType = value;
                SetControlState();
                this.RaisePropertyChanged("SelectionType");
            }
        }

        public bool IsSingleOrRangeEnabled
        {
            get { return this.SelectionType == WerkcodeSelectionType.Single || this.SelectionType == WerkcodeSelectionType.Range; }
        }

        public Werkcodebundel Bundel
        {
            get { return this.bundel; }

            set
            {
                bundel = value;
                this.RaisePropertyChanged("Bundel");
            }
        }

        public ICommand SelectBundelCommand { get; private set; }

        public ICommand ClearBundelCommand { get; private set; }

        #endregion

        #region Constructors

        protected WerkcodeMultiSelectViewModelBase(bool isArtikel, WerkcodeSelectionType supportedSelectionTypes)
        {
            this.IsReadOnly = true;
            this.InitialWidth = 600;
            this.InitialHeight = 300;
            this.Image = "pack://application:,,,/PM.Images;component/Dark/Search48.png";

            this.isArtikel = isArtikel;
            // The flags must be stored before the checks below, because every Has…SelectionSupport
            // property reads them.
            this.supportedSelectionTypes = supportedSelectionTypes;

            // Kies de defaultselectietype door af te nemen wat ondersteund wordt.
            if (this.HasSingleSelectionSupport)
            {
                // The setter calls the abstract SetControlState, so the subclass override runs
                // here during base construction, before the subclass constructor body. Overrides
                // must not depend on fields that body sets.
                this.SelectionType = WerkcodeSelectionType.Single;
            }
            else if (this.HasRangeSelectionSupport)
            {
                // Example: supported Range | Bundel fails the Single test and passes the Range
                // test, so the dialog opens in Range mode. If no mode is supported, no branch runs
                // and SelectionType keeps the enum's default value.
                this.SelectionType = WerkcodeSelectionType.Range;
            }
            else if (this.HasBundelSelectionSupport)
            {
                this.SelectionType = WerkcodeSelectionType.Bundel;
            }
            else if (this.HasAllSelectionSupport)
            {
                this.SelectionType = WerkcodeSelectionType.All;
            }
        }

        #endregion

        protected override void CreateCommands()
        {
            this.SelectBundelCommand = new RelayCommand(param => this.SelectBundel());
            // Selecting a bundle is always enabled. Clearing is enabled only while a bundle is
            // set.
            this.ClearBundelCommand = new RelayCommand(param => this.Bundel = null, param => this.Bundel != null);
        }

        private void SelectBundel()
        {
            var dialogViewModel = new WerkcodebundelSelectViewModel(this.isArtikel);
            // Bundel is assigned only inside this DialogConfirmed handler, so it changes only when
            // the nested dialog raises that event. The result is read from the sender.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as WerkcodebundelSelectViewModel;
                this.Bundel = dialogViewModel.CurrentBundel;
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Called from the SelectionType setter, including during base construction.
        /// Implementations reset the values the new mode does not use.
        /// </summary>
        protected abstract void SetControlState();
    }

    #endregion

    #region Concrete implementation

    public class WerkcodeMultiSelectViewModel : WerkcodeMultiSelectViewModelBase
    {
        #region Fields

        bool skipIndirecteWerkcodes;

        Werkcode werkcode;

        Werkcode eindWerkcode;

        #endregion

        #region Properties

        public Werkcode Werkcode
        {
            get { return this.werkcode; }

            set
            {
                this.werkcode = value;
                this.RaisePropertyChanged("Werkcode");
            }
        }

        public Werkcode EindWerkcode
        {
            get { return this.eindWerkcode; }

            set
            {
                this.eindWerkcode = value;
                this.RaisePropertyChanged("EindWerkcode");
            }
        }

        public ICommand SelectWerkcodeCommand { get; private set; }

        public ICommand ClearWerkcodeCommand { get; private set; }

        public ICommand SelectEindWerkcodeCommand { get; private set; }

        public ICommand ClearEindWerkcodeCommand { get; private set; }

        #endregion

        #region Constructors

        /// <summary>
        /// skipIndirecteWerkcodes defaults to true and is passed to every nested
        /// WerkcodeSelectViewModel, for both the start and the end code.
        /// </summary>
        public WerkcodeMultiSelectViewModel(WerkcodeSelectionType supportedSelectionTypes, bool skipIndirecteWerkcodes = true)
            : base(false, supportedSelectionTypes)
        {
            this.WindowTitle = "Selecteer werkcode(-s)";
            this.skipIndirecteWerkcodes = skipIndirecteWerkcodes;
        }

        #endregion

        protected override void CreateCommands()
        {
            this.SelectWerkcodeCommand = new RelayCommand(param => this.SelectWerkcode());
            this.ClearWerkcodeCommand = new RelayCommand(param => this.Werkcode = null, param => this.Werkcode != null);
            this.SelectEindWerkcodeCommand = new RelayCommand(param => this.SelectEindWerkcode());
            this.ClearEindWerkcodeCommand = new RelayCommand(param => this.EindWerkcode = null, param => this.EindWerkcode != null);

            // The base call creates the bundle commands; without it SelectBundelCommand and
            // ClearBundelCommand stay null.
            base.CreateCommands();
        }

        private void SelectWerkcode()
        {
            var dialogViewModel = new WerkcodeSelectViewModel(this.skipIndirecteWerkcodes);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as WerkcodeSelectViewModel;
                this.Werkcode = dialogViewModel.CurrentWerkcode;
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void SelectEindWerkcode()
        {
            // Same nested dialog as SelectWerkcode, but the confirmed code goes into EindWerkcode.
            var dialogViewModel = new WerkcodeSelectViewModel(this.skipIndirecteWerkcodes);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as WerkcodeSelectViewModel;
                this.EindWerkcode = dialogViewModel.CurrentWerkcode;
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        protected override void SetControlState()
        {
            // Example: switching to Single keeps Werkcode and clears EindWerkcode and Bundel,
            // switching to Range keeps both codes, and switching to All clears all three.
            if (this.SelectionType != WerkcodeSelectionType.Single && this.SelectionType != WerkcodeSelectionType.Range)
            {
                this.Werkcode = null;
            }

            if (this.SelectionType != WerkcodeSelectionType.Range)
            {
                this.EindWerkcode = null;
            }

            if (this.SelectionType != WerkcodeSelectionType.Bundel)
            {
                this.Bundel = null;
            }

            // IsSingleOrRangeEnabled is computed from SelectionType and has no setter, so its
            // change is announced here.
            this.RaisePropertyChanged("IsSingleOrRangeEnabled");
        }

        protected override bool CanConfirm()
        {
            // Range needs both ends set and Bundel needs a bundle. All needs no value, so in All
            // mode the dialog can always be confirmed.
            return (this.SelectionType == WerkcodeSelectionType.Single && this.Werkcode != null) ||
                   (this.SelectionType == WerkcodeSelectionType.Range && this.Werkcode != null && this.EindWerkcode != null) ||
                   (this.SelectionType == WerkcodeSelectionType.Bundel && this.Bundel != null) ||
                   this.SelectionType == WerkcodeSelectionType.All;
        }
    }

    #endregion
}
