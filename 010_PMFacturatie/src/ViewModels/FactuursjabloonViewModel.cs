/*
 * Loads one invoice template by ID, parses its stored XML into a ReportDefinition, and lets the
 * user edit the invoice and the specification layouts side by side with live previews. A sample
 * invoice, built entirely in memory from fixed demo data and the current option flags, feeds both
 * previews. Any option setter and any relevant report property change rebuilds that sample.
 * LoadData must run first: it creates the designer and preview view models that the
 * ReportDefinition setter and LoadVoorbeeldfactuur write into. Saving serialises the definition
 * back into the template's data record, and a successful save clears the definition's change flag.
 */
using System;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
    public class FactuursjabloonViewModel : WindowViewModel
    {
        #region Properties

        /// <summary>
        /// Compared with 1 in LoadVoorbeeldfactuur to decide whether the invoice preview is
        /// refreshed right away.
        /// </summary>
        private int _selectedFactuurTabIndex;
        public int SelectedFactuurTabIndex
        {
            get { return _selectedFactuurTabIndex; }
            set { SetProperty(ref _selectedFactuurTabIndex, value); }
        }

        /// <summary>
        /// Compared with 1 in LoadVoorbeeldfactuur to decide whether the specification preview is
        /// refreshed right away.
        /// </summary>
        private int _selectedSpecificatieTabIndex;
        public int SelectedSpecificatieTabIndex
        {
            get { return _selectedSpecificatieTabIndex; }
            set { SetProperty(ref _selectedSpecificatieTabIndex, value); }
        }

        /// <summary>
        /// Key of the template to load, fixed at construction and used only by the query in
        /// LoadData.
        /// </summary>
        private readonly int _factuursjabloonId;

        /// <summary>
        /// Tracked entity whose FactuursjabloonData.Data receives the serialised XML in OnSaving;
        /// it stays null when no template matches the ID.
        /// </summary>
        private Factuursjabloon _factuursjabloon;

        private ReportDefinition _reportDefinition;
        public ReportDefinition ReportDefinition
        {
            get { return _reportDefinition; }
            // Hands the two sub-reports to their designers and subscribes to their changes. It
            // dereferences FactuurReport before ListenForEvents' null check runs, so the value
            // must be non-null and both designer view models must already exist.
            set
            {
                _reportDefinition = value;
                FactuurDesignerViewModel.FactuurReportBase = _reportDefinition.FactuurReport;
                FactuurspecificatieDesignerViewModel.FactuurReportBase = _reportDefinition.FactuurspecificatieReport;
                ListenForEvents(_reportDefinition);
                OnPropertyChanged("ReportDefinition");
            }
        }

        private FactuurDesignerViewModel _factuurDesignerViewModel;
        public FactuurDesignerViewModel FactuurDesignerViewModel
        {
            get { return _factuurDesignerViewModel; }
            set { SetProperty(ref _factuurDesignerViewModel, value); }
        }

        private FactuurDesignerViewModel _factuurspecificatieDesignerViewModel;
        public FactuurDesignerViewModel FactuurspecificatieDesignerViewModel
        {
            get { return _factuurspecificatieDesignerViewModel; }
            set { SetProperty(ref _factuurspecificatieDesignerViewModel, value); }
        }

        private FactuurPreviewViewModel _factuurPreviewViewModel;
        public FactuurPreviewViewModel FactuurPreviewViewModel
        {
            get { return _factuurPreviewViewModel; }
            set { SetProperty(ref _factuurPreviewViewModel, value); }
        }

        private FactuurPreviewViewModel _factuurspecificatiePreviewViewModel;
        public FactuurPreviewViewModel FactuurspecificatiePreviewViewModel
        {
            get { return _factuurspecificatiePreviewViewModel; }
            set { SetProperty(ref _factuurspecificatiePreviewViewModel, value); }
        }

        /// <summary>
        /// Exposes the domain's fixed list of grouping levels for binding.
        /// </summary>
        public Factuurgroepniveau[] Factuurgroepniveaus
        {
            get
            {
                return Factuurgroepniveau.Factuurgroepniveaus;
            }
        }

        /// <summary>
        /// Computed from the invoice report's current grouping level, so it has no backing field
        /// and changes whenever FactuurgroepniveauID changes; the FactuurReport listener raises the
        /// change notification for it by name.
        /// </summary>
        public Factuurniveau[] Factuurniveaus
        {
            get
            {
                return Factuurniveau.GetFactuurniveaus(ReportDefinition.FactuurReport.FactuurgroepniveauID);
            }
        }

        public Factuurniveau[] Specificatieniveaus
        {
            get
            {
                return Factuurniveau.Specificatieniveaus;
            }
        }

        /// <summary>
        /// Sample invoice shown in both previews; it is replaced by a new object on every rebuild,
        /// never updated in place.
        /// </summary>
        private Factuur _voorbeeldfactuur;
        public Factuur Voorbeeldfactuur
        {
            get { return _voorbeeldfactuur; }
            set { SetProperty(ref _voorbeeldfactuur, value); }
        }

        private bool _isIncasso;
        /// <summary>
        /// Wanneer <c>true</c>, dan worden de tekst en details die bij een incasso horen getoond op de voorbeeldfactuur.
        /// </summary>
        public bool IsIncasso
        {
            get { return _isIncasso; }
            // Like the other option setters, this stores the value, rebuilds the sample invoice
            // and only then notifies, so bindings see a preview that already reflects the change.
            set
            {
                _isIncasso = value;
                LoadVoorbeeldfactuur();
                OnPropertyChanged("IsIncasso");
            }
        }

        private bool _isCreditfactuur;
        /// <summary>
        /// Wanneer <c>true</c>, dan worden de tekst en details die bij een creditfactuur horen getoond op de voorbeeldfactuur.
        /// </summary>
        public bool IsCreditfactuur
        {
            get { return _isCreditfactuur; }
            set
            {
                _isCreditfactuur = value;
                LoadVoorbeeldfactuur();
                OnPropertyChanged("IsCreditfactuur");
            }
        }

        private bool _isAfspraakfactuur;
        /// <summary>
        /// Wanneer <c>true</c>, dan worden de tekst en details die bij een afspraakfactuur horen getoond op de voorbeeldfactuur.
        /// </summary>
        public bool IsAfspraakfactuur
        {
            get { return _isAfspraakfactuur; }
            set
            {
                _isAfspraakfactuur = value;
                LoadVoorbeeldfactuur();
                OnPropertyChanged("IsAfspraakfactuur");
            }
        }

        private bool _isBtwVerlegd;
        /// <summary>
        /// Wanneer <c>true</c>, dan worden de tekst en details die bij een factuur met BTW verlegd horen getoond op de voorbeeldfactuur.
        /// </summary>
        public bool IsBtwVerlegd
        {
            get { return _isBtwVerlegd; }
            set
            {
                _isBtwVerlegd = value;
                LoadVoorbeeldfactuur();
                OnPropertyChanged("IsBtwVerlegd");
            }
        }

        /// <summary>
        /// No default, so the sample invoice carries a null currency sign until one is set.
        /// </summary>
        private string _valutateken;
        public string Valutateken
        {
            get { return _valutateken; }
            set
            {
                _valutateken = value;
                LoadVoorbeeldfactuur();
                OnPropertyChanged("Valutateken");
            }
        }

        /// <summary>
        /// The label defaults to "Btw" and is copied onto each rebuilt sample invoice.
        /// </summary>
        private string _btwTekst = "Btw";
        public string BtwTekst
        {
            get { return _btwTekst; }
            set
            {
                _btwTekst = value;
                LoadVoorbeeldfactuur();
                OnPropertyChanged("BtwTekst");
            }
        }

        private string _kortingTekst = "Korting";
        public string KortingTekst
        {
            get { return _kortingTekst; }
            set
            {
                _kortingTekst = value;
                LoadVoorbeeldfactuur();
                OnPropertyChanged("KortingTekst");
            }
        }
        #endregion

        /// <summary>
        /// Only stores the ID and the title; no database access happens until LoadData.
        /// </summary>
        public FactuursjabloonViewModel(int factuursjabloonId)
        {
            _factuursjabloonId = factuursjabloonId;
            WindowTitle = "Factuursjabloon";
        }

        #region Overrides of WindowViewModel
        protected override void LoadData()
        {
            // Both designer/preview pairs are created before ReportDefinition is assigned below,
            // because its setter and LoadVoorbeeldfactuur write into them.
            FactuurDesignerViewModel = new FactuurDesignerViewModel();
            FactuurPreviewViewModel = new FactuurPreviewViewModel(DbContext) { IsSpecificatie = false };

            FactuurspecificatieDesignerViewModel = new FactuurDesignerViewModel();
            FactuurspecificatiePreviewViewModel = new FactuurPreviewViewModel(DbContext) { IsSpecificatie = true };

            _factuursjabloon = DbContext.Factuursjablonen
                .Include(factuursjabloon => factuursjabloon.FactuursjabloonData)
                .SingleOrDefault(factuursjabloon => factuursjabloon.ID == _factuursjabloonId);

            // When no template has this ID, the method returns early: ReportDefinition stays null,
            // no sample is built and base.LoadData is skipped.
            if (_factuursjabloon == null)
                return;

            WindowSubTitle = _factuursjabloon.Naam;
            // Going through the property setter hooks up the designers and the change listeners.
            ReportDefinition = ReportDefinition.ReadFromXml(_factuursjabloon.FactuursjabloonData.Data);
            LoadVoorbeeldfactuur();
            base.LoadData();
        }
        #endregion

        /// <summary>
        /// Requires ReportDefinition and both preview view models to be set; CreateVoorbeeldfactuur
        /// reads ReportDefinition's grouping levels. Each preview gets the same new invoice object.
        /// </summary>
        private void LoadVoorbeeldfactuur()
        {
            Voorbeeldfactuur = CreateVoorbeeldfactuur();
            Voorbeeldfactuur.ReportDefinition = ReportDefinition;
            FactuurPreviewViewModel.Factuur = Voorbeeldfactuur;
            FactuurspecificatiePreviewViewModel.Factuur = Voorbeeldfactuur;

            // A preview is re-rendered immediately only when its tab index is 1; at any other
            // index only its Factuur is replaced.
            if (SelectedFactuurTabIndex == 1)
                FactuurPreviewViewModel.Refresh();

            if (SelectedSpecificatieTabIndex == 1)
                FactuurspecificatiePreviewViewModel.Refresh();
        }

        /// <summary>
        /// Each call adds new anonymous handlers to the given definition's two sub-reports; nothing
        /// here removes handlers.
        /// </summary>
        private void ListenForEvents(ReportDefinition reportDefinition)
        {
            if (reportDefinition == null)
                return;

            reportDefinition.FactuurReport.PropertyChanged += (sender, e) =>
            {
                switch (e.PropertyName)
                {
                    // A new grouping level can shrink the set of allowed levels. If the chosen
                    // level is no longer in it, it falls back to the lowest allowed ID. The
                    // computed Factuurniveaus list is then announced so bound pickers re-read it.
                    case "FactuurgroepniveauID":
                        // Als het aantal beschikbare factuurniveaus verandert, dan moet er gecontroleerd worden of het gekozen FactuurniveauID nog wel kan.
                        if (!Factuurniveaus.Select(f => f.ID).Contains(reportDefinition.FactuurReport.FactuurniveauID))
                            reportDefinition.FactuurReport.FactuurniveauID = Factuurniveaus.Select(f => f.ID).Min();

                        LoadVoorbeeldfactuur();
                        RaisePropertyChanged("Factuurniveaus");
                        break;
                    case "FactuurniveauID":
                    case "IsRelatiegroepering":
                        LoadVoorbeeldfactuur();
                        break;
                }
            };

            // On the specification report, all three watched properties only rebuild the sample
            // invoice.
            reportDefinition.FactuurspecificatieReport.PropertyChanged += (sender, e) =>
            {
                switch (e.PropertyName)
                {
                    case "FactuurgroepniveauID":
                        LoadVoorbeeldfactuur();
                        break;
                    case "FactuurniveauID":
                    case "IsRelatiegroepering":
                        LoadVoorbeeldfactuur();
                        break;
                }
            };
        }

        /// <summary>
        /// Builds an unsaved invoice graph from fixed demo values plus the option flags. Both the
        /// invoice and the specification get one line each, and the totals are derived from those
        /// lines.
        /// </summary>
        private Factuur CreateVoorbeeldfactuur()
        {
            var leveringsadres = new Adres
            {
                Straat = "Softwarestraat",
                Huisnummer = "102",
                Huisnummertoevoeging = "A",
                Postcode = "1234 AB",
                Plaats = "Gouda"
            };

            var voorbeeldfactuur = new Factuur
            {
                Datum = DateTime.Today,
                Factuurnummer = "20160246",
                BtwTekst = BtwTekst,
                Valutateken = Valutateken,
                IsIncasso = IsIncasso,
                Betalingstermijn = 14,
                TerAttentieVan = "de heer P.M. Persoon",
                TavPrefix = "T.a.v.",
                KortingTekst = KortingTekst,
                OpslagTekst = "Opslag",
                IsBtwVerlegd = IsBtwVerlegd,
                KlantTekst = "Dit is de klanttekst.",
                Koptekst = "Dit is de koptekst.",
                Relatie = new Relatie
                {
                    Naam = "De Demo klant B.V.",
                    Klant = new Klant
                    {
                        Klantnummer = "123123",
                        IsGevestigdInNederland = true,
                        Bank = new Bank
                        {
                            Naam = "ING BANK"
                        },
                        Bankrekeningnummer = "NL20INGB 0001234567",
                        BtwIdentificatienummer = "NL123456789B01",
                        KvkNummer = "23456789",
                        IncassoMandaatID = "45645600"
                    },
                    RelatieAdressen = new ObservableCollection<RelatieAdres>
                    {
                        new RelatieAdres
                       {
                            Adres = leveringsadres,
                            AdresType = AdresType.Fysiek
                        },
                        new RelatieAdres
                       {
                            Adres = leveringsadres,
                            AdresType = AdresType.Postadres
                        }
                    }
                },
                Entiteit = new Entiteit
                {
                    Naam = "Voorbeeld Software B.V.",
                    Straat = "Voorbeeldsingel",
                    Huisnummer = "1",
                    Postcode = "1000 AA",
                    Plaats = "Voorbeeldstad",
                    Email = "info@voorbeeldsoftware.example",
                    Telefoonnummer = "0100000000",
                    Bank = new Bank { Naam = "ING Bank" },
                    Bankrekeningnummer = "NL00 BANK 0000 0000 00",
                    BtwNummer = "NL000000000B01",
                    KvkNummer = "00000000",
                    IncassantID = "NL00ZZZ000000000000"
                }
            };

            // For a normal invoice, aantal 4 × eenheidsprijs 50 gives bedrag 200; IsCreditfactuur
            // flips it to -4, giving -200. IsBtwVerlegd sets the line VAT rate to 0 instead of 21.
            var datum = DateTime.Today;
            var aantal = (IsCreditfactuur ? -4M : 4M);
            var eenheidsprijs = 50M;
            var bedrag = aantal * eenheidsprijs;
            var btwPercentage = (IsBtwVerlegd ? 0M : 21M);
            string groep = null;

            // The group label follows the invoice report's grouping level: 1 gives the current
            // year as text, 2 gives "Werkcodegroep", and any other level leaves it null.
            if (ReportDefinition.FactuurReport.FactuurgroepniveauID == 1)
                groep = DateTime.Today.Year.ToString();

            else if (ReportDefinition.FactuurReport.FactuurgroepniveauID == 2)
                groep = "Werkcodegroep";

            voorbeeldfactuur.Factuurregels = new ObservableCollection<Factuurregel>
            {
                new Factuurregel
                {
                    Omschrijving = "Omschrijving",
                    Toelichting = "Toelichting",
                    Groep = groep,
                    Relatie = "Andere Klant B.V.",
                    Datum = datum,
                    Werkcode = "Werkcode",
                    Persoon = "Persoon",
                    Functie = "Functie",
                    Aantal = aantal,
                    Eenheidsprijs = eenheidsprijs,
                    Eenheid = "Uur",
                    Bedrag = bedrag,
                    BtwPercentage = btwPercentage,
                }
            };

            // Reset so the specification line's group follows the specification report's own
            // grouping level rather than the invoice's.
            groep = null;
            if (ReportDefinition.FactuurspecificatieReport.FactuurgroepniveauID == 1)
                groep = DateTime.Today.Year.ToString();

            else if (ReportDefinition.FactuurspecificatieReport.FactuurgroepniveauID == 2)
                groep = "Werkcodegroep";

            voorbeeldfactuur.Specificatieregels = new ObservableCollection<Factuurspecificatieregel>
            {
                new Factuurspecificatieregel
                {
                    Omschrijving = "Omschrijving",
                    Toelichting = "Toelichting",
                    Groep = groep,
                    Relatie = "Andere Klant B.V.",
                    Datum = datum,
                    Werkcode = "Werkcode",
                    Persoon = "Persoon",
                    Functie = "Functie",
                    Aantal = aantal,
                    Eenheidsprijs = eenheidsprijs,
                    Eenheid = "Uur",
                    Bedrag = bedrag,
                    BtwPercentage = btwPercentage,
                }
            };

            // Worked through for the normal case: 200 plus 0% surcharge stays 200. 5% discount is
            // 10, leaving 190 before VAT. 21% VAT is 39.90, so the total is 229.90. As a credit
            // invoice every amount is negated, giving a total of -229.90. With VAT
            // reverse-charged, VAT is 0 and the total is 190.
            voorbeeldfactuur.Bedrag = voorbeeldfactuur.Factuurregels.Sum(f => f.Bedrag);
            voorbeeldfactuur.Opslagpercentage = 0M;
            voorbeeldfactuur.Opslagbedrag = voorbeeldfactuur.Opslagpercentage * voorbeeldfactuur.Bedrag / 100M;
            voorbeeldfactuur.BedragNaOpslag = voorbeeldfactuur.Bedrag + voorbeeldfactuur.Opslagbedrag;
            voorbeeldfactuur.Kortingspercentage = 5;
            voorbeeldfactuur.Kortingsbedrag = voorbeeldfactuur.Kortingspercentage * voorbeeldfactuur.BedragNaOpslag / 100;
            voorbeeldfactuur.BedragExBtw = voorbeeldfactuur.BedragNaOpslag - voorbeeldfactuur.Kortingsbedrag;
            voorbeeldfactuur.BtwBedrag = btwPercentage * voorbeeldfactuur.BedragExBtw / 100;
            voorbeeldfactuur.Totaalbedrag = voorbeeldfactuur.BedragExBtw + voorbeeldfactuur.BtwBedrag;

            voorbeeldfactuur.BtwRegels = new ObservableCollection<BtwRegel>
            {
                new BtwRegel { Omschrijving = "Btw", BtwPercentage = 21, Bedrag = voorbeeldfactuur.BedragExBtw }
            };

            // The agreement, and its period from 1 to 31 January of the current year, is attached
            // only when IsAfspraakfactuur is on; otherwise those members keep their defaults.
            if (IsAfspraakfactuur)
            {
                voorbeeldfactuur.AfspraakID = 1;
                voorbeeldfactuur.Afspraak = new Factuurafspraak { Naam = "Afspraaknaam", FactuurOmschrijving = "Afspraakomschrijving" };
                voorbeeldfactuur.AfspraakStartdatum = new DateTime(DateTime.Today.Year, 1, 1);
                voorbeeldfactuur.AfspraakEinddatum = new DateTime(DateTime.Today.Year, 1, 31);
            }

            return voorbeeldfactuur;
        }

        /// <summary>
        /// Returns false when no template was loaded, because the definition is then null.
        /// </summary>
        public override bool HasChanges()
        {
            return ReportDefinition != null && ReportDefinition.HasChanges;
        }

        /// <summary>
        /// Only writes the definition back as XML into the tracked data entity; returning true lets
        /// the save continue.
        /// </summary>
        protected override bool OnSaving()
        {
            _factuursjabloon.FactuursjabloonData.Data = ReportDefinition.ToXml();
            return true;
        }

        /// <summary>
        /// Clearing the flag after the save makes HasChanges report false until the next edit.
        /// </summary>
        protected override void OnSaved()
        {
            ReportDefinition.HasChanges = false;
        }
    }
}
