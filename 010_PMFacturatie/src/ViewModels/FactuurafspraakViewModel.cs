/*
 * Defines a read-only holder that bundles an agreement with its indexation labels, first periodic
 * invoice, staff member and date. It also defines the view model that edits a general invoice
 * agreement. FactuurafspraakViewModel listens to its own PropertyChanging and PropertyChanged
 * events. Before Afspraak is replaced it detaches from the old agreement; afterwards it attaches
 * to the new one, loads its basis invoices, caches whether periodic invoices exist and
 * re-announces IsAfgesloten, which in turn raises the editability flags. Relation, contact person
 * and staff member are chosen in dialogs and re-queried through ParentDbContext on confirmation.
 */
namespace PM_Facturatie.ViewModels
{
  using System;
  using System.ComponentModel;
  using System.Data.Entity;
  using System.Linq;
  using System.Windows.Input;
  using BRANODEX;
  using PM_Facturatie.BusinessLogic;
  using PM_Facturatie.MVVM;
  using BRANODEX.Facturatie.Domain;

  /// <summary>
  /// Immutable value holder; only the agreement is required, and every other argument may be null.
  /// </summary>
  public class FactuurafspraakIndexatielabelViewModel
  {
    #region Constructors

    public FactuurafspraakIndexatielabelViewModel(
      Factuurafspraak factuurafspraak,
      Indexatielabel werkcodeIndexatielabel,
      Indexatielabel artikelIndexatielabel,
      Factuur eerstePeriodiekeFactuur,
      Personeelslid personeelslid,
      DateTime? datum)
    {
        // Throws when no agreement is given, before any other property is set.
        Factuurafspraak = factuurafspraak ?? throw new ArgumentNullException("factuurafspraak");

        this.WerkcodeIndexatielabel = werkcodeIndexatielabel;
        this.ArtikelIndexatielabel = artikelIndexatielabel;
        this.EerstePeriodiekeFactuur = eerstePeriodiekeFactuur;
        this.Personeelslid = personeelslid;
        this.Datum = datum;
    }

    #endregion Constructors

    #region Properties

    public Factuurafspraak Factuurafspraak { get; }

    public Indexatielabel WerkcodeIndexatielabel { get; }

    public Indexatielabel ArtikelIndexatielabel { get; }

    public Factuur EerstePeriodiekeFactuur { get; }

    public Personeelslid Personeelslid { get; }

    public DateTime? Datum { get; }

    #endregion Properties
  }

  public class FactuurafspraakViewModel : SubViewModel
  {
    #region Fields

    private Factuurafspraak _afspraak;

    /// <summary>
    /// Cached when Afspraak is assigned and not refreshed afterwards. Invoices created while the
    /// same agreement stays loaded do not change it.
    /// </summary>
    private bool _heeftPeriodiekeFacturen;

    #endregion Fields

    #region Constructors

    public FactuurafspraakViewModel(ViewModel parentViewModel, Entities parentDbContext) : base(parentViewModel, parentDbContext)
    {
      this.PropertyChanging += this.FactuurafspraakViewModel_PropertyChanging;
      this.PropertyChanged += this.FactuurafspraakViewModel_PropertyChanged;
    }

    #endregion Constructors

    #region Properties

    public Factuurafspraak Afspraak
    {
        get => this._afspraak;
        // The event handlers below only react to this assignment if SetProperty raises
        // PropertyChanging and PropertyChanged for it.
        set => this.SetProperty(ref this._afspraak, value, "Afspraak");
    }

    public bool IsAfgesloten
    {
        get => Afspraak?.IsAfgesloten ?? false;

        set
        {
            if (Afspraak.IsAfgesloten == value)
            {
                return;
            }

            // Unlike the subscription view, concept basis invoices do not block closing here (see
            // HeeftConceptFacturen).
            if (value && HeeftConceptFacturen())
            {
                WindowService.Current.ShowMessageDialog($"De afspraak kan niet worden afgesloten omdat het conceptfacturen bevat.{Environment.NewLine}{Environment.NewLine}Alleen afspraken zonder conceptfacturen kunnen worden afgesloten.");
                return;
            }

            Afspraak.IsAfgesloten = value;
            // Only IsAfgesloten is raised here; the view model's own PropertyChanged handler then
            // raises the flags derived from it.
            OnPropertyChanged("IsAfgesloten");
        }
    }

    public bool IsFacturatieInstellingenEditable
    {
        // Editable only while the agreement is open and no periodic invoice existed when it was
        // assigned.
        get => !IsAfgesloten && (!this._heeftPeriodiekeFacturen);
    }

    public bool IsStartdatumEditable
    {
        get => !IsAfgesloten;
    }

    public int[] Jaren
    {
        get => HelperService.GetJaren();
    }

