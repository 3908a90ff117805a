/*
 * Edits the settings of a subscription-style invoice agreement (Factuurafspraak) bound to the
 * Afspraak property, using the database context it shares with the parent view model. Assigning
 * Afspraak moves the PropertyChanged subscription to the new agreement. That handler keeps derived
 * values such as FacturatieStartdatum, IndexatieStartdatum and the year-rounding visibility in
 * step with edits. The editability flags read Afspraak and IsAfgesloten, so the IsAfgesloten
 * setter raises notifications for them after each accepted change. The select commands open
 * dialogs and, on confirmation, re-query the chosen entities through ParentDbContext before
 * assigning them to the agreement.
 */
namespace PM_Facturatie.ViewModels
{
  using System;
  using System.Collections.Generic;
  using System.ComponentModel;
  using System.Data.Entity;
  using System.Linq;
  using System.Linq.Expressions;
  using System.Windows.Input;
  using BRANODEX;
  using PM_Facturatie.BusinessLogic;
  using PM_Facturatie.MVVM;
  using BRANODEX.Facturatie.Domain;

  public class AbonnementViewModel : SubViewModel
  {
    #region Fields

    private bool heefAbonnementregels;
    private bool heefPeriodiekeFacturen;
    private Factuurafspraak _afspraak;
    /// <summary>
    /// Agreement types offered for choice in the view. BeheerAbonnement is not among them, and
    /// agreements of that type are locked by the editability checks below.
    /// </summary>
    private List<Afspraaktype> afspraaktypen = new List<Afspraaktype>() { Afspraaktype.FactuurboekContractafspraak, Afspraaktype.FactuurboekAbonnement };

    #endregion Fields

    #region Constructors

    public AbonnementViewModel(ViewModel parentViewModel, Entities parentDbContext) : base(parentViewModel, parentDbContext)
    {
    }

    #endregion Constructors

    #region Properties

    public Factuurafspraak Afspraak
    {
      get => this._afspraak;
      set
      {
        // Detach from the previous agreement first, so edits to an agreement that is no longer
        // shown do not still run the handler and write to it.
        if (this._afspraak != null)
        {
          this._afspraak.PropertyChanged -= Factuurafspraak_PropertyChanged;
        }

        this._afspraak = value;
        if (this._afspraak != null)
        {
          this._afspraak.PropertyChanged += Factuurafspraak_PropertyChanged;
        }

        // Both queries hit the database each time an agreement is assigned.
        this.heefAbonnementregels = this.ParentDbContext.Abonnementregels.Any(r => r.AfspraakID == this._afspraak.ID);
        this.heefPeriodiekeFacturen = this.ParentDbContext.Facturen.Where(f => f.AfspraakID == this._afspraak.ID).WhereIsAfspraakPeriodiekeFactuur().Any();
        OnPropertyChanged("Afspraak");
      }
    }

    public bool IsAfgesloten
    {
        get => Afspraak != null ? Afspraak.IsAfgesloten : false;

        set
        {
            // An unchanged value returns early, without a dialog or notifications.
            if (Afspraak.IsAfgesloten == value)
            {
                return;
            }

            // Only closing is checked; reopening skips the concept-invoice check.
            if (value)
            {
                // Any invoice of this agreement still in Concept status blocks closing, basis
                // invoices included. The agreement then stays open.
                var heeftConceptFacturen = ParentDbContext.Facturen.Any(f => f.AfspraakID == Afspraak.ID && f.FactuurstatusID == (int)Factuurstatus.Concept);

                if (heeftConceptFacturen)
                {
                    WindowService.Current.ShowMessageDialog($"Het abonnement kan niet worden afgesloten omdat het conceptfacturen bevat.\r\n\r\nAlleen abonnementen zonder conceptfacturen kunnen worden afgesloten.");
                    return;
                }
            }

            Afspraak.IsAfgesloten = value;

            // These flags are computed from IsAfgesloten, so the view must be told to re-read them
            // after the change.
            OnPropertyChanged("IsFacturatieInstellingenEditable");
            OnPropertyChanged("IsAfspraaktypeEditable");
            OnPropertyChanged("IsStartdatumEditable");
            OnPropertyChanged("IsAfgesloten");
        }
    }

