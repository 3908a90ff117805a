/*
 * Lets the user continue a chosen set of existing invoice agreements into new ones for a new year
 * code, and generates each copy's periodic invoices. The constructor stores the agreement IDs.
 * OnLoaded validates every property and loads the matching agreements that have at least one
 * non-base invoice with a start date. Property changes pass through one handler, which fills in
 * dependent dates and the text option and then revalidates the changed property. Confirm runs
 * CreëerFactuurafspraken on a BackgroundWorker behind a progress window. For each agreement it
 * copies the agreement, calculates periods, builds invoices from either the estimated amount or
 * the previous invoice, records copy and label links, and saves. The worker thread reads the
 * dialog's properties and uses the shared DbContext.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using System.ComponentModel.DataAnnotations;

using BRANODEX;
using BRANODEX.DataAnnotations;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.Resources;
using PM_Facturatie.Windows;
using ErrorMessages = BRANODEX.Resources.ErrorMessages;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// Dialoogvenster voor het Continueren van factuurafspraken.
    /// </summary>
    internal class ContinueerFactuurafsprakenViewModel : PM_Facturatie.MVVM.DialogViewModel, IDataErrorInfo
    {
        #region Fields

        /// <summary>
        /// Validator over this instance; its per-property messages feed the IDataErrorInfo indexer
        /// and ValidationErrors, and its PropertyChanged is turned into a ValidationErrors
        /// notification.
        /// </summary>
        private readonly ModelValidator<ContinueerFactuurafsprakenViewModel> _validator;
        /// <summary>
        /// Snapshot of the requested agreement IDs, used only as the Contains filter in
        /// LaadBasisFactuurafspraken, so duplicate IDs still yield each agreement once.
        /// </summary>
        private readonly int[] _basisFactuurafsprakenIds;
        private string _naam;
        private string _omschrijving;
        private int? _jaarcode;
        private bool _isFacturerenEindePeriode;
        private Indexatielabel _werkcodeIndexatieLabel;
        private Indexatielabel _artikelIndexatieLabel;
        private bool _indexatielabelsVereist;
        private DateTime? _startdatumFactuurafspraken;
        private DateTime? _startdatumPeriodiekeFacturen;
        private DateTime? _einddatumPeriodiekeFacturen;
        private DateTime? _einddatumFactuurafspraken;
        private bool _continueerBasisIsBegrootBedrag;
        private AfrondingsMethodes _afrondingsMethode;
        /// <summary>
        /// Set to true when CreëerFactuurafspraken has run its loop and reset to false when the
        /// user cancels the batch.
        /// </summary>
        private bool _batchContinuationCompleted;

        /// <summary>
        /// Starts on the year-bearing option while Jaarcode is still null, so IsValid stays false
        /// until a year is chosen; BepaalFactuurregelTekstOptie changes it on every Jaarcode
        /// change.
        /// </summary>
        private FactuurregelTekstOpties _factuurregelTekstOptie = FactuurregelTekstOpties.BoekjaarEnOmschrijvingBasisFactuur;

        #endregion

        #region Constructors

        /// <summary>
        /// Maak een instantie van de ContinueerFactuurafsprakenViewModel.
        /// </summary>
        /// <param name="basisFactuurafsprakenIds">De basisfactuurafspraken</param>
        public ContinueerFactuurafsprakenViewModel(IEnumerable<int> basisFactuurafsprakenIds) 
        {
            // ToArray enumerates the source once and keeps a private copy; a null argument turns
            // into null through the ?. operator and is rejected below.
            var afsprakenIds = basisFactuurafsprakenIds?.ToArray();
            if (afsprakenIds == null)
            {
                throw new ArgumentNullException("basisFactuurafsprakenIds");
            }
            _basisFactuurafsprakenIds = afsprakenIds;

            // Every SetProperty call below raises PropertyChanged, which this handler uses to
            // cascade dependent values and then revalidate the changed property.
            this.PropertyChanged += this.ContinueerFactuurafsprakenDialogModel_PropertyChanged;

            this._validator = new ModelValidator<ContinueerFactuurafsprakenViewModel>(this);
            // Re-raises ValidationErrors whenever the validator's state changes, so any bound
            // error list refreshes.
            this._validator.PropertyChanged += this.Validator_PropertyChanged;

            this.InitialWidth = 1000;
            this.InitialHeight = 690;
            this.WindowTitle = "Factuurafspraken continueren";
        }

        #endregion

        #region Data properties

        /// <summary>
        /// The attributes are checked by the ModelValidator; CreëerFactuurafspraken also throws on
        /// an empty name, so the worker cannot run without one.
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = "Factuurafspraaknaam")]
        [Required(ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = "Required")]
        [StringLength(255, ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = "StringLength")]
        public string Naam
        {
            get
            {
                return this._naam;
            }
            set
            {
                this.SetProperty(ref this._naam, value, "Naam");
            }
        }

        public string Omschrijving
        {
            get
            {
                return this._omschrijving;
            }
            set
            {
                this.SetProperty(ref this._omschrijving, value, "Omschrijving");
            }
        }

        public int[] Jaarcodes
        {
            get
            {
                // Recomputed through HelperService on every read; nothing is cached here.
                return HelperService.GetJaren();
            }
        }

        /// <summary>
        /// Changing this fills in the agreement start date and both end dates for that calendar
        /// year, and picks the invoice-line text option.
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = "Jaarcode")]
        [Required(ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = "Required")]
        public int? Jaarcode
        {
            get
            {
                return this._jaarcode;
            }
            set
            {
                this.SetProperty(ref this._jaarcode, value, "Jaarcode");
            }
        }

        public bool IsFacturerenEindePeriode
        {
            get
            {
                return this._isFacturerenEindePeriode;
            }
            set
            {
                this.SetProperty(ref this._isFacturerenEindePeriode, value, "IsFacturerenEindePeriode");
            }
        }

        public Indexatielabel WerkcodeIndexatieLabel
        {
            get
            {
                return this._werkcodeIndexatieLabel;
            }
            set
            {
                this.SetProperty(ref this._werkcodeIndexatieLabel, value, "WerkcodeIndexatieLabel");
            }
        }

        public Indexatielabel ArtikelIndexatieLabel
        {
            get
            {
                return this._artikelIndexatieLabel;
            }
            set
            {
                this.SetProperty(ref this._artikelIndexatieLabel, value, "ArtikelIndexatieLabel");
            }
        }

        public bool IndexatielabelsVereist
        {
            get
            {
                return this._indexatielabelsVereist;
            }
            set
            {
                this.SetProperty(ref this._indexatielabelsVereist, value, "IndexatielabelsVereist");
            }
        }
        /// <summary>
        /// Gets/sets Factuurafspraak-startdatum
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = "StartdatumFactuurafspraken")]
        [Required(ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = "Required")]
        public DateTime? StartdatumFactuurafspraken
        {
            get
            {
                return this._startdatumFactuurafspraken;
            }
            set
            {
                // The change handler copies every new value into StartdatumPeriodiekeFacturen and
                // re-raises both end dates so their comparison rules are checked again.
                this.SetProperty(ref this._startdatumFactuurafspraken, value, "StartdatumFactuurafspraken");
            }
        }


        /// <summary>
        /// Gets/sets Factuurafspraak-startdatum van periodieke Facturen.
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = "StartdatumPeriodiekeFacturen")]
        [Required(ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = "Required")]
        public DateTime? StartdatumPeriodiekeFacturen
        {
            get
            {
                return this._startdatumPeriodiekeFacturen;
            }
            set
            {
                // Also required by the worker, which throws InvalidOperationException if it is
                // still empty when the batch starts.
                this.SetProperty(ref this._startdatumPeriodiekeFacturen, value, "StartdatumPeriodiekeFacturen");
            }
        }



        /// <summary>
        /// Gets/sets Factuurafspraak-einddatum van periodieke Facturen.
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = "EinddatumPeriodiekeFacturen")]
        [Required(ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = "Required")]
        [GreaterThanOrEqualTo("StartdatumPeriodiekeFacturen", DisplayValue = true, ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = "CompareToDateTimeValue")]
        public DateTime? EinddatumPeriodiekeFacturen
        {
            get
            {
                // Must be on or after StartdatumPeriodiekeFacturen; CreëerFactuurafspraken does
                // not store it directly but passes it to FactuurafspraakCalculatieService to
                // derive FacturatieEinddatum.
                return this._einddatumPeriodiekeFacturen;
            }
            set
            {
                this.SetProperty(ref this._einddatumPeriodiekeFacturen, value, "EinddatumPeriodiekeFacturen");
            }
        }


        /// <summary>
        /// Gets/sets Factuurafspraak-einddatum
        /// </summary>
        [Display(ResourceType = typeof(DisplayNames), Name = "EinddatumFactuurafspraken")]
        [GreaterThanOrEqualTo("StartdatumFactuurafspraken", DisplayValue = true, ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = "CompareToDateTimeValue")]
        [GreaterThanOrEqualTo("EinddatumPeriodiekeFacturen", DisplayValue = true, ErrorMessageResourceType = typeof(ErrorMessages), ErrorMessageResourceName = "CompareToDateTimeValue")]
        public DateTime? EinddatumFactuurafspraken
        {
            get
            {
                // Optional, unlike the other dates, but when set it must not precede either the
                // agreement start date or the periodic end date; the nullable value goes straight
                // onto each new agreement.
                return this._einddatumFactuurafspraken;
            }
            set
            {
                this.SetProperty(ref this._einddatumFactuurafspraken, value, "EinddatumFactuurafspraken");
            }
        }

        /// <summary>
        /// Gets/sets de basis voor het berekenen van doorgezette facturen
        /// </summary>
        public string ContinueerCalculatieBasis
        {
            get
            {
                // Display text only; it is refreshed through the change handler whenever
                // ContinueerBasisIsBegrootBedrag changes.
                return ContinueerBasisIsBegrootBedrag ? "begroot bedrag" : "bedragen van de basis factuurafspraak";
            }
        }

        /// <summary>
        /// Gets Collectie met basis-factuurafspraken
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<Factuurafspraak> Basisfactuurafspraken { get; } = new System.Collections.ObjectModel.ObservableCollection<Factuurafspraak>();

        /// <summary>
        /// Gets/sets of het bedrag van de basisfactuurafspraak gebruikt wordt of het ingevulde begrote bedrag van het bestaande contract
        /// </summary>
        public bool ContinueerBasisIsBegrootBedrag
        {
            get
            {
                // Chooses the invoice route in CreëerPeriodiekeFacturen: true uses the agreed
                // (estimated) amount spread over the periods, false copies the previous periodic
                // invoice. When true, IsValid also requires EinddatumPeriodiekeFacturen and each
                // agreement needs a positive AfgesprokenBedrag.
                return this._continueerBasisIsBegrootBedrag;
            }
            set
            {
                this.SetProperty(ref this._continueerBasisIsBegrootBedrag, value, "ContinueerBasisIsBegrootBedrag");
            }
        }

        public AfrondingsMethodes AfrondingsMethode
        {
            get
            {
                return this._afrondingsMethode;
            }
            set
            {
                // Written onto every base agreement before copying and onto every generated
                // invoice.
                this.SetProperty(ref this._afrondingsMethode, value, "AfrondingsMethode");
            }
        }

        public string AfrondingsMethodeOmschrijving
        {
            get
            {
                // Shows the Description attribute of the chosen enum value; it is re-raised from
                // the change handler.
                return AfrondingsMethode.GetDescriptionAttribute().Description;
            }
        }

        public FactuurregelTekstOpties FactuurregelTekstOptie
        {
            get
            {
                return _factuurregelTekstOptie;
            }
            set
            {
                // Assigned without SetProperty, so both notifications fire even when the value is
                // unchanged, and the description property is refreshed together with the option.
                _factuurregelTekstOptie = value;
                this.RaisePropertyChanged("FactuurregelTekstOptie");
                this.RaisePropertyChanged("FactuurregelTekstOptieOmschrijving");
            }
        }

        public string FactuurregelTekstOptieOmschrijving
        {
            get
            {
                return FactuurregelTekstOptie.GetDescriptionAttribute().Description;
            }
        }

        public bool BatchContinuationCompleted
        {
            get
            {
                return this._batchContinuationCompleted;
            }
            set
            {
                this.SetProperty(ref this._batchContinuationCompleted, value, "BatchContinuationCompleted");
            }
        }

        #endregion

        #region Commands

        /// <summary>
        /// Gets the command for selecting a afspraaknaam.
        /// </summary>
        public ICommand SelectNaamCommand { get; private set; }

        /// <summary>
        /// Gets the command for selecting a werkcode indexatie label.
        /// </summary>
        public ICommand SelectWerkcodeIndexatieLabelCommand { get; private set; }

        /// <summary>
        /// Gets the command for clearing the werkcode indexatie label
        /// </summary>
        public ICommand ClearWerkcodeIndexatieLabelCommand { get; private set; }

        /// <summary>
        /// Gets the command for selecting a artikel indexatie label.
        /// </summary>
        public ICommand SelectArtikelIndexatieLabelCommand { get; private set; }

        /// <summary>
        /// Gets the command for clearing the artikel indexatie label
        /// </summary>
        public ICommand ClearArtikelIndexatieLabelCommand { get; private set; }

        /// <summary>
        /// Gets the command for opening the IndexeerOpties-window
        /// </summary>
        public ICommand OpenIndexeerOptiesCommand { get; private set; }

        #endregion

        #region Overrides

        /// <summary>
        /// Only the two clear commands have a CanExecute, and each is enabled only while its label
        /// is set.
        /// </summary>
        protected override void CreateCommands()
        {
            this.SelectNaamCommand = new RelayCommand(
                (execute) => this.SelectNaam());

            this.SelectWerkcodeIndexatieLabelCommand = new RelayCommand(
                (execute) => this.SelectWerkcodeIndexatieLabel());

            this.ClearWerkcodeIndexatieLabelCommand = new RelayCommand(
                (execute) => this.ClearWerkcodeIndexatieLabel(),
                (canExecute) => this.CanClearWerkcodeIndexatieLabel());

            this.SelectArtikelIndexatieLabelCommand = new RelayCommand(
                (execute) => this.SelectArtikelIndexatieLabel());

            this.ClearArtikelIndexatieLabelCommand = new RelayCommand(
                (execute) => this.ClearArtikelIndexatieLabel(),
                (canExecute) => this.CanClearArtikelIndexatieLabel());

            this.OpenIndexeerOptiesCommand = new RelayCommand(
                (execute) => this.OpenIndexeerOpties());
        }

        protected override void LoadData()
        {
            // Switches off the context's automatic change detection, then loads all BTW types and
            // codes into the context before the base class loads its data.
            this.DbContext.Configuration.AutoDetectChangesEnabled = false;
            this.DbContext.BtwTypen.Load();
            this.DbContext.BtwCodes.Load();

            base.LoadData();
        }

        protected override void OnLoaded()
        {
            // Validates all properties first so that required-field messages show as soon as the
            // window opens, and only then fills the agreement list.
            this._validator.Validate(true);

            LaadBasisFactuurafspraken();
        }

        /// <summary>
        /// Select afspraaknaam
        /// </summary>
        private void SelectNaam()
        {
            // The name is taken from the picker only when it confirms; cancelling leaves Naam
            // unchanged.
            var viewModel = new AfspraaknaamSelectViewModel();
            viewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                var dialogModel = sender as AfspraaknaamSelectViewModel;
                if (dialogModel != null)
                {
                    this.Naam = dialogModel.CurrentNaam.Naam;
                }
            };
            WindowService.Current.ShowDialog(viewModel);
        }

        /// <summary>
        /// Select de werkcode indexatie label
        /// </summary>
        public void SelectWerkcodeIndexatieLabel()
        {
            // The current label is passed in as the picker's starting selection.
            var viewModel = new SelectIndexatieLabelDialogModel(this.WerkcodeIndexatieLabel);
            viewModel.DialogConfirmed += (sender, _) =>
            {
                var model = sender as SelectIndexatieLabelDialogModel;
                if (model != null)
                {
                    // Fetches the label again by ID from this dialog's own DbContext, so the
                    // entity later linked to the new agreements comes from the context that saves
                    // them; Single throws if no row or more than one row matches.
                    this.WerkcodeIndexatieLabel = this.DbContext.Indexatielabels.Single(indexatielabel => indexatielabel.ID == model.SelectedIndexatieLabel.ID);
                }
            };
            WindowService.Current.ShowDialog(viewModel);
        }

        /// <summary>
        /// Clear de werkcode indexatie label
        /// </summary>
        private void ClearWerkcodeIndexatieLabel()
        {
            this.WerkcodeIndexatieLabel = null;
        }

        private bool CanClearWerkcodeIndexatieLabel()
        {
            return this.WerkcodeIndexatieLabel != null;
        }

        /// <summary>
        /// Select de artikel indexatie label
        /// </summary>
        private void SelectArtikelIndexatieLabel()
        {
            var viewModel = new SelectIndexatieLabelDialogModel(this.ArtikelIndexatieLabel);
            viewModel.DialogConfirmed += (sender, eventArgs) =>
            {
                var model = sender as SelectIndexatieLabelDialogModel;
                if (model != null)
                {
                    // Same lookup as for the werkcode label, but stored as the artikel label; it
                    // throws in the same cases.
                    this.ArtikelIndexatieLabel = this.DbContext.Indexatielabels.Single(indexatielabel => indexatielabel.ID == model.SelectedIndexatieLabel.ID);
                }
            };
            WindowService.Current.ShowDialog(viewModel);
        }

        /// <summary>
        /// Clear de artikel indexatie label
        /// </summary>
        private void ClearArtikelIndexatieLabel()
        {
            this.ArtikelIndexatieLabel = null;
        }

        private bool CanClearArtikelIndexatieLabel()
        {
            return this.ArtikelIndexatieLabel != null;
        }

        /// <summary>
        /// Opens the IndexeerOpties-window
        /// </summary>
        public void OpenIndexeerOpties()
        {
            // The calculation settings dialog gets this view model instance itself.
            var viewModel = new ContinueerFactuurafsprakenBerekeningBedragenViewModel(this);
            WindowService.Current.ShowDialog(viewModel);
        }

        #endregion

        #region Validation

        public string this[string propertyName]
        {
            get
            {
                var error = string.Empty;

                // A read-only dialog reports no field errors at all.
                if (this.IsReadOnly)
                {
                    return error;
                }

                if (this._validator.ValidationErrors.ContainsKey(propertyName))
                {
                    // A property can hold several messages; only the first one is shown.
                    error = this._validator.ValidationErrors[propertyName].First();
                }

                return error;
            }
        }

        public string Error
        {
            get
            {
                // No object-level error is reported; all messages come per property or through
                // ValidationErrors.
                return string.Empty;
            }
        }

        public override List<string> ValidationErrors
        {
            get
            {
                // Builds a new list on every read: context errors first, then the first validator
                // message for each failing property.
                var result = new List<string>();
                if (this.IsReadOnly || this.DbContext == null)
                {
                    return result;
                }

                if (this.DbContext.ValidationErrors != null)
                {
                    result.AddRange(this.DbContext.ValidationErrors);
                }
                result.AddRange(this._validator.ValidationErrors.Keys.Select(key => this._validator.ValidationErrors[key].First()));

                return result;
            }
        }

        public override bool IsValid
        {
            get
            {
                // Combines the base validity with the attribute rules before applying the two
                // rules below.
                var result = base.IsValid && this._validator.IsValid();

                // With the estimated amount as basis a periodic end date is required; missing it
                // makes the dialog invalid even when the attributes pass.
                if (this.ContinueerBasisIsBegrootBedrag && !this.EinddatumPeriodiekeFacturen.HasValue)
                {
                    if (!this.ValidationErrors.Contains("Als je begroot bedrag als basis voor periodefacturen wilt gebruiken dan moet de einddatum voor de facturen ingevuld zijn."))
                    {
                        this.ValidationErrors.Add("Als je begroot bedrag als basis voor periodefacturen wilt gebruiken dan moet de einddatum voor de facturen ingevuld zijn.");
                    }
                    result = false;
                }
                else
                {
                    if (this.ValidationErrors.Contains("Als je begroot bedrag als basis voor periodefacturen wilt gebruiken dan moet de einddatum voor de facturen ingevuld zijn."))
                    {
                        this.ValidationErrors.Remove("Als je begroot bedrag als basis voor periodefacturen wilt gebruiken dan moet de einddatum voor de facturen ingevuld zijn.");
                    }
                }

                // The year-bearing text option needs a year code to replace the old one, so a
                // missing Jaarcode makes the dialog invalid under that option.
                if (this.FactuurregelTekstOptie == FactuurregelTekstOpties.BoekjaarEnOmschrijvingBasisFactuur)
                {
                    if (!this.Jaarcode.HasValue)
                    {
                        result = false;
                    }
                }

                return result;
            }
        }

        #endregion

        #region Methods

        protected override bool CanConfirm()
        {
            // The confirm button follows the full IsValid check, including the two extra rules.
            return this.IsValid;
        }

        protected override void Confirm()
        {
            // The progress maximum is the number of loaded base agreements, and the worker reports
            // a running count rather than a percentage. With 4 agreements, the report after the
            // third save is 3 of 4.
            var progressWindow = new ProgressWindow("Continueren factuurafspraken", "Factuurafspraak", this.Basisfactuurafspraken.Count)
            {
                Owner = WindowService.Current.MainWindow,
                IsCancelEnabled = true
            };

            var batchContinuationService = new BackgroundWorker
            {
                WorkerReportsProgress = true,
                WorkerSupportsCancellation = true
            };
            // ProgressChanged is raised on the thread that started the worker, so the window can
            // be updated directly.
            batchContinuationService.ProgressChanged += (sender, eventArgs) =>
            {
                progressWindow.UpdateProgress(eventArgs.ProgressPercentage);
            };
            batchContinuationService.RunWorkerCompleted += (sender, eventArgs) =>
            {
                // After a cancellation this handler leaves the progress window as it is and shows
                // nothing.
                if (eventArgs.Cancelled)
                {
                    return;
                }

                // Any exception thrown in DoWork, including the checks below and failures while
                // saving, arrives here as eventArgs.Error and is shown in an error dialog after
                // the progress window closes.
                if (eventArgs.Error != null)
                {
                    progressWindow.Close();
                    WindowService.Current.ShowErrorDialog(eventArgs.Error);
                }
                else
                {
                    progressWindow.Close();
                }
            };
            batchContinuationService.DoWork += (sender, eventArgs) =>
            {
                // These values are checked again on the worker thread because .Value below would
                // throw on null. The exception text then reaches the user through
                // RunWorkerCompleted.
                if (!this.Jaarcode.HasValue) throw new InvalidOperationException("Boekjaar is verplicht");
                if (!this.StartdatumFactuurafspraken.HasValue) throw new InvalidOperationException("Startdatum factuurafspraken is verplicht");
                if (!this.StartdatumPeriodiekeFacturen.HasValue) throw new InvalidOperationException("Startdatum periodefacturen is verplicht");
                if (!this.EinddatumPeriodiekeFacturen.HasValue) throw new InvalidOperationException("Einddatum periodefacturen is verplicht");
                // TakeWhile checks CancellationPending before yielding each agreement, so a cancel
                // stops the batch before the next agreement starts. Agreements already handled
                // stay saved, because each one is saved within its own iteration.
                this.CreëerFactuurafspraken(this.Basisfactuurafspraken.TakeWhile(_ => !batchContinuationService.CancellationPending), this.Naam, this.Omschrijving,
                    this.Jaarcode.Value,
                    this.StartdatumFactuurafspraken.Value,
                    this.StartdatumPeriodiekeFacturen.Value,
                    this.EinddatumPeriodiekeFacturen.Value,
                    this.EinddatumFactuurafspraken,
                    this.IsFacturerenEindePeriode,
                    this.WerkcodeIndexatieLabel,
                    this.ArtikelIndexatieLabel,
                    batchContinuationService.ReportProgress);
                // CreëerFactuurafspraken sets BatchContinuationCompleted to true even when
                // TakeWhile stopped early, so a pending cancel marks the worker as cancelled and
                // sets the flag back to false.
                if (batchContinuationService.CancellationPending)
                {
                    eventArgs.Cancel = true;
                    this.BatchContinuationCompleted = false;
                }
            };
            progressWindow.Canceled += (sender, eventArgs) =>
            {
                this.BatchContinuationCompleted = false;
                // CancelAsync only sets CancellationPending; the agreement in progress is finished
                // and saved first.
                batchContinuationService.CancelAsync();
            };

            // The worker starts before the modal progress window opens; ShowDialog blocks until
            // that window closes, and only then does the base Confirm run.
            batchContinuationService.RunWorkerAsync();
            progressWindow.ShowDialog();

            base.Confirm();
        }

        private void LaadBasisFactuurafspraken()
        {
            // Loads the selected agreements with the related data needed for copying and display.
            // The filter keeps only agreements that have at least one non-base invoice with
            // AfspraakStartdatum set; other requested IDs are left out without an error.
            var factuurafspraken = this.DbContext.Factuurafspraken
                .Include("Relatie.Klant")
                .Include("FactuurNaarRelatie.Klant")
                .Include("Entiteit")
                .Include("Personeelslid")
                .Include("Contactpersoon.Persoon")
                .Include("Afspraakregels")
                .Include("Facturen")
                .Where(factuurafspraak => _basisFactuurafsprakenIds.Contains(factuurafspraak.ID) &&
                                          factuurafspraak.Facturen.Any(factuur => factuur.IsAfspraakBasisfactuur == false &&
                                                                                  factuur.AfspraakStartdatum != null))
            .ToArray();

            foreach (var factuurafspraak in factuurafspraken)
            {
                // Both counts come from the invoices loaded by Include("Facturen"); an invoice
                // counts as sent when DefinitiefDatum is set.
                factuurafspraak.AantalFacturen = factuurafspraak.Facturen.Count;
                factuurafspraak.AantalVerzondenFacturen = factuurafspraak.Facturen.Count(factuur => factuur.DefinitiefDatum != null);
            }

            // Fills the observable list shown in the dialog; it is also the source the worker
            // later enumerates.
            this.Basisfactuurafspraken.AddRange(factuurafspraken);
        }

        private void CreëerFactuurafspraken(System.Collections.Generic.IEnumerable<Factuurafspraak> basisFactuurafspraken, 
                                            string naam,
                                            string omschrijving,
                                            int jaarcode,
                                            DateTime startdatumFactuurafspraken, 
                                            DateTime startdatumPeriodiekeFacturen,
                                            DateTime einddatumPeriodiekeFacturen, 
                                            DateTime? einddatumFactuurafspraken,
                                            bool facturerenEindePeriode,
                                            Indexatielabel werkcodeIndexatielabel = null,
                                            Indexatielabel artikelIndexatielabel = null,
                                            Action<int> updateVoortgang = null)
        {
            // The name check repeats the Required rule on Naam, so the worker cannot create
            // unnamed agreements.
            if (basisFactuurafspraken == null)
            {
                throw new ArgumentNullException("basisFactuurafspraken");
            }
            if (string.IsNullOrEmpty(naam))
            {
                throw new ArgumentNullException("naam");
            }

            // increment counts finished agreements for progress reporting; creationDate is taken
            // once, so every copy and label record in one batch has the same timestamp.
            var increment = 0;
            var creationDate = DateTime.Now;

            foreach (var basisFactuurafspraak in basisFactuurafspraken)
            {
                increment++;
                // The chosen rounding method and text option are first written onto the loaded
                // base agreement. The copy then takes the text option from it, and
                // basisFactuurafspraak.AfrondingsMethode is passed on to invoice creation.
                basisFactuurafspraak.AfrondingsMethode = this.AfrondingsMethode;
                basisFactuurafspraak.FactuurregelTekstOptie = this.FactuurregelTekstOptie;
                // An agreement without a start date stops the whole batch with an error;
                // agreements handled earlier in the loop are already saved.
                if (basisFactuurafspraak.Startdatum == null)
                {
                    throw new InvalidOperationException(
                        $"Basis factuurafspraak {basisFactuurafspraak.Naam} van {basisFactuurafspraak.Relatie} heeft geen startdatum");
                }

                // Read before the copy is made. When no non-base invoice has both a start and an
                // end date this returns null, and CreëerPeriodiekeFacturen then throws
                // ArgumentNullException.
                var eerstePeriodiekeFactuur = this.LaadEerstePeriodiekeFactuur(basisFactuurafspraak);
                var factuurafspraak = basisFactuurafspraak.KopieerInclusiefRegels();
                factuurafspraak.FactuurregelTekstOptie = basisFactuurafspraak.FactuurregelTekstOptie;
                factuurafspraak.Naam = naam;
                factuurafspraak.Omschrijving = omschrijving;

                // The service receives the text option plus the old and the new year code, and it
                // is used to rewrite the book year in the invoice description.
                var tekstRegelKopieerder = new FactuurTekstOptiesService(factuurafspraak.FactuurregelTekstOptie, basisFactuurafspraak.Jaarcode, jaarcode);
                // The year in the description is replaced only when the option includes the book
                // year and the base agreement has a year code; otherwise the description is copied
                // unchanged.
                if (factuurafspraak.FactuurregelTekstOptie is FactuurregelTekstOpties.BoekjaarEnOmschrijvingBasisFactuur
                                                           && basisFactuurafspraak.Jaarcode != null)
                {
                    factuurafspraak.FactuurOmschrijving = tekstRegelKopieerder.ReplaceBookyear(basisFactuurafspraak.FactuurOmschrijving);
                }
                else
                {
                    factuurafspraak.FactuurOmschrijving = basisFactuurafspraak.FactuurOmschrijving;
                }
                factuurafspraak.Jaarcode = jaarcode;
                factuurafspraak.Startdatum = startdatumFactuurafspraken;
                factuurafspraak.FacturatieStartdatum = startdatumPeriodiekeFacturen;
                // FacturatieEinddatum is derived by FactuurafspraakCalculatieService from the
                // entered dates and the copy's period unit and count, rather than taken directly
                // from the entered end date.
                factuurafspraak.FacturatieEinddatum = FactuurafspraakCalculatieService.BerekenEinddatumPeriodiekeFacturen(startdatumPeriodiekeFacturen, einddatumPeriodiekeFacturen, factuurafspraak.PeriodeEenheid, factuurafspraak.PeriodeAantalEenheden);
                factuurafspraak.Einddatum = einddatumFactuurafspraken;

                // Materialised with ToList so the periods are calculated once and passed as a
                // fixed list.
                var factuurperioden = this.BerekenFactuurperioden(factuurafspraak, startdatumPeriodiekeFacturen, einddatumPeriodiekeFacturen, facturerenEindePeriode).ToList();
                // The dialog-wide ContinueerBasisIsBegrootBedrag chooses the route for every
                // agreement; the base year code, or 0 when it has none, is passed as the old book
                // year.
                var periodiekeFacturen = this.CreëerPeriodiekeFacturen(factuurafspraak, eerstePeriodiekeFactuur, factuurperioden, werkcodeIndexatielabel, artikelIndexatielabel, basisFactuurafspraak.AfrondingsMethode, ContinueerBasisIsBegrootBedrag, basisFactuurafspraak.Jaarcode ?? 0).ToList();
                factuurafspraak.Facturen.AddRange(periodiekeFacturen);
                // The agreed amount becomes the sum of the new invoices' BedragExBtw, replacing
                // any per-year value set during invoice creation. For example, twelve invoices of
                // 100 give 1200.
                factuurafspraak.AfgesprokenBedrag = periodiekeFacturen.Sum((factuur) => factuur.BedragExBtw);

                this.DbContext.Factuurafspraken.Add(factuurafspraak);

                // Links the base agreement to its copy, with the batch timestamp and the current
                // user looked up by ID; FirstOrDefault leaves Personeelslid null when no staff
                // member matches.
                var factuurAfspraakKopie = new FactuurafspraakKopie
                {
                    Datum = creationDate,
                    Personeelslid =
                        this.DbContext.Personeel.FirstOrDefault(personeelslid =>
                            personeelslid.ID == ApplicationState.Current.Gebruiker.ID),
                    Factuurafspraak = basisFactuurafspraak,
                    KopieFactuurafspraak = factuurafspraak
                };
                this.DbContext.FactuurafspraakKopieën.Add(factuurAfspraakKopie);

                // Each chosen label is recorded against the copy and the first new invoice; First
                // throws if no periods, and therefore no invoices, were produced.
                if (werkcodeIndexatielabel != null)
                {
                    var factuurAfspraakIndexatieLabel = new FactuurafspraakIndexatielabel
                    {
                        Afspraak = factuurafspraak,
                        Indexatielabel = werkcodeIndexatielabel,
                        IsArtikel = false,
                        EerstePeriodiekeFactuur = periodiekeFacturen.First(),
                        Personeelslid =
                            this.DbContext.Personeel.FirstOrDefault(personeelslid =>
                                personeelslid.ID == ApplicationState.Current.Gebruiker.ID),
                        Datum = creationDate
                    };
                    this.DbContext.FactuurafspraakIndexatielabels.Add(factuurAfspraakIndexatieLabel);
                }
                // Same record as above, with IsArtikel set to true to mark the artikel label.
                if (artikelIndexatielabel != null)
                {
                    var factuurAfspraakIndexatieLabel = new FactuurafspraakIndexatielabel
                    {
                        Afspraak = factuurafspraak,
                        Indexatielabel = artikelIndexatielabel,
                        IsArtikel = true,
                        EerstePeriodiekeFactuur = periodiekeFacturen.First(),
                        Personeelslid =
                            this.DbContext.Personeel.FirstOrDefault(personeelslid =>
                                personeelslid.ID == ApplicationState.Current.Gebruiker.ID),
                        Datum = creationDate
                    };
                    this.DbContext.FactuurafspraakIndexatielabels.Add(factuurAfspraakIndexatieLabel);
                }

                // Saving inside the loop makes each agreement a separate unit of work, which
                // allows a cancel to stop the batch between agreements.
                this.DbContext.Save();

                // Reports the running count, which the progress window receives as its progress
                // value.
                updateVoortgang?.Invoke(increment);
            }
            // Reached when the loop ends, whether all agreements were handled or TakeWhile stopped
            // early after a cancel.
            BatchContinuationCompleted = true;
        }

        private Factuur LaadEerstePeriodiekeFactuur(Factuurafspraak factuurafspraak)
        {
            if (factuurafspraak == null)
            {
                throw new ArgumentNullException("factuurafspraak");
            }
            // Picks the non-base invoice with both period dates set and the earliest
            // AfspraakEinddatum, together with its lines. AsNoTracking keeps this template invoice
            // out of the context's change tracking.
            return this.DbContext.Facturen.AsNoTracking()
                    .Where(factuur => factuur.AfspraakID == factuurafspraak.ID &&
                                        factuur.IsAfspraakBasisfactuur == false &&
                                        factuur.AfspraakStartdatum != null &&
                                        factuur.AfspraakEinddatum != null)
                    .Include(factuur => factuur.Factuurregels)
                    .OrderBy(factuur => factuur.AfspraakEinddatum)
                    .FirstOrDefault();
        }

        private IEnumerable<Factuurperiode> BerekenFactuurperioden(Factuurafspraak factuurafspraak, DateTime startdatumPeriodiekeFacturen, DateTime einddatumPeriodiekeFacturen, bool facturerenEindePeriode = false)
        {
            if (factuurafspraak == null)
            {
                throw new ArgumentNullException("factuurafspraak");
            }

            // Periods follow the copy's unit, unit count and year-rounding flag.
            var factuurperiodeService = new AfspraakperiodeService(factuurafspraak.PeriodeAantalEenheden, factuurafspraak.PeriodeEenheid, factuurafspraak.Abonnement_IsPeriodeJaarafronding);

            // The periodic start date is passed both as the range start and as the reference date.
            var allFactuurPeriodesIncludingNextYear = factuurperiodeService.CalculatePeriodes(startdatumPeriodiekeFacturen, einddatumPeriodiekeFacturen, startdatumPeriodiekeFacturen, facturerenEindePeriode).ToList();

            if (facturerenEindePeriode)
            {
                foreach (var factuurPeriode in allFactuurPeriodesIncludingNextYear)
                {
                    // When billing at the end of the period, each invoice date is moved to that
                    // period's end date.
                    factuurPeriode.Factuurdatum = factuurPeriode.Einddatum;
                }
            }

            // Per-term agreements keep every period. Other types drop the last period by invoice
            // date unless it is 100 percent complete; for example, a range ending halfway through
            // a quarter gives a final period at 50 percent, and that period is removed.
            if (factuurafspraak.Afspraaktype == Afspraaktype.PerTermijn)
            {
                return allFactuurPeriodesIncludingNextYear;
            }
            else
            {
                var lastFactuurperiode = allFactuurPeriodesIncludingNextYear
                    .OrderBy(factuurperiode => factuurperiode.Factuurdatum)
                    .LastOrDefault();
                if (lastFactuurperiode != null && lastFactuurperiode.Volledigheidspercentage != 100)
                {
                    allFactuurPeriodesIncludingNextYear.Remove(lastFactuurperiode);
                }
                return allFactuurPeriodesIncludingNextYear;
            }
        }

        private IEnumerable<Factuur> CreëerPeriodiekeFacturen(Factuurafspraak factuurafspraak,
                                                              Factuur basisfactuur,
                                                              IEnumerable<Factuurperiode> factuurperioden,
                                                              Indexatielabel werkcodeIndexatielabel,
                                                              Indexatielabel artikelIndexatielabel,
                                                              AfrondingsMethodes afrondingsMethode = AfrondingsMethodes.GeenAfronding,
                                                              bool continueerBasisIsBegrootBedrag = true,
                                                              int oldBookyear = 0)
        {
            if (factuurafspraak == null)
            {
                throw new ArgumentNullException("factuurafspraak");
            }
            if (basisfactuur == null)
            {
                throw new ArgumentNullException("basisfactuur");
            }
            if (factuurperioden == null)
            {
                throw new ArgumentNullException("factuurperioden");
            }

            // Checked before either route runs: the estimated-amount route cannot spread a zero or
            // negative agreed amount.
            if (continueerBasisIsBegrootBedrag && factuurafspraak.AfgesprokenBedrag <= decimal.Zero)
            {
                throw new ArgumentNullException("AfgesprokenBedrag begroot bedrag moet hoger zijn dan 0 als gekozen is voor continueren op basis van begroot bedrag");
            }

            List<Factuur> periodiekeFacturen;
            if(continueerBasisIsBegrootBedrag)
            {
                // basisfactuur is passed by ref; each route replaces it with the first new invoice
                // after indexing.
                periodiekeFacturen = this.CreatePeriodicInvoicesBasedOnEstimatedAmount(factuurafspraak, ref basisfactuur, factuurperioden, werkcodeIndexatielabel,
                                                artikelIndexatielabel, afrondingsMethode, oldBookyear);
            }
            else
            {
                periodiekeFacturen = this.CreatePeriodicInvoicesBasedOnPreviousPeriodicAgreement(factuurafspraak, ref basisfactuur, factuurperioden, werkcodeIndexatielabel,
                                                artikelIndexatielabel, afrondingsMethode, oldBookyear);
            }

            return periodiekeFacturen;
        }

        private int GetPeriodsInPeriodEenheid(PeriodeEenheid periodeEenheid)
        {
            int periodsInEenheid;
            // The number of periods per year comes from the PeriodeEenheid's Description attribute
            // parsed as an integer; a description that is not a number gives 0.
            if (Int32.TryParse(periodeEenheid.GetDescriptionAttribute().Description, out periodsInEenheid))
            {
                return periodsInEenheid;
            }
            else
            {
                return 0;
            }
        }

        /// <summary>
        /// Takes the copy's agreed amount and raises it by the dialog's werkcode label percentage
        /// when that is above zero. It divides by the periods per unit and rounds. If the unit's
        /// description parses to 12 and the amount is 1200 with no label, a period gets 100 after
        /// rounding, or 1200 per year when returnAmountPerYear is set. Rounding before multiplying
        /// makes the yearly figure a whole multiple of the rounded period amount.
        /// </summary>
        private decimal CalculateEstimatedAmount(Factuurafspraak factuurafspraak,
                                                 AfrondingsMethodes afrondingsMethode,
                                                 bool returnAmountPerYear)
        {
            decimal estimatedAmount = factuurafspraak.AfgesprokenBedrag;

            // This reads the dialog's WerkcodeIndexatieLabel property, not a label passed in as a
            // parameter.
            if (WerkcodeIndexatieLabel?.Percentage > 0)
            {
                estimatedAmount = factuurafspraak.AfgesprokenBedrag * (1 + WerkcodeIndexatieLabel.Percentage / 100);
            }

            var afrondingsService = new AfrondingsSerivce();

            // A unit whose description is not a number would lead to division by zero, so the
            // method throws before dividing.
            if (GetPeriodsInPeriodEenheid(factuurafspraak.PeriodeEenheid) == 0)
            {
                throw new Exception("Invalid periodEenheidId in CalculateEstimatedAmount");
            }

            estimatedAmount = estimatedAmount / GetPeriodsInPeriodEenheid(factuurafspraak.PeriodeEenheid);
            estimatedAmount = afrondingsService.Afronden(afrondingsMethode, estimatedAmount);

            if (returnAmountPerYear)
            {
                estimatedAmount = estimatedAmount * GetPeriodsInPeriodEenheid(factuurafspraak.PeriodeEenheid);
            }

            return estimatedAmount;
        }

        private List<Factuur> CreatePeriodicInvoicesBasedOnEstimatedAmount(Factuurafspraak factuurafspraak,
                                                                           ref Factuur basisfactuur,
                                                                           IEnumerable<Factuurperiode> factuurperioden,
                                                                           Indexatielabel werkcodeIndexatielabel,
                                                                           Indexatielabel artikelIndexatielabel,
                                                                           AfrondingsMethodes afrondingsMethode,
                                                                           int oldBookYear = 0)
        {
            var periodiekeFacturen = new List<Factuur>();
            var factuurservice = new FactuurService(this.DbContext);
            var forecastFactuurPeriodes = factuurperioden.ToArray();

            // The order matters: the period amount must come from the original AfgesprokenBedrag
            // before the next line overwrites it with the yearly value; reversing the two lines
            // would apply indexation to an already indexed amount.
            var estimatedAmount = this.CalculateEstimatedAmount(factuurafspraak, afrondingsMethode, false);
            factuurafspraak.AfgesprokenBedrag = CalculateEstimatedAmount(factuurafspraak, afrondingsMethode, true);

            foreach (var factuurperiode in forecastFactuurPeriodes)
            {
                // Each invoice is built from the current basisfactuur; after the first period that
                // is the newly indexed invoice, not the loaded template.
                var periodiekeFactuur = factuurservice.CreateAfspraakfactuur(factuurafspraak,
                false,
                basisfactuur,
                basisfactuur.FactuursjabloonID,
                factuurperiode.Startdatum,
                factuurperiode.Einddatum,
                factuurperiode.Factuurdatum,
                basisfactuur.IsIncasso, 
                oldBookYear);

                periodiekeFactuur.AfrondingsMethode = afrondingsMethode;
                // Only the first period's invoice is indexed, using the estimated period amount;
                // it then becomes the template for all later periods.
                if (factuurperiode == forecastFactuurPeriodes.First())
                {
                    new FactuurIndexatieService(this.DbContext)
                    {
                        WerkcodeIndexatielabel = werkcodeIndexatielabel,
                        ArtikelIndexatielabel = artikelIndexatielabel
                    }.Indexeer(periodiekeFactuur, basisIsBegrootBedrag: true, estimatedAmount);
                    basisfactuur = periodiekeFactuur;
                }
                periodiekeFacturen.Add(periodiekeFactuur);
            }

            return periodiekeFacturen;
        }

        private List<Factuur> CreatePeriodicInvoicesBasedOnPreviousPeriodicAgreement(Factuurafspraak factuurafspraak,
                                                                                     ref Factuur basisfactuur,
                                                                                     IEnumerable<Factuurperiode> factuurperioden,
                                                                                     Indexatielabel werkcodeIndexatielabel,
                                                                                     Indexatielabel artikelIndexatielabel,
                                                                                     AfrondingsMethodes afrondingsMethode,
                                                                                     int oldBookyear)
        {
            var periodiekeFacturen = new List<Factuur>();
            var factuurservice = new FactuurService(this.DbContext);
            var forecastFactuurPeriodes = factuurperioden.ToArray();

            foreach (var factuurperiode in forecastFactuurPeriodes) 
            {
                // Periods starting after the agreement's calculated FacturatieEinddatum end the
                // loop; periods are assumed to be in date order.
                if (factuurafspraak.FacturatieEinddatum < factuurperiode.Startdatum)
                {
                    break;
                }

                var periodiekeFactuur = factuurservice.CreateAfspraakfactuur(factuurafspraak,
                false,
                basisfactuur,
                basisfactuur.FactuursjabloonID,
                factuurperiode.Startdatum,
                factuurperiode.Einddatum,
                factuurperiode.Factuurdatum,
                basisfactuur.IsIncasso,
                oldBookyear);

                periodiekeFactuur.AfrondingsMethode = afrondingsMethode;
                // The first invoice is indexed from its own lines, with no estimated amount, and
                // becomes the template for the rest.
                if (factuurperiode == forecastFactuurPeriodes.First())
                {
                    new FactuurIndexatieService(this.DbContext)
                    {
                        WerkcodeIndexatielabel = werkcodeIndexatielabel,
                        ArtikelIndexatielabel = artikelIndexatielabel
                    }.Indexeer(periodiekeFactuur, basisIsBegrootBedrag: false, decimal.Zero);
                    basisfactuur = periodiekeFactuur;
                }
                periodiekeFacturen.Add(periodiekeFactuur);
            }

            return periodiekeFacturen;
        }

        #endregion

        #region Event Handlers

        private void BerekenPeriodiekeFacturenDatumbereik()
        {
            // Without a year code, the dates the user entered are left unchanged.
            if (!this.Jaarcode.HasValue)
            {
                return;
            }
            // These assignments go through the setters, so the start date in turn is copied into
            // StartdatumPeriodiekeFacturen by the change handler. For 2025 the dates become 1
            // January 2025 and 31 December 2025.
            this.StartdatumFactuurafspraken = new DateTime(this.Jaarcode.Value, 1, 1);
            this.EinddatumPeriodiekeFacturen = new DateTime(this.Jaarcode.Value, 12, 31);
            this.EinddatumFactuurafspraken = new DateTime(this.Jaarcode.Value, 12, 31);
        }

        private void BepaalFactuurregelTekstOptie()
        {
            // Without a year code there is no book year to replace, so only the base description
            // is used.
            this.FactuurregelTekstOptie =
                this.Jaarcode == null
                    ? FactuurregelTekstOpties.OmschrijvingBasisFactuur
                    : FactuurregelTekstOpties.BoekjaarEnOmschrijvingBasisFactuur;
        }

        private void Validator_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            this.OnPropertyChanged("ValidationErrors");
        }

        /// <summary>
        /// Runs for every property change on this instance, including changes made by this handler,
        /// and always ends by revalidating the property that changed.
        /// </summary>
        private void ContinueerFactuurafsprakenDialogModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            switch (eventArgs.PropertyName)
            {
                case "Jaarcode":
                    this.BerekenPeriodiekeFacturenDatumbereik();
                    this.BepaalFactuurregelTekstOptie();
                    break;
                case "StartdatumFactuurafspraken":
                    this.StartdatumPeriodiekeFacturen = this.StartdatumFactuurafspraken;
                    // Re-raising the end dates makes this handler validate them again against the
                    // new start date, because their GreaterThanOrEqualTo rules depend on it.
                    this.OnPropertyChanged("EinddatumPeriodiekeFacturen");
                    this.OnPropertyChanged("EinddatumFactuurafspraken");
                    break;
                case "EinddatumPeriodiekeFacturen":
                    // The agreement end date must also be on or after the periodic end date, so it
                    // is revalidated.
                    this.OnPropertyChanged("EinddatumFactuurafspraken");
                    break;
                case "ContinueerBasisIsBegrootBedrag":
                    this.OnPropertyChanged("ContinueerCalculatieBasis");
                    break;
                case "AfrondingsMethode":
                    this.OnPropertyChanged("AfrondingsMethodeOmschrijving");
                    break;
            }
            this._validator.Validate(eventArgs.PropertyName, true);
        }

        #endregion

        #region Base methods

        public override void Cleanup()
        {
            // The loaded agreements are released before the base class cleans up.
            this.Basisfactuurafspraken.Clear();
            
            base.Cleanup();
        }

        #endregion
    }
}