    public PeriodeOmschrijving[] PeriodeOmschrijvingen
    {
        get => PeriodeOmschrijving.PeriodeOmschrijvingen;
    }

#endregion Properties

#region Commands

    public ICommand SelectRelatieCommand { get; private set; }

    private void SelectRelatie()
    {
        var relatieId = Afspraak.Relatie?.ID ?? 0;
        var factuurNaarRelatieId = Afspraak.FactuurNaarRelatie?.ID ?? 0;

        var dialogViewModel = new FactuurRelatieSelectViewModel("Nieuwe factuurafspraak", false, relatieId, factuurNaarRelatieId);
        dialogViewModel.DialogConfirmed += (sender, eventArgs) =>
        {
            var model = sender as FactuurRelatieSelectViewModel;
            if (model != null)
            {
                // Re-fetching with the VAT type and code included ties the selection to
                // ParentDbContext.
                Afspraak.Relatie = ParentDbContext.Relaties
                    .Include(relatie => relatie.Klant.BtwType.BtwCode).SingleOrDefault(relatie => relatie.ID == model.Relatie.ID);

                // Same rule for the invoice recipient: it is stored only when it differs from the
                // relation, otherwise it is cleared.
                if (model.FactuurNaarRelatie != null && model.FactuurNaarRelatie.ID != model.Relatie.ID)
                {
                    Afspraak.FactuurNaarRelatie = ParentDbContext.Relaties
                        .Include(relatie => relatie.Klant.BtwType.BtwCode)
                        .SingleOrDefault(relatie => relatie.ID == model.FactuurNaarRelatie.ID);
                }
                else
                {
                    Afspraak.FactuurNaarRelatie = null;
                }
                Afspraak.Entiteit = ParentDbContext.Entiteiten.SingleOrDefault(entiteit => entiteit.ID == model.Entiteit.ID);
            }
        };
        WindowService.Current.ShowDialog(dialogViewModel);
    }

    /// <summary>
    /// Stricter than the subscription view: a basis invoice or any registrations also lock the
    /// relation.
    /// </summary>
    private bool CanSelectRelatie()
    {
      var factuurafspraak = this.Afspraak;

      // Alleen relatie configureren als het om een conceptafspraak gaat.
      return factuurafspraak != null
        && !factuurafspraak.IsAfgesloten
        && factuurafspraak.Basisfactuur == null
        && !factuurafspraak.HeeftFacturen
        && !factuurafspraak.HeeftRegistraties;
    }

    public ICommand SelectFactuurNaarRelatieCommand { get; private set; }

    /// <summary>
    /// Shares SelectRelatie with SelectRelatieCommand, but also needs a relation to be chosen.
    /// </summary>
    private bool CanSelectFactuurNaarRelatie()
    {
        return CanSelectRelatie() && Afspraak.Relatie != null;
    }

    public ICommand SelectContactpersoonCommand { get; private set; }

    private void SelectContactpersoon()
    {
      // Scoped to the current relation; when invoked through the command, CanSelectContactpersoon
      // ensures one is set.
      var selectContactpersoonDialogModel = new ContactpersoonSelectViewModel(this.Afspraak.Relatie.ID);
      selectContactpersoonDialogModel.DialogConfirmed += (sender, eventArgs) =>
      {
        var model = sender as ContactpersoonSelectViewModel;
        if (model != null)
        {
          this.Afspraak.Contactpersoon = this.ParentDbContext.Contactpersonen
            .Include(c => c.Persoon)
            .SingleOrDefault(r => r.ID == model.CurrentContactpersoon.ID);
        }

        selectContactpersoonDialogModel = sender as ContactpersoonSelectViewModel;
      };
      WindowService.Current.ShowDialog(selectContactpersoonDialogModel);
    }

    private bool CanSelectContactpersoon()
    {
      return this.Afspraak?.Relatie != null;
    }

    public ICommand ClearContactpersoonCommand { get; private set; }

    private void ClearContactpersoon()
    {
      this.Afspraak.Contactpersoon = null;
    }

    private bool CanClearContactpersoon()
    {
      return this.Afspraak?.Contactpersoon != null;
    }

    public ICommand SelectPersoneelslidCommand { get; private set; }

    private void SelectPersoneelslid()
    {
      var dialogViewModel = new PersoneelslidSelectViewModel();
      dialogViewModel.DialogConfirmed += (sender, eventArgs) =>
      {
        var model = sender as PersoneelslidSelectViewModel;
        if (model != null)
        {
          this.Afspraak.Personeelslid = this.ParentDbContext.Personeel.SingleOrDefault(personeelslid => personeelslid.ID == model.CurrentPersoneelslid.ID);
        }
      };
      WindowService.Current.ShowDialog(dialogViewModel);
    }

    public ICommand ClearPersoneelslidCommand { get; private set; }

    private void ClearPersoneelslid()
    {
      this.Afspraak.Personeelslid = null;
    }