    /// <summary>
    /// The first billing date is the start date if it falls on the 1st of a month, otherwise the
    /// 1st of the following month. It is null while no start date is set.
    /// </summary>
    public DateTime? FacturatieStartdatum
    {
      get
      {
        if (Afspraak.Startdatum == null)
        {
          return null;
        }

        if (Afspraak.Startdatum.Value.Day == 1)
        {
          return Afspraak.Startdatum;
        }
        else
        {
          // Example: a start on the 15th goes back 14 days to the 1st of that month, then forward
          // one month to the 1st of the next month.
          return Afspraak.Startdatum.Value.AddDays(-Afspraak.Startdatum.Value.Day + 1).AddMonths(1);
        }
      }
    }

    /// <summary>
    /// Billing settings are locked for BeheerAbonnement agreements and for closed agreements. They
    /// are also locked as soon as any subscription line has an end date.
    /// </summary>
    public bool IsFacturatieInstellingenEditable
    {
      get
      {
        if (Afspraak.Afspraaktype == Afspraaktype.BeheerAbonnement)
        {
          return false;
        }

        if (this.IsAfgesloten)
        {
          return false;
        }
        else
        {
          return !Afspraak.Abonnementregels.Any(abonnementregel => abonnementregel.Einddatum != null);
        }
      }
    }

    public bool IsStartdatumEditable
    {
        get => IsFacturatieInstellingenEditable;
    }

    /// <summary>
    /// The type can only change while the agreement is open and has no subscription lines at all,
    /// and never for BeheerAbonnement.
    /// </summary>
    public bool IsAfspraaktypeEditable
    {
      get
      {
        if (Afspraak.Afspraaktype == Afspraaktype.BeheerAbonnement)
        {
          return false;
        }

        return !this.IsAfgesloten && !Afspraak.Abonnementregels.Any();
      }
    }

    /// <summary>
    /// Year rounding is shown only for a period of exactly one year. For example, unit Jaar with 1
    /// unit shows it, while unit Jaar with 2 units hides it.
    /// </summary>
    public bool IsPeriodeJaarafrondingVisible
    {
      get
      {
        return Afspraak.Afspraaktype != Afspraaktype.BeheerAbonnement
          && Afspraak.PeriodeEenheid == PeriodeEenheid.Jaar
          && Afspraak.PeriodeAantalEenheden == 1;
      }
    }

    public PeriodeOmschrijving[] PeriodeOmschrijvingen
    {
        get => PeriodeOmschrijving.AboonementPeriodeOmschrijvingen;
    }

    public List<Afspraaktype> Afspraaktypen
    {
        get => this.afspraaktypen;
    }

                #endregion Properties

                #region Commands

    public ICommand SelectRelatieCommand { get; private set; }
    public ICommand SelectFactuurNaarRelatieCommand { get; private set; }
    public ICommand SelectContactpersoonCommand { get; private set; }
    public ICommand ClearContactpersoonCommand { get; private set; }
    public ICommand SelectPersoneelslidCommand { get; private set; }
    public ICommand ClearPersoneelslidCommand { get; private set; }

    protected override void CreateCommands()
    {
      this.SelectRelatieCommand = new RelayCommand(param =>
      {
        this.SelectRelatie();
      }, param =>
      {
          return this.CanSelectRelatie();
      });

      // Opens the same relation dialog as SelectRelatieCommand, but is only enabled once a
      // relation has been chosen.
      this.SelectFactuurNaarRelatieCommand = new RelayCommand(param =>
      {
        this.SelectRelatie();
      }, param =>
      {
        return this.CanSelectFactuurNaarRelatie();
      });

      this.SelectContactpersoonCommand = new RelayCommand(param =>
      {
        this.SelectContactpersoon();
      }, param =>
      {
        return this.Afspraak != null && this.Afspraak.Relatie != null;
      });

      this.ClearContactpersoonCommand = new RelayCommand(param =>
      {
        this.Afspraak.Contactpersoon = null;
      }, param =>
      {
        return this.Afspraak != null && this.Afspraak.Contactpersoon != null;
      });

      this.SelectPersoneelslidCommand = new RelayCommand(param =>
      {
        this.SelectPersoneelslid();
      });

      this.ClearPersoneelslidCommand = new RelayCommand(param =>
      {
        this.Afspraak.Personeelslid = null;
      }, param =>
      {
        return this.Afspraak != null && this.Afspraak.Personeelslid != null;
    });
    }

