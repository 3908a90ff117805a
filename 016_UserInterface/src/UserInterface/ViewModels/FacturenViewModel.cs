/*
 * Lists invoices for a chosen relation, entity and year, narrows them in memory by date range and
 * invoice-number text, shows their total and opens a chosen invoice. Changing Relatie, Entiteit or
 * Jaar calls LoadData, which refetches into the facturen field, but only while the view model is
 * active. Changing Zoektekst, Startdatum or Einddatum only reapplies ZoekFacturen to that cached
 * list. Each assignment to FilteredFacturen recomputes the total text, which decides whether the
 * total and export are visible. Selecting an invoice either opens a print dialog or starts a
 * module command, depending on the invoice kind.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using BRANODEX.Services.Statistics;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class FacturenViewModel : SubViewModel
    {
        #region Properties

        string zoektekst = "";
        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                // The equality guard skips refiltering and change notification when the text has
                // not changed.
                if (value == zoektekst)
                {
                    return;
                }

                zoektekst = value;
                FilteredFacturen = ZoekFacturen();

                RaisePropertyChanged(nameof(Zoektekst));
            }
        }

        DateTime? startdatum;
        public DateTime? Startdatum
        {
            get { return startdatum; }
            set
            {
                if (value == startdatum)
                {
                    return;
                }

                startdatum = value;
                // A start date with no end date copies itself into Einddatum, giving a one-day
                // range: start 3 March with no end filters to invoices dated 3 March only. The
                // Einddatum setter already refilters, so the else branch prevents filtering twice.
                if (startdatum.HasValue && !Einddatum.HasValue)
                {
                    Einddatum = startdatum;
                }
                else
                {
                    FilteredFacturen = ZoekFacturen();
                }

                RaisePropertyChanged(nameof(Startdatum));
            }
        }

        DateTime? einddatum;
        public DateTime? Einddatum
        {
            get { return einddatum; }
            set
            {
                if (value == einddatum)
                {
                    return;
                }

                einddatum = value;
                FilteredFacturen = ZoekFacturen();

                RaisePropertyChanged(nameof(Einddatum));
            }
        }

        int? jaar;
        public int? Jaar
        {
            get { return jaar; }
            set
            {
                // There is no equality guard here, so assigning the same year again still reloads
                // from the service.
                jaar = value;
                LoadData();

                RaisePropertyChanged(nameof(Jaar));
            }
        }

        Relatie relatie;
        public Relatie Relatie
        {
            get { return relatie; }
            set
            {
                relatie = value;
                LoadData();

                RaisePropertyChanged(nameof(Relatie));
            }
        }

        Entiteit entiteit;
        public Entiteit Entiteit
        {
            get { return entiteit; }
            set
            {
                entiteit = value;
                LoadData();

                RaisePropertyChanged(nameof(Entiteit));
            }
        }

        bool isRelatieEnabled = true;
        public bool IsRelatieEnabled
        {
            get { return isRelatieEnabled; }
            set
            {
                isRelatieEnabled = value;
                RaisePropertyChanged(nameof(IsRelatieEnabled));
            }
        }

        string totaalBedragTekst;
        public string TotaalBedragTekst
        {
            get { return totaalBedragTekst; }
            set
            {
                totaalBedragTekst = value;
                RaisePropertyChanged(nameof(TotaalBedragTekst));
            }
        }

        int[] jaren;
        public int[] Jaren
        {
            get
            {
                // The years are fetched once, newest first, and kept for the lifetime of this view
                // model.
                if (jaren == null)
                {
                    var facturatieService = FacturatieService.CreateService(parentDbContext);
                    jaren = facturatieService.GetJaren()
                                             .OrderByDescending(j => j)
                                             .ToArray();
                }

                return jaren;
            }
        }

        List<Entiteit> entiteiten;
        public List<Entiteit> Entiteiten
        {
            get
            {
                if (entiteiten == null)
                {
                    // Entities are loaded once, sorted by name, and are not refreshed afterwards.
                    entiteiten = parentDbContext.Entiteiten.OrderBy(e => e.Naam).ToList();
                }

                return entiteiten;
            }
        }

        /// <summary>
        /// Holds the unfiltered result of the last LoadData. It stays null until the first load,
        /// which makes ZoekFacturen return null.
        /// </summary>
        List<Factuur> facturen;
        List<Factuur> filteredFacturen;
        public List<Factuur> FilteredFacturen
        {
            get { return filteredFacturen; }
            set
            {
                filteredFacturen = value;
                // A null list counts as 0. The text is set only for a positive sum, so amounts of
                // 100.00 and -100.00 sum to 0 and the total is hidden. N2 formats with two
                // decimals.
                var totaalBedrag = filteredFacturen != null ? filteredFacturen.Sum(f => f.Bedrag) : 0;
                TotaalBedragTekst = totaalBedrag > 0 ? $"Totaal bedrag: {totaalBedrag:N2}" : null;

                // This property has no backing field or setter, so its change must be raised here
                // by hand after TotaalBedragTekst changes.
                RaisePropertyChanged(nameof(IsTotaalBedragAndExportVisible));
                RaisePropertyChanged(nameof(FilteredFacturen));
            }
        }

        public bool IsTotaalBedragAndExportVisible
        {
            // Visible only when a total exists and the user has either the export right or the
            // reporting right.
            get { return TotaalBedragTekst != null && (AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.EXPORT_FACTUREN) ||
                                                       AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.RAPPORTAGE_FACTUREN)); }
        }

        #endregion Properties

        #region Commands

        public ICommand SelectRelatieCommand { get; private set; }
        public ICommand ClearRelatieCommand { get; private set; }
        public RelayCommand SelectFactuurCommand { get; private set; }

        #endregion Commands

        #region Constructors

        public FacturenViewModel(ViewModel parentViewModel) : base(parentViewModel)
        {
        }

        #endregion Constructors

        #region Methods

        protected override void CreateCommands()
        {
            SelectRelatieCommand = new RelayCommand(param => SelectRelatie());
            // Enabled only while a relation is set. Clearing it triggers a reload through the
            // Relatie setter.
            ClearRelatieCommand = new RelayCommand(param => Relatie = null,
                                                   param => Relatie != null);
            // A parameter that is not a Factuur becomes null through the as cast, and both the
            // execute and can-execute paths reject null.
            SelectFactuurCommand = new RelayCommand(param => SelectFactuur(param as Factuur),
                                                    param => CanSelectFactuur(param as Factuur));
        }

        private void LoadData()
        {
            // While inactive, filter properties only store their values. Activate later loads with
            // whatever was set.
            if (!IsActive)
            {
                return;
            }

            var facturatieService = FacturatieService.CreateService(parentDbContext);
            // The current Relatie, Entiteit and Jaar are passed as they stand, nulls included. The
            // search and date filters are then reapplied to the fresh list.
            facturen = facturatieService.GetFacturen(Relatie, Entiteit, Jaar);
            FilteredFacturen = ZoekFacturen();
        }

        private void SelectRelatie()
        {
            var dialogViewModel = new RelatieSelectViewModel(RelatieType.KLANT_LEVERANCIER);
            // The handler runs only on confirmation, so cancelling the dialog leaves Relatie
            // unchanged. Assigning Relatie reloads the list.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as RelatieSelectViewModel;
                Relatie = dialogViewModel.CurrentRelatie;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private List<Factuur> ZoekFacturen()
        {
            if (facturen == null)
            {
                return null;
            }

            // Only the date part is compared and both bounds are inclusive, so the time of day
            // never excludes an invoice. The text matches any substring of the number, so "12"
            // matches both 2012 and 1203.
            return facturen.Where(f => (!Startdatum.HasValue || f.Datum.Date >= Startdatum) &&
                                       (!Einddatum.HasValue || f.Datum.Date <= Einddatum) &&
                                       (string.IsNullOrEmpty(Zoektekst) || f.Factuurnummer.ToString().Contains(Zoektekst)))
                           .ToList();
        }

        private void SelectFactuur(Factuur factuur)
        {
            if (factuur == null)
            {
                return;
            }

            if (!factuur.IsClassicFactuur)
            {
                // Without the online-invoice right, non-classic invoices do nothing.
                if (!AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.ONLINE_FACTUUR_AANMAKEN))
                {
                    return;
                }

                // This local hides the facturen field. The dialog receives the chosen invoice
                // together with the non-classic invoices of the current filtered view.
                var facturen = FilteredFacturen.Where(f => !f.IsClassicFactuur).ToList();
                var facturenPrintViewModel = new FactuurPrintViewModel(parentDbContext, factuur, facturen);
                WindowService.Current.ShowDialog(facturenPrintViewModel);
            }
            else
            {
                var facturatieCommand = (FacturatieModuleCommand)ModuleService.Current.GetModuleCommand(ModuleCommandID.FACTURATIE_PRINT);
                // When no print command is available, the selection is silently ignored.
                if (facturatieCommand == null)
                {
                    return;
                }

                // Usage is recorded before Start, so it is counted even when Start throws.
                BRANODEX.File.DocMaker.ClsStatisticsService.SendModuleUsageToStatistics(StatisticsRecordModuleActions.FactuurPrint, 0, 0, factuur.Datum);
                try
                {
                    facturatieCommand.Start(factuur);
                }
                catch (ServiceException ex)
                {
                    // Only ServiceException is turned into a message dialog; any other exception
                    // propagates.
                    WindowService.Current.ShowMessageDialog(ex.Message);
                }
            }
        }

        /// <summary>
        /// Mirrors the checks in SelectFactuur, so the command is disabled in the same cases.
        /// Classic invoices defer to the module command's CanStart.
        /// </summary>
        private bool CanSelectFactuur(Factuur factuur)
        {
            if (factuur == null)
            {
                return false;
            }

            if (!factuur.IsClassicFactuur)
            {
                return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.ONLINE_FACTUUR_AANMAKEN);
            }
            else
            {
                var facturatieCommand = (FacturatieModuleCommand)ModuleService.Current.GetModuleCommand(ModuleCommandID.FACTURATIE_PRINT);
                if (facturatieCommand == null)
                {
                    return false;
                }

                return facturatieCommand.CanStart(factuur);
            }
        }

        protected override void Activate()
        {
            // Reloads on every activation, picking up filter values set while inactive.
            LoadData();
        }

        /// <summary>
        /// Nothing is released, so the cached lists and filters remain for the next activation.
        /// </summary>
        protected override void Deactivate()
        {
        }

        #endregion Methods
    }
}