    private bool CanClearPersoneelslid()
    {
      return this.Afspraak?.Personeelslid != null;
    }

    /// <summary>
    /// Each command wraps a private method and its Can check, except SelectPersoneelslidCommand,
    /// which is created without a CanExecute check.
    /// </summary>
    protected override void CreateCommands()
    {
        SelectRelatieCommand = new RelayCommand(execute => {
            SelectRelatie();
        }, canExecute => {
            return CanSelectRelatie();
        });
        SelectFactuurNaarRelatieCommand = new RelayCommand(execute => {
            SelectRelatie();
        }, canExecute => {
            return CanSelectFactuurNaarRelatie();
        });
        SelectContactpersoonCommand = new RelayCommand(execute => {
            SelectContactpersoon();
        }, canExecute => {
            return CanSelectContactpersoon();
        });
        ClearContactpersoonCommand = new RelayCommand(execute => {
            ClearContactpersoon();
        }, canExecute => {
            return CanClearContactpersoon();
        });
        SelectPersoneelslidCommand = new RelayCommand(execute => {
            SelectPersoneelslid();
        });
        ClearPersoneelslidCommand = new RelayCommand(execute => {
            ClearPersoneelslid();
        }, canExecute => {
            return CanClearPersoneelslid();
        });
    }

    #endregion Commands

    #region Methods

    /// <summary>
    /// Load runs the query only to bring the agreement's basis invoices into the context's change
    /// tracker; nothing is returned.
    /// </summary>
    private void LoadBasisfacturen()
    {
      this.ParentDbContext.Facturen
        .Where(factuur => factuur.AfspraakID == this._afspraak.ID && factuur.IsAfspraakBasisfactuur)
        .Load();
    }

    /// <summary>
    /// WhereIsAfspraakPeriodiekeFactuur narrows the agreement's invoices further, and Any asks the
    /// database for existence only, without loading rows.
    /// </summary>
    private bool HeeftPeriodiekeFacturen()
    {
      return this.ParentDbContext.Facturen
        .Where(factuur => factuur.AfspraakID == this._afspraak.ID)
        .WhereIsAfspraakPeriodiekeFactuur()
        .Any();
    }

    /// <summary>
    /// Counts only concept invoices of the agreement that are not basis invoices.
    /// </summary>
    private bool HeeftConceptFacturen()
    {
      return this.ParentDbContext.Facturen.Any(factuur => factuur.AfspraakID == this.Afspraak.ID && factuur.FactuurstatusID == (int)Factuurstatus.Concept && factuur.IsAfspraakBasisfactuur == false);
    }

    #endregion Methods

    #region Event handlers

    /// <summary>
    /// Uses the sender rather than Afspraak, so it clears the contact person on whichever agreement
    /// raised the event.
    /// </summary>
    private void Factuurafspraak_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
    {
      var factuurafspraak = sender as Factuurafspraak;
      if (factuurafspraak != null && eventArgs.PropertyName == "Relatie")
      {
        factuurafspraak.Contactpersoon = null;
      }
    }

    /// <summary>
    /// Reads Afspraak while it still holds the outgoing agreement. This must run before the field
    /// is replaced, otherwise the old agreement keeps its subscription.
    /// </summary>
    private void FactuurafspraakViewModel_PropertyChanging(object sender, PropertyChangingEventArgs eventArgs)
    {
      if (eventArgs.PropertyName == "Afspraak")
      {
        if (this.Afspraak != null)
        {
          this.Afspraak.PropertyChanged -= this.Factuurafspraak_PropertyChanged;
        }
      }
    }

    private void FactuurafspraakViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
    {
      switch (eventArgs.PropertyName)
      {
        case "Afspraak":
          if (this.Afspraak != null)
          {
            // Attaching here and detaching in the PropertyChanging handler keeps the handler on
            // the current agreement only.
            this.Afspraak.PropertyChanged += this.Factuurafspraak_PropertyChanged;
            // Basis invoices are only loaded for agreements whose IsAdded is false.
            if (!this.Afspraak.IsAdded)
            {
              this.LoadBasisfacturen();
            }
            // Computed once per assignment; later reads of IsFacturatieInstellingenEditable use
            // this cached value.
            this._heeftPeriodiekeFacturen = this.HeeftPeriodiekeFacturen();
          }
          // Raised even when Afspraak is null, so bindings fall back to IsAfgesloten being false.
          // It also re-enters this handler through the IsAfgesloten case below.
          this.OnPropertyChanged("IsAfgesloten");
          break;
        case "IsAfgesloten":
          // IsFacturatieInstellingenEditable and IsStartdatumEditable both read IsAfgesloten.
          this.OnPropertyChanged("IsFacturatieInstellingenEditable");
          this.OnPropertyChanged("IsStartdatumEditable");
          break;
      }
    }

    #endregion Event handlers
  }
}
