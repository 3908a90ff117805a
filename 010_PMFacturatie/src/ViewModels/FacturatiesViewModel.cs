/*
 * Shows the billing lines of one invoice for editing, split into an hours view and an articles
 * view, each grouped by a configurable property path. Setting Factuur or Factuurregel builds a
 * Relatiefacturatie, whose setter rebuilds both collection views, recomputes each line's maximum
 * quantity and picks the starting tab. OnLoaded must run after that so it can subscribe to every
 * line. Edits to quantity, unit price, amount or write-off set HasChanges. OnUnloaded unsubscribes
 * and, if anything changed, regenerates the invoice lines and specification lines through
 * FactuurService.
 */
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Windows.Data;
using System.Windows.Input;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using RelayCommand = BRANODEX.RelayCommand;

namespace PM_Facturatie.ViewModels
{
    public class FacturatiesViewModel : SubViewModel
    {
        private bool hasChanges;
        private Factuur factuur;
        private Relatiefacturatie relatiefacturatie;
        private ListCollectionView urenfacturaties;
        private ListCollectionView artikelfacturaties;
        private int selectedTabIndex;

        public FacturatiesViewModel(ViewModel parentViewModel, Entities parentDbContext) : base(parentViewModel, parentDbContext) { }

        public bool HasChanges
        {
            get => hasChanges;
            set
            {
                hasChanges = value;
                OnPropertyChanged(nameof(HasChanges));
            }
        }

        public Factuur Factuur
        {
            get => factuur;
            set
            {
                factuur = value;
                // Replaces the whole Relatiefacturatie from the invoice's own Facturaties, so
                // views, maximum quantities and tab selection are all rebuilt.
                Relatiefacturatie = new Relatiefacturatie(factuur.Relatie, factuur.Entiteit, factuur.Facturaties, false);
                OnPropertyChanged(nameof(Factuur));
            }
        }

        /// <summary>
        /// Write-only entry point for a single invoice line. It takes the invoice from the line but
        /// only that line's Facturaties. It writes the field directly, so no Factuur change
        /// notification is raised. value must not be null.
        /// </summary>
        public Factuurregel? Factuurregel
        {
            set
            {
                factuur = value!.Factuur;
                Relatiefacturatie = new Relatiefacturatie(factuur.Relatie, factuur.Entiteit, value.Facturaties, false);
            }
        }

        public Relatiefacturatie? Relatiefacturatie
        {
            get => relatiefacturatie;
            set
            {
                relatiefacturatie = value;
                // A null value clears the reference but leaves the previous views, maximum
                // quantities and tab selection in place.
                if (relatiefacturatie == null)
                {
                    return;
                }
                Urenfacturaties = new ListCollectionView(relatiefacturatie.Urenfacturaties);
                Urenfacturaties.GroupDescriptions.Add(new PropertyGroupDescription(urenGroupDescription));
                Artikelfacturaties = new ListCollectionView(relatiefacturatie.Artikelfacturaties);
                Artikelfacturaties.GroupDescriptions.Add(new PropertyGroupDescription(artikelGroupDescription));
                relatiefacturatie.Facturaties.ToList().ForEach(f =>
                {
                    // Remaining quantity that may still be billed. For example, Aantal 10,
                    // AantalAfgeboekt 3 and other billings of 2 and 1 give 10 - 3 - 3 = 4.
                    f.MaxAantal = f.Dagregistratie.Aantal - f.Dagregistratie.AantalAfgeboekt - f.OverigeFacturaties.Sum(of => of.Aantal);
                });
                // Opens the articles tab (index 1) when the hours list is not selectable;
                // otherwise it opens the hours tab.
                SelectedTabIndex = !relatiefacturatie.Urenfacturaties.IsSelectable ? 1 : 0;
                OnPropertyChanged(nameof(Relatiefacturatie));
            }
        }

        public ListCollectionView Urenfacturaties
        {
            get => urenfacturaties;
            set
            {
                urenfacturaties = value;
                OnPropertyChanged(nameof(Urenfacturaties));
            }
        }