    private void SelectRelatie()
    {
      // 0 is passed when no relation, or no separate invoice recipient, is set.
      var relatieId = this.Afspraak.Relatie != null ? this.Afspraak.Relatie.ID : 0;
      var factuurNaarRelatieId = this.Afspraak.FactuurNaarRelatie != null ? this.Afspraak.FactuurNaarRelatie.ID : 0;

      var dialogViewModel = new FactuurRelatieSelectViewModel(
        "Nieuw abonnement",
        false,
        relatieId,
        factuurNaarRelatieId);

      dialogViewModel.DialogConfirmed += (sender, ev) =>
      {
        // The selection is re-fetched from ParentDbContext with the customer's VAT type and code
        // included, so the agreement only refers to entities tracked by this context.
        this.Afspraak.Relatie = this.ParentDbContext.Relaties
          .Include(r => r.Klant.BtwType.BtwCode)
          .SingleOrDefault(r => r.ID == dialogViewModel.Relatie.ID);

        // A separate invoice recipient is only stored when it differs from the main relation.
        // Choosing the same relation, or none, clears it.
        if (dialogViewModel.FactuurNaarRelatie != null && dialogViewModel.FactuurNaarRelatie.ID != dialogViewModel.Relatie.ID)
        {
          this.Afspraak.FactuurNaarRelatie = this.ParentDbContext.Relaties
          .Include(r => r.Klant.BtwType.BtwCode)
          .SingleOrDefault(r => r.ID == dialogViewModel.FactuurNaarRelatie.ID);
        }
        else
        {
          this.Afspraak.FactuurNaarRelatie = null;
        }

        this.Afspraak.Entiteit = this.ParentDbContext.Entiteiten.SingleOrDefault(e => e.ID == dialogViewModel.Entiteit.ID);
      };

      WindowService.Current.ShowDialog(dialogViewModel);
    }

    /// <summary>
    /// The relation is fixed once the agreement is closed or has invoices.
    /// </summary>
    private bool CanSelectRelatie()
    {
        return this.Afspraak != null && !this.Afspraak.IsAfgesloten && !this.Afspraak.HeeftFacturen;
    }

    private bool CanSelectFactuurNaarRelatie()
    {
        return this.CanSelectRelatie() && this.Afspraak.Relatie != null;
    }

    private void SelectContactpersoon()
    {
      // The dialog is limited to contact persons of the agreement's current relation, which the
      // command's CanExecute requires to be set.
      var dialogViewModel = new ContactpersoonSelectViewModel(this.Afspraak.Relatie.ID);
      dialogViewModel.DialogConfirmed += (sender, e) =>
      {
        dialogViewModel = sender as ContactpersoonSelectViewModel;
        this.Afspraak.Contactpersoon = this.ParentDbContext.Contactpersonen
          .Include(c => c.Persoon)
          .SingleOrDefault(r => r.ID == dialogViewModel.CurrentContactpersoon.ID);
      };
      WindowService.Current.ShowDialog(dialogViewModel);
    }

    private void SelectPersoneelslid()
    {
      var dialogViewModel = new PersoneelslidSelectViewModel();
      dialogViewModel.DialogConfirmed += (sender, e) =>
      {
        dialogViewModel = sender as PersoneelslidSelectViewModel;
        this.Afspraak.Personeelslid = this.ParentDbContext.Personeel.SingleOrDefault(p => p.ID == dialogViewModel.CurrentPersoneelslid.ID);
      };
      WindowService.Current.ShowDialog(dialogViewModel);
    }

    #endregion Commands

    #region Event handlers

    /// <summary>
    /// Property names are matched as strings, so renaming a property of Factuurafspraak silently
    /// stops these cases from firing.
    /// </summary>
    private void Factuurafspraak_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
    {
      switch (eventArgs.PropertyName)
      {
        case "Relatie":
          // Verwijder contactpersoon als de relatie gewijzigd wordt.
          this.Afspraak.Contactpersoon = null;
          break;
        case "Startdatum":
          this.OnPropertyChanged("FacturatieStartdatum");
          // Indexation starts one year after the start date, and clearing the start date clears it
          // too. Any IndexatieStartdatum entered by hand is overwritten whenever Startdatum
          // changes.
          this.Afspraak.IndexatieStartdatum = this.Afspraak.Startdatum?.AddYears(1);
          break;
        // A change to either part of the period can change whether it equals exactly one year.
        case "PeriodeEenheidID":
        case "PeriodeAantalEenheden":
          this.OnPropertyChanged("IsPeriodeJaarafrondingVisible");
          break;
      }
    }

    #endregion Event handlers
  }
}
