/*
 * Drives the dialog for writing, viewing, answering and forwarding an internal message (Bericht)
 * between staff members. A constructor records the mode and the message ID. LoadData then fills
 * the pick lists and either loads the message, reshapes it for a reply, wraps it in a new
 * forwarded copy, or creates a new one, adding each new entity to the shared DbContext. OnLoaded
 * derives the enabled and visible flags from the loaded message and starts listening for its
 * property changes, and OnSaving stamps dates and read flags just before the context is saved on
 * Confirm.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Controls;
using System.Windows.Input;
using BRANODEX;
using BusinessLogic;
using UserInterface.MVVM;
using BRANODEX.Domain;
using System.Data.Entity;
using BRANODEX.File.DocMaker;
using BRANODEX.Services;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
  public class BerichtEditViewModel : DialogViewModel
  {
    #region Properties

    private BerichtCommandID commandID;
    public BerichtCommandID CommandID
    {
      get { return commandID; }
      set
      {
        commandID = value;
        this.RaisePropertyChanged("CommandID");
      }
    }

    private Bericht bericht;
    public Bericht Bericht
    {
      get { return bericht; }
      set
      {
        bericht = value;
        RaisePropertyChanged("Bericht");
      }
    }

    private Personeelslid van;
    public Personeelslid Van
    {
      get { return van; }
      set
      {
        van = value;
        RaisePropertyChanged("Van");
      }
    }

    private bool isEditable;
    public bool IsEditable
    {
      get { return isEditable; }
      set
      {
        isEditable = value;
        RaisePropertyChanged("IsEditable");
      }
    }

    private bool isCCEnabled;
    public bool IsCCEnabled
    {
      get { return isCCEnabled; }
      set
      {
        isCCEnabled = value;
        RaisePropertyChanged("IsCCEnabled");
      }
    }

    private bool isContactpersoonEnabled;
    public bool IsContactpersoonEnabled
    {
      get { return isContactpersoonEnabled; }
      set
      {
        isContactpersoonEnabled = value;
        RaisePropertyChanged("IsContactpersoonEnabled");
      }
    }

    private bool isInhoudEnabled;
    public bool IsInhoudEnabled
    {
      get { return isInhoudEnabled; }
      set 
      {
        isInhoudEnabled = value;
        RaisePropertyChanged("IsInhoudEnabled"); 
      }
    }

    private bool isAfhandelingEnabled;
    public bool IsAfhandelingEnabled
    {
      get { return isAfhandelingEnabled; }
      set
      {
        isAfhandelingEnabled = value;
        RaisePropertyChanged("IsAfhandelingEnabled");
      }
    }
    public string AfhandelingToelichting
    {
      get 
      {
        return null;   
      }
    }

    private List<Personeelslid> personeelsleden;
    public List<Personeelslid> Personeelsleden
    {
      get { return personeelsleden; }
      set
      {
        personeelsleden = value;
        RaisePropertyChanged("Personeelsleden");
      }
    }

    private List<BerichtOnderwerp> onderwerpen;
    public List<BerichtOnderwerp> Onderwerpen
    {
      get { return onderwerpen; }
      set
      {
        onderwerpen = value;
        RaisePropertyChanged("Onderwerpen");
      }
    }

    private List<BerichtActie> acties;
    public List<BerichtActie> Acties
    {
      get { return acties; }
      set
      {
        acties = value;
        RaisePropertyChanged("Acties");
      }
    }

    private List<Berichtprioriteit> prioriteiten;
    public List<Berichtprioriteit> Prioriteiten
    {
      get { return prioriteiten; }
      set
      {
        prioriteiten = value;
        RaisePropertyChanged("Prioriteiten");
      }
    }

    private bool isFileButtonVisible = false;
    public bool IsFileButtonVisible
    {
      get
      {
        return isFileButtonVisible;
      } 
      set
      {
        isFileButtonVisible = value;
        RaisePropertyChanged("IsFileButtonVisible");
      }
    }
    
    private bool isRelatieInfoButtonVisible;
    public bool IsRelatieInfoButtonVisible
    {
      get { return isRelatieInfoButtonVisible; }
      set
      { 
        isRelatieInfoButtonVisible = value;
        RaisePropertyChanged("IsRelatieInfoButtonVisible");
      }
    }

    #endregion

    #region Commands

    public ICommand SelectRelatieCommand { get; private set; }
    public ICommand ClearRelatieCommand { get; private set; }
    public ICommand SelectContactpersoonCommand { get; private set; }
    public ICommand ClearContactpersoonCommand { get; private set; }
    public ICommand MarkeerGelezenCommand { get; private set; }
    public ICommand MarkeerAfgehandeldCommand { get; private set; }
    public ICommand MarkeerNietAfgehandeldCommand { get; private set; }
    public ICommand FileModuleCommand { get; private set; }
    public ICommand RelatieInfoCommand { get; private set; }

    #endregion

    #region Fields

    private bool isRelatieSpecifiek;
    private int berichtID;
    private bool isAfhandelbaar;

    #endregion
    /// <summary>
    /// Shared by both public constructors through this(); it only sets the dialog icon.
    /// </summary>
    private BerichtEditViewModel()
		  : base()
    {
      this.Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Message48.png";
    }

    /// <summary>
    /// New-message mode: berichtID stays 0, which makes LoadData create a fresh Bericht instead of
    /// querying one.
    /// </summary>
    public BerichtEditViewModel(bool isRelatieSpecifiek)
      : this()
    {
      this.WindowTitle = "Nieuw bericht";

      this.CommandID = BerichtCommandID.Nieuw;
      this.isRelatieSpecifiek = isRelatieSpecifiek;
    }

    /// <summary>
    /// Mode for an existing message; any commandID not listed below, such as Nieuw, leaves
    /// WindowTitle unset.
    /// </summary>
    public BerichtEditViewModel(int berichtID, BerichtCommandID commandID)
      : this()
    {
      this.berichtID = berichtID;
      this.CommandID = commandID;

      switch(commandID)
      {
        case BerichtCommandID.Wijzigen:
          this.WindowTitle = "Bericht";
          break;
        case BerichtCommandID.Beantwoorden:
          this.WindowTitle = "Bericht beantwoorden";
          break;
        case BerichtCommandID.Doorsturen:
          this.WindowTitle = "Bericht doorsturen";
          break;
        default:
          break;
      }
    }

    /// <summary>
    /// Clearing a relation or contact person is only enabled while one is set; selecting has no
    /// CanExecute guard.
    /// </summary>
    protected override void CreateCommands()
    {
      SelectRelatieCommand = new RelayCommand((param) =>
      {
        this.SelectRelatie();
      });

      ClearRelatieCommand = new RelayCommand((param) =>
      {
        this.Bericht.Relatie = null;
      },
      (param) => this.Bericht.Relatie != null);

      SelectContactpersoonCommand = new RelayCommand((param) =>
      {
        this.SelectContactpersoon();
      });

      ClearContactpersoonCommand = new RelayCommand((param) =>
      {
        this.Bericht.Contactpersoon = null;
      },
      (param) => this.Bericht.Contactpersoon != null);

      MarkeerGelezenCommand = new RelayCommand((param) =>
      {
        this.MarkeerGelezen();
      },
      (param) => this.CanMarkeerGelezen());

      MarkeerAfgehandeldCommand = new RelayCommand((param) =>
      {
        this.MarkeerAfgehandeld();
      },
      (param) => this.CanMarkeerAfgehandeld());

      MarkeerNietAfgehandeldCommand = new RelayCommand((param) =>
      {
        this.MarkeerNietAfgehandeld();
      },
      (param) => this.CanMarkeerNietAfgehandeld());

      FileModuleCommand = new RelayCommand((param) =>
      {
        this.CreateDocumentInFileModule();
      });

      RelatieInfoCommand = new RelayCommand((param) =>
      {
        this.ShowRelatieInfo();
      });
    }

    protected override void LoadData()
    {
      // Loads all staff into the context so the later DbContext.Personeel.Local lookups for the
      // current user can find them without another query.
      DbContext.Personeel.Load();
      Personeelsleden = new PersoneelService(DbContext).GetPersoneel(true).ToList();

      Onderwerpen = DbContext.BerichtOnderwerpen.OrderBy(p => p.Naam).ToList();
      Acties = DbContext.BerichtActies.OrderBy(a => a.Naam).ToList();
      // Priorities are sorted by ID, not name; the default for a new message is the one whose ID
      // equals BerichtPrioriteitEnum.Normaal.
      Prioriteiten = DbContext.Berichtprioriteiten.OrderBy(p => p.ID).ToList();

      if (berichtID > 0)
      {
        Bericht = DbContext.Berichten
          .Where(n => n.ID == berichtID)
          .Include(n => n.Relatie)
          .Include(n => n.Contactpersoon.Persoon)
          .FirstOrDefault();

        Van = Bericht.Van;

        // Wijzigen keeps the loaded message as is; the other modes reshape it below.
        if (CommandID != BerichtCommandID.Wijzigen)
        {
          // A reply reuses the loaded, tracked entity: Van and Voor are swapped (the sender of A
          // to B becomes B to A), the action date resets to today and every read flag is cleared,
          // so saving changes that same row.
          if (CommandID == BerichtCommandID.Beantwoorden)
          {
            Bericht.BerichttypeID = (int)BerichttypeEnum.Antwoord;

            var voor = this.bericht.Van;
            var van = this.bericht.Voor;

            Bericht.Voor = voor;
            Bericht.Van = van;

            Bericht.Actiedatum = DateTime.Today;

            Bericht.IsGelezenVoor = false;
            Bericht.IsGelezenCC1 = false;
            Bericht.IsGelezenCC2 = false;
          }
          else if (CommandID == BerichtCommandID.Doorsturen)
          {
            // Forwarding leaves the original untouched and builds a new message from the current
            // user that links back through BronBericht and copies content, subject, priority,
            // relation, contact, action and handling, but not Voor or the CC recipients.
            var vorigBericht = Bericht;
            Bericht = new Bericht()
            {
              BerichttypeID = (int)BerichttypeEnum.Doorsturen,
              Van = DbContext.Personeel.Local.SingleOrDefault(p => p.ID == ApplicationState.Current.Gebruiker.ID),
              BronBericht = vorigBericht,
              Inhoud = vorigBericht.Inhoud,
              Onderwerp = vorigBericht.Onderwerp,
              Prioriteit = vorigBericht.Prioriteit,
              Relatie = vorigBericht.Relatie,
              Contactpersoon = vorigBericht.Contactpersoon,
              Actie = vorigBericht.Actie,
              Actiedatum = vorigBericht.Actiedatum,
              Afhandeling = vorigBericht.Afhandeling
            };

            DbContext.Berichten.Add(Bericht);
          }
        }
        // Read again after the mode branches because a reply or forward may have replaced the
        // sender.
        Van = Bericht.Van;
      }
      else
      {
        Bericht = new Bericht()
        {
          BerichttypeID = (int)BerichttypeEnum.Bericht,
          Van = DbContext.Personeel.Local.SingleOrDefault(p => p.ID == ApplicationState.Current.Gebruiker.ID),
          Prioriteit = Prioriteiten.SingleOrDefault(p => p.ID == (int)BerichtPrioriteitEnum.Normaal),
          Actiedatum = DateTime.Today
        };

        // Preselects the relation the application currently has open, looked up by its ID in this
        // context.
        if (isRelatieSpecifiek)
        {
          Bericht.Relatie = DbContext.Relaties.SingleOrDefault(r => r.ID == ApplicationState.Current.Relatie.ID);
        }

        DbContext.Berichten.Add(Bericht);
        Van = Bericht.Van;
      }

      base.LoadData();
    }

    /// <summary>
    /// All editing flags follow IsAfgehandeld as loaded: a handled message opens read-only, while
    /// the handling section stays enabled in every case.
    /// </summary>
    protected override void OnLoaded()
    {
      IsEditable = !Bericht.IsAfgehandeld;

      IsCCEnabled = !Bericht.IsAfgehandeld;
      IsInhoudEnabled = !Bericht.IsAfgehandeld;
      IsAfhandelingEnabled = true;
      // Captured once, so a message that was already handled on opening can be toggled neither
      // way, whereas one opened unhandled can be switched back and forth before saving.
      isAfhandelbaar = !Bericht.IsAfgehandeld;

      // Validation is switched off on the related entities, presumably so they cannot block
      // CanConfirm.
      if (Bericht.Relatie != null)
      {
        Bericht.Relatie.ShouldValidateEntity = false;
      }

      if (Bericht.Contactpersoon != null)
      {
        Bericht.Contactpersoon.ShouldValidateEntity = false;
      }

      // Hidden by default; a LicentieException below simply leaves it hidden.
      this.isFileButtonVisible = false;

      var licentieFile = LicentieID.FileModule;
      try
      {
        var licentieFileModule = LicentieService.Current.GetLicentie(licentieFile);
        // The title equals "Bericht" only in Wijzigen mode, so the file-module button never shows
        // while composing, replying or forwarding.
        if (licentieFileModule.IsValid && Bericht.Relatie != null && this.WindowTitle == "Bericht")
          this.IsFileButtonVisible = true;
      }
      catch (LicentieException)
      {
      }

      SetBerichtState();
      ListenForEvents();
    }

    /// <summary>
    /// Re-run whenever the relation changes, because contact selection and the relation info button
    /// both depend on a relation being set.
    /// </summary>
    private void SetBerichtState()
    {
      IsContactpersoonEnabled = IsEditable && Bericht.Relatie != null;
      IsRelatieInfoButtonVisible = Bericht.Relatie != null;
    }

    private void SelectRelatie()
    {
      var dialogViewModel = new RelatieSelectViewModel(RelatieFilterType.All)
      {
      };

      // The chosen relation is fetched again from this dialog's own DbContext by ID so the entity
      // assigned to Bericht is tracked by the same context that saves it.
      dialogViewModel.DialogConfirmed += (sender, e) =>
        {
          dialogViewModel = sender as RelatieSelectViewModel;
          Bericht.Relatie = DbContext.Relaties.Where(r => r.ID == dialogViewModel.CurrentRelatie.ID).SingleOrDefault();
          Bericht.Relatie.ShouldValidateEntity = false;
        };
      WindowService.Current.ShowDialog(dialogViewModel);
    }

    private void SelectContactpersoon()
    {
      // Bericht.Relatie is dereferenced here, the same condition SetBerichtState uses for
      // IsContactpersoonEnabled.
      var dialogViewModel = new PersoonSelectViewModel(Bericht.Relatie);

      dialogViewModel.DialogConfirmed += (sender, e) =>
      {
        dialogViewModel = sender as PersoonSelectViewModel;
        // Looks up the relation-contact link for the chosen person within the current relation and
        // includes Persoon so the contact's name is available.
        Bericht.Contactpersoon = DbContext.RelatieContactpersonen.Include(r => r.Persoon).FirstOrDefault(r => r.PersoonID == dialogViewModel.CurrentPersoon.ID && r.RelatieID == Bericht.Relatie.ID);
        Bericht.Contactpersoon.ShouldValidateEntity = false;
      };
      WindowService.Current.ShowDialog(dialogViewModel);
    }

    /// <summary>
    /// Sets the read flag for each slot the current user fills; a user who is both Voor and CC1
    /// gets both flags set in one call.
    /// </summary>
    private void MarkeerGelezen()
    {
      if (Bericht.VoorID == ApplicationState.Current.Gebruiker.ID)
        Bericht.IsGelezenVoor = true;
      if (Bericht.CC1ID == ApplicationState.Current.Gebruiker.ID)
        Bericht.IsGelezenCC1 = true;
      if (Bericht.CC2ID == ApplicationState.Current.Gebruiker.ID)
        Bericht.IsGelezenCC2 = true;
    }

    /// <summary>
    /// True while at least one slot held by the current user is unread; for example Voor = user
    /// with IsGelezenVoor false enables it even if CC1 is already read.
    /// </summary>
    private bool CanMarkeerGelezen()
    {
      return 
        ((Bericht.VoorID == ApplicationState.Current.Gebruiker.ID && !Bericht.IsGelezenVoor)
        || (Bericht.CC1ID == ApplicationState.Current.Gebruiker.ID && !Bericht.IsGelezenCC1)
        || (Bericht.CC2ID == ApplicationState.Current.Gebruiker.ID && !Bericht.IsGelezenCC2));
    }

    private void MarkeerAfgehandeld()
    {
      // ShowConfirmationDialog returns a nullable result, so only an explicit yes marks the
      // message handled; cancel or no leave it unchanged.
      var result = WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.AfhandelingConfirmation, "het bericht"));
      if (result == true)
      {
        Bericht.IsAfgehandeld = true;
      }
    }

    private void MarkeerNietAfgehandeld()
    {
      Bericht.IsAfgehandeld = false;
    }

    private bool CanMarkeerAfgehandeld()
    {
      return !Bericht.IsAfgehandeld && isAfhandelbaar;
    }

    private bool CanMarkeerNietAfgehandeld()
    {
      return Bericht.IsAfgehandeld && isAfhandelbaar;
    }

    /// <summary>
    /// Requires an actual change: a message opened in Wijzigen mode and left untouched stays
    /// Unchanged and cannot be confirmed, while a new, replied or forwarded message can.
    /// </summary>
    protected override bool CanConfirm()
    {
      return Bericht != null && DbContext.Entry(Bericht).State != EntityState.Unchanged && IsValid;
    }

    /// <summary>
    /// The dialog stays open when SaveModel reports failure.
    /// </summary>
    protected override void Confirm()
    {
      if (!SaveModel())
      {
        return;
      }

      base.Confirm();
    }

    /// <summary>
    /// One timestamp is used for both Datum and Afgehandelddatum so they match exactly when a
    /// message is created already handled.
    /// </summary>
    protected override bool OnSaving()
    {
      DateTime currentDatetime = DateTime.Now;
      if (Bericht.IsAdded)
      {
        // Only checked for new messages: the same person may not appear in two of Voor, CC1 and
        // CC2; two empty CC slots do not count as duplicates because of the null check.
        if (Bericht.CC1 == Bericht.Voor || Bericht.CC2 == Bericht.Voor || (Bericht.CC1 != null && Bericht.CC1 == Bericht.CC2))
          throw new ServiceException("Het is niet toegestaan om het bericht meerdere malen naar dezelfde persoon te sturen.");

        Bericht.Datum = currentDatetime;
      }

      // The handled date is set only when IsAfgehandeld changed in this session and ends up true,
      // so reopening an already handled message keeps its original date.
      if (this.DbContext.Entry(Bericht).Property(n => n.IsAfgehandeld).IsModified && Bericht.IsAfgehandeld)
      {
        Bericht.Afgehandelddatum = currentDatetime;
      }

      // Handling a message also counts as reading it for the current user in every slot they fill.
      if (this.DbContext.Entry(Bericht).Property(n => n.IsAfgehandeld).IsModified && Bericht.IsAfgehandeld)
      {
        if (Bericht.VoorID == ApplicationState.Current.Gebruiker.ID)
          Bericht.IsGelezenVoor = true;
        if (Bericht.CC1ID == ApplicationState.Current.Gebruiker.ID)
          Bericht.IsGelezenCC1 = true;
        if (Bericht.CC2ID == ApplicationState.Current.Gebruiker.ID)
          Bericht.IsGelezenCC2 = true;
      }

      return true;
    }

    /// <summary>
    /// Subscribes once per load; this keeps dependent UI state in step with edits made through
    /// bindings.
    /// </summary>
    private void ListenForEvents()
    {
      Bericht.PropertyChanged += (sender, e) =>
      {
        if (e.PropertyName == "Van" || e.PropertyName == "Voor" || e.PropertyName == "IsAfgehandeld")
        {
          RaisePropertyChanged("AfhandelingToelichting");
        }

        if (e.PropertyName == "Relatie")
        {
          // A contact person belongs to a relation, so changing the relation drops the current
          // contact before the flags are recomputed.
          Bericht.Contactpersoon = null;
          SetBerichtState();
        }
      };
    }

        /// <summary>
        /// Passes the message's database ID to the document form, which only makes sense for a
        /// saved message; the button is shown only in Wijzigen mode.
        /// </summary>
        private void CreateDocumentInFileModule()
        {
            frmNotitiesNaarDocument frmDocument = new frmNotitiesNaarDocument { doc_iNotitieID = bericht.ID };

            frmDocument.ShowDialog();
        }

        private void ShowRelatieInfo()
        {
            // RelatieID.Value throws when no relation is set; the info button is only made visible
            // when Bericht.Relatie is present.
            frmRelatieInfo frmRelatieInfo = new frmRelatieInfo{ pub_iRelatieID = bericht.RelatieID.Value };
            frmRelatieInfo.ShowDialog();
        }
  }
}