        public ListCollectionView Artikelfacturaties
        {
            get => artikelfacturaties;
            set
            {
                artikelfacturaties = value;
                OnPropertyChanged(nameof(Artikelfacturaties));
            }
        }

        [Setting]
        public string UrenGroupDescription
        {
            get => urenGroupDescription;
            set
            {
                urenGroupDescription = value;
                // Urenfacturaties must already exist, because the grouping is swapped on the live
                // view. The new path is also stored in the static field, so later instances use
                // it.
                Urenfacturaties.GroupDescriptions.Clear();
                Urenfacturaties.GroupDescriptions.Add(new PropertyGroupDescription(value));
                OnPropertyChanged(nameof(UrenGroupDescription));
            }
        }

        [Setting]
        public string ArtikelGroupDescription
        {
            get => artikelGroupDescription;
            set
            {
                artikelGroupDescription = value;
                // Same rule as the hours grouping: Artikelfacturaties must already exist when this
                // is set.
                Artikelfacturaties.GroupDescriptions.Clear();
                Artikelfacturaties.GroupDescriptions.Add(new PropertyGroupDescription(value));
                OnPropertyChanged(nameof(ArtikelGroupDescription));
            }
        }

        [SuppressMessage("ReSharper", "UnusedMember.Global")]
        public bool IsGroupHeaderUpdate
        {
            get
            {
                // The value never changes. The property is only raised from
                // Facturatie_PropertyChanged so that bindings on it are evaluated again after an
                // edit.
                return true;
            }
        }

        public int SelectedTabIndex
        {
            get => selectedTabIndex;
            set
            {
                selectedTabIndex = value;
                OnPropertyChanged(nameof(SelectedTabIndex));
            }
        }

        public ICommand DetailsCommand { get; private set; } = null!;

        protected override void CreateCommands()
        {
            // Any parameter that is not a Facturatie becomes null and is ignored by ShowDetails.
            DetailsCommand = new RelayCommand(param => ShowDetails(param as Facturatie));
        }

        private void ShowDetails(Facturatie? facturatie)
        {
            if (facturatie == null)
            {
                return;
            }
            // The dialog works on the same database context, and editing is allowed only when the
            // invoice itself is editable.
            var viewModel = new FacturatieDetailsViewModel(ParentDbContext, facturatie, Factuur.IsEditable, false);
            WindowService.Current.ShowDialog(viewModel);
        }

        public void OnLoaded()
        {
            HasChanges = false;
            // Relatiefacturatie must be set and must remain the same instance until OnUnloaded,
            // otherwise the handlers are not removed from these lines.
            foreach (var facturatie in Relatiefacturatie!.Facturaties)
            {
                facturatie.PropertyChanged += Facturatie_PropertyChanged;
            }
        }

        public void OnUnloaded()
        {
            foreach (var facturatie in Relatiefacturatie!.Facturaties)
            {
                facturatie.PropertyChanged -= Facturatie_PropertyChanged;
            }
            // Handlers are removed first so that regeneration cannot set HasChanges again. Invoice
            // lines are created before specification lines.
            if (HasChanges)
            {
                var service = new FactuurService(Factuur, ParentDbContext);
                service.CreateFactuurregels();
                service.CreateFactuurspecificatieregels();
            }
            HasChanges = false;
        }

        private void Facturatie_PropertyChanged(object? sender, PropertyChangedEventArgs eventArgs)
        {
            switch (eventArgs.PropertyName)
            {
                // Only these four properties count as changes; every other property name is
                // ignored.
                case nameof(Facturatie.Aantal):
                case nameof(Facturatie.Eenheidsprijs):
                case nameof(Facturatie.Bedrag):
                case nameof(Facturatie.AantalAfboeken):
                    HasChanges = true;
                    OnPropertyChanged(nameof(IsGroupHeaderUpdate));
                    break;
            }
        }

        /// <summary>
        /// Static defaults shared by all instances, used when the views are first built.
        /// </summary>
        private static string urenGroupDescription = "Dagregistratie.DatumDisplayText";
        private static string artikelGroupDescription = "Dagregistratie.DatumDisplayText";
    }
}
