/*
 * View model for a dialog that creates a new Werkcode or edits existing ones, working on the
 * DbContext inherited from DialogViewModel. LoadData picks create or edit depending on whether an
 * ID was passed in. The Vorige and Volgende commands step through a supplied list of IDs, saving
 * pending changes before each step. The view model subscribes to PropertyChanged on the Werkcode,
 * its tariff rows and each BTW-type row to keep tariff end dates, BTW selections and inherited
 * codes in sync, and it removes those handlers again when items are replaced and in Cleanup.
 * OnSaving runs duplicate-code and group-conflict checks and shows a message for each failure.
 */
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using BRANODEX.Facturatie.Domain;
using BRANODEX;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Text;
using System.Windows.Input;
using System.Data.Entity;

namespace PM_Facturatie.ViewModels
{
  public class WerkcodeEditViewModel : DialogViewModel
  {
    /// <summary>
    /// Caches the access check. Null means the service has not been asked yet.
    /// </summary>
    private bool? heeftFacturatiegegevensToegang = null;
    /// <summary>
    /// ID of the werkcode being edited. Null makes LoadData create a new werkcode instead.
    /// </summary>
    private string werkcodeID;
    /// <summary>
    /// Ordered IDs used for previous/next navigation. Null disables both commands.
    /// </summary>
    private List<string> werkcodeIDs;
    private Werkcode werkcode;
    /// <summary>
    /// Holds one row per BTW type: saved rows with IsSelected true, plus unsaved placeholder rows
    /// for the remaining types.
    /// </summary>
    private System.Collections.ObjectModel.ObservableCollection<WerkcodeBtwType> werkcodeBtwTypen;
    private BtwService btwService;
    private RekeningService rekeningService;
    private List<Artikeleenheid> artikeleenheden;
    private List<Werkcodegroep> werkcodegroepen;
    private List<Werkcodesoort> werkcodesoorten;
    private List<Tariefcode> tariefcodes;
    private List<BtwCode> btwCodes;
    private List<BtwType> btwTypen;
    private List<Omzetrekening> omzetrekeningen;

    public bool HeeftFacturatiegegevensToegang
    { 
      get
      {
        // The service is asked only once per view model instance, and later reads return the
        // cached value.
        if (!this.heeftFacturatiegegevensToegang.HasValue)
          this.heeftFacturatiegegevensToegang
            = new WerkcodeService().HeeftFacturatiegegevensToegang();

        return this.heeftFacturatiegegevensToegang.Value;
      }
    }

    public Werkcode Werkcode
    {
      get { return this.werkcode; }
      set 
      {
        // The handler is detached from the old entity first, so a werkcode that was navigated away
        // from no longer triggers recalculations here. Removing a newly created delegate works
        // because delegates with the same target and method compare equal.
        if (this.werkcode != null)
          this.werkcode.PropertyChanged -= new PropertyChangedEventHandler(OnWerkcodePropertyChanged);

        this.werkcode = value;

        if (this.werkcode != null)
          this.werkcode.PropertyChanged += new PropertyChangedEventHandler(OnWerkcodePropertyChanged);

        // IsSoortEnabled depends on Werkcode.IsAdded, so it must be re-evaluated whenever the
        // werkcode is replaced.
        RaisePropertyChanged("IsSoortEnabled");
        RaisePropertyChanged("Werkcode"); 
      }
    }

    public bool IsSoortEnabled
    {
      get 
      { 
        // Users without invoicing-data access can never edit the soort. Others can edit it only
        // while the werkcode is new and not yet saved.
        if (!HeeftFacturatiegegevensToegang)
          return false;

        return Werkcode != null && Werkcode.IsAdded; 
      }
    }

    public System.Collections.ObjectModel.ObservableCollection<WerkcodeBtwType> WerkcodeBtwTypen
    {
      get { return this.werkcodeBtwTypen; }
      set 
      {
        // Each old row loses its handler before the collection is swapped. Rows inserted later by
        // OnWerkcodeBtwTypePropertyChanged subscribe themselves.
        if (this.werkcodeBtwTypen != null)
          foreach (WerkcodeBtwType werkcodeBtwType in this.werkcodeBtwTypen)
            werkcodeBtwType.PropertyChanged -= new PropertyChangedEventHandler(OnWerkcodeBtwTypePropertyChanged);

        this.werkcodeBtwTypen = value;

        if (this.werkcodeBtwTypen != null)
          foreach (WerkcodeBtwType werkcodeBtwType in this.werkcodeBtwTypen)
            werkcodeBtwType.PropertyChanged += new PropertyChangedEventHandler(OnWerkcodeBtwTypePropertyChanged);

        RaisePropertyChanged("WerkcodeBtwTypen");
      }
    }

    public List<Artikeleenheid> Artikeleenheden
    {
      get { return this.artikeleenheden; }
      set { this.artikeleenheden = value; RaisePropertyChanged("Artikeleenheden"); }
    }

    public List<Werkcodegroep> Werkcodegroepen
    {
      get { return this.werkcodegroepen; }
      set { this.werkcodegroepen = value; RaisePropertyChanged("Werkcodegroepen"); }
    }

    public List<Werkcodesoort> Werkcodesoorten
    {
      get { return this.werkcodesoorten; }
      set { this.werkcodesoorten = value; RaisePropertyChanged("Werkcodesoorten"); }
    }

    public List<Tariefcode> Tariefcodes
    {
      get { return this.tariefcodes; }
      set { this.tariefcodes = value; RaisePropertyChanged("Tariefcodes"); }
    }

    public List<BtwCode> BtwCodes
    {
      get { return this.btwCodes; }
      set { this.btwCodes = value; RaisePropertyChanged("BtwCodes"); }
    }

    public List<BtwType> BtwTypen
    {
      get { return this.btwTypen; }
      set { this.btwTypen = value; RaisePropertyChanged("BtwTypen"); }
    }

    public List<Omzetrekening> Omzetrekeningen
    {
      get { return this.omzetrekeningen; }
      set { this.omzetrekeningen = value; RaisePropertyChanged("Omzetrekeningen"); }
    }

    public ICommand VorigeCommand { get; private set; }
    public ICommand VolgendeCommand { get; private set; }
    public ICommand CreateWerkcodeTariefcodeCommand { get; private set; }
    public ICommand DeleteWerkcodeTariefcodeCommand { get; private set; }
    public ICommand CreateArtikelCommand { get; private set; }
    public ICommand SelectArtikelCommand { get; private set; }
    public ICommand DeleteArtikelCommand { get; private set; }

    public WerkcodeEditViewModel()
    {
      // These defaults describe a new werkcode. The edit constructor then overrides the title.
      this.WindowTitle = "Nieuwe werkcode";
      this.InitialWidth = 900;
      this.InitialHeight = 600;
    }

    public WerkcodeEditViewModel(string werkcodeID, List<string> werkcodeIDs) 
      : this()
    {
      // Passing a non-null ID is what switches LoadData into edit mode.
      this.werkcodeID = werkcodeID;
      this.werkcodeIDs = werkcodeIDs;
      this.WindowTitle = "Werkcode";
    }

    #region DialogViewModel implementation

    protected override void CreateCommands()
    {
      // The command is disabled on the first ID of the list. For example, with IDs A, B, C and
      // Werkcode.ID equal to A, CanExecute is false, so LoadVorige never computes index -1.
      this.VorigeCommand = new RelayCommand(
        param => LoadVorige(),
        param => IsValid && this.werkcodeIDs != null && Werkcode.ID != this.werkcodeIDs.First());

      // The mirror case: with IDs A, B, C, the command is disabled on C, so index+1 stays within
      // the list.
      this.VolgendeCommand = new RelayCommand(
        param => LoadVolgende(),
        param => IsValid && this.werkcodeIDs != null && Werkcode.ID != this.werkcodeIDs.Last());

      this.CreateWerkcodeTariefcodeCommand = new RelayCommand(param => CreateWerkcodeTariefcode());
      // The parameter is cast with "as", so any argument that is not a WerkcodeTariefcode arrives
      // as null.
      this.DeleteWerkcodeTariefcodeCommand = new RelayCommand(param => DeleteWerkcodeTariefcode(param as WerkcodeTariefcode));

      this.CreateArtikelCommand = new RelayCommand(param => CreateArtikel());
      this.SelectArtikelCommand = new RelayCommand(param => SelectArtikel());
      this.DeleteArtikelCommand = new RelayCommand(param => DeleteArtikel(param as WerkcodeArtikel));
    }

    protected override void LoadReadOnlyData()
    {
      this.Artikeleenheden = this.DbContext.Artikeleenheden.OrderBy(a => a.Naam).ToList();
      this.Werkcodegroepen = this.DbContext.Werkcodegroepen.OrderBy(w => w.Naam).ToList();
      // The soorten come from the enum rather than the database and are sorted by name, not by
      // numeric value.
      this.Werkcodesoorten = Enum.GetValues(typeof(Werkcodesoort)).Cast<Werkcodesoort>().OrderBy(w => w.ToString()).ToList();
      this.Tariefcodes = this.DbContext.Tariefcodes.OrderBy(w => w.ID).ToList();
      this.BtwCodes = (List<BtwCode>)this.DbContext.BtwCodes.OrderBy(b => b.TypeID).ThenBy(b => b.Naam).ToList();
      this.BtwTypen = (List<BtwType>)this.DbContext.BtwTypen.OrderBy(b => b.Naam).ToList();
      this.Omzetrekeningen = (List<Omzetrekening>)this.DbContext.Omzetrekeningen.OrderBy(r => r.ID).ToList();
    }

    protected override void LoadData()
    {
      // Both services share this DbContext, so they see the same tracked entities as the dialog.
      this.btwService = new BtwService(this.DbContext);
      this.rekeningService = new RekeningService(this.DbContext);

      // Load fills the context's Local views without keeping a list.
      this.DbContext.Artikeleenheden.Load();
      this.DbContext.Werkcodegroepen.OrderBy(w => w.Naam).Load();
      
      // Edit mode when an ID was given, otherwise a fresh werkcode.
      if (this.werkcodeID != null)
        EditWerkcode();
      else
        CreateWerkcode();

      base.LoadData();
    }

    private void CreateWerkcode()
    {
      // A new werkcode starts active only for users with invoicing-data access.
      this.Werkcode = new Werkcode { IsActief = HeeftFacturatiegegevensToegang, IsDirect = true };
      // Adding it to the context makes it IsAdded, which enables the Soort field and is checked in
      // OnSaving.
      this.DbContext.Werkcodes.Add(this.werkcode);

      LoadWerkcodeBtwTypen();
    }

    private void EditWerkcode()
    {
      // Pending changes are saved first. If that save fails, the current werkcode stays loaded.
      if (HasChanges() && !SaveModel())
        return;
      
      // Handlers on the previous werkcode's tariff rows are removed so that edits to them no
      // longer recompute anything.
      if (this.Werkcode != null)
        this.Werkcode.WerkcodeTariefcodes.ToList().ForEach(w => w.PropertyChanged -= new PropertyChangedEventHandler(OnWerkcodeTariefcodePropertyChanged));

      // Articles and their links are loaded before the werkcode is fetched, so its navigation
      // collections are already populated once it is assigned.
      this.DbContext.WerkcodeArtikelen.Where(w => w.WerkcodeID == this.werkcodeID).Include(w => w.Artikel.Werkcodegroep).Load();
      this.DbContext.ArtikelWerkcodes.Where(a => a.WerkcodeID == this.werkcodeID).Include(a => a.Artikel).Load();
      this.Werkcode = this.DbContext.Werkcodes.FirstOrDefault(w => w.ID == this.werkcodeID);
      this.DbContext.WerkcodeTariefcodes.Where(w => w.WerkcodeID == this.werkcodeID).OrderByDescending(w => w.Startdatum).Load();

      // Each tariff row now triggers end-date recalculation when its Startdatum changes.
      this.Werkcode.WerkcodeTariefcodes.ToList().ForEach(w => w.PropertyChanged += new PropertyChangedEventHandler(OnWerkcodeTariefcodePropertyChanged));

      // The BTW rows must be rebuilt, because they are tied to the werkcode just loaded.
      LoadWerkcodeBtwTypen();
    }

    private void LoadVorige()
    {
      if (HasChanges() && !SaveModel())
        return;

      // Example: with IDs A, B, C and current ID B, IndexOf gives 1 and the new ID becomes A.
      // EditWerkcode then checks HasChanges again, which is harmless after the save above.
      this.werkcodeID = this.werkcodeIDs[this.werkcodeIDs.IndexOf(this.werkcodeID) - 1];
      EditWerkcode();
    }

    private void LoadVolgende()
    {
      if (HasChanges() && !SaveModel())
        return;

      // Example: with IDs A, B, C and current ID B, the new ID becomes C.
      this.werkcodeID = this.werkcodeIDs[this.werkcodeIDs.IndexOf(this.werkcodeID) + 1];
      EditWerkcode();
    }

    private void CreateWerkcodeTariefcode()
    {
      if (Werkcode == null)
        return;

      WerkcodeTariefcode werkcodeTariefcode = new WerkcodeTariefcode { Werkcode = Werkcode };

      // The flag is true only for the duration of this Add, so only this addition is affected by
      // it.
      this.SelectAddedEntitiesInList = true;
      this.DbContext.WerkcodeTariefcodes.Add(werkcodeTariefcode);
      this.SelectAddedEntitiesInList = false;

      // The new row's Einddatum is only recalculated once its Startdatum is set.
      werkcodeTariefcode.PropertyChanged += new PropertyChangedEventHandler(OnWerkcodeTariefcodePropertyChanged);
    }

    private void DeleteWerkcodeTariefcode(WerkcodeTariefcode werkcodeTariefcode)
    {
      // A result of null (dialog dismissed) counts as a refusal, just like false.
      if (WindowService.Current.ShowConfirmationDialog(String.Format(Teksten.DeleteConfirmation, werkcodeTariefcode)) != true)
        return;

      this.DbContext.WerkcodeTariefcodes.Remove(werkcodeTariefcode);
      
      // After the removal the new last row gets an open end, and the row before the removed one
      // extends up to the next start.
      CalculateWerkcodeTariefcodeEinddatums();
    }

    private void OnWerkcodeTariefcodePropertyChanged(object sender, PropertyChangedEventArgs e)
    {
      if (e.PropertyName == "Startdatum")
        CalculateWerkcodeTariefcodeEinddatums();
    }

    /// <summary>
    /// Sorts rows by Startdatum and sets each row's Einddatum to the day before the next row's
    /// start, leaving the last one open. For example, starts on day 1, day 10 and day 30 give ends
    /// of day 9, day 29 and null.
    /// </summary>
    private void CalculateWerkcodeTariefcodeEinddatums()
    {
      List<WerkcodeTariefcode> werkcodeTariefcodes = Werkcode.WerkcodeTariefcodes.OrderBy(b => b.Startdatum).ToList();

      for (int i = 0; i < werkcodeTariefcodes.Count; i++)
      {
        if (i == werkcodeTariefcodes.Count - 1)
          werkcodeTariefcodes[i].Einddatum = null;
        else
          werkcodeTariefcodes[i].Einddatum = werkcodeTariefcodes[i + 1].Startdatum.Value.AddDays(-1);
      }
    }

    private void LoadWerkcodeBtwTypen()
    {
      // Rows already stored for this werkcode are the selected ones.
      List<WerkcodeBtwType> selectedWerkcodeBtwTypen = this.DbContext.WerkcodeBtwTypen.Where(w => w.WerkcodeID == Werkcode.ID).ToList();
      selectedWerkcodeBtwTypen.ForEach(w => w.IsSelected = true);

      // Only BtwTypen already tracked in the context's Local view appear here. Each type without a
      // stored row gets a placeholder that is not added to the context.
      IEnumerable<WerkcodeBtwType> notSelectedWerkcodeBtwTypen
        = from b in this.DbContext.BtwTypen.Local
          where !selectedWerkcodeBtwTypen.Select(w => w.BtwType).Contains(b)
          select new WerkcodeBtwType
          {
            Werkcode = Werkcode,
            BtwType = b,
            IsSelected = false
          };

      this.WerkcodeBtwTypen = new System.Collections.ObjectModel.ObservableCollection<WerkcodeBtwType>(
        selectedWerkcodeBtwTypen.Union(notSelectedWerkcodeBtwTypen).OrderBy(w => w.BtwType));

      // Every row, selected or not, gets its inherited BTW code and revenue account filled in.
      this.WerkcodeBtwTypen.ToList().ForEach(w => LoadInheritedBtwCodeAndOmzetrekening(w));
    }

    private void LoadInheritedBtwCodeAndOmzetrekening(WerkcodeBtwType werkcodeBtwType)
    {
      // The group's BTW-type collection is loaded at most once, before the services below use the
      // group.
      if (Werkcode.Werkcodegroep != null && !DbContext.Entry(Werkcode.Werkcodegroep).Collection(w => w.WerkcodegroepBtwTypen).IsLoaded)
        DbContext.Entry(Werkcode.Werkcodegroep).Collection(w => w.WerkcodegroepBtwTypen).Load();

      // The inherited code comes from the werkcode's group and the row's BTW type. The inherited
      // revenue account is derived from that code.
      werkcodeBtwType.InheritedBtwCode = btwService.GetBtwCode(Werkcode.Werkcodegroep, werkcodeBtwType.BtwType);
      werkcodeBtwType.InheritedOmzetrekening = rekeningService.GetOmzetrekening(werkcodeBtwType.BtwType, 
                                                                                Werkcode.Werkcodegroep, 
                                                                                werkcodeBtwType.InheritedBtwCode);
      // A deviating inherited account exists only for selected rows that have their own BtwCode.
      // Otherwise it is null.
      werkcodeBtwType.AfwijkendeInheritedOmzetrekening = werkcodeBtwType.IsSelected && werkcodeBtwType.BtwCode != null ?
                                                         rekeningService.GetOmzetrekening(werkcodeBtwType.BtwCode) : null;
    }

    private void OnWerkcodeBtwTypePropertyChanged(object sender, PropertyChangedEventArgs e)
    {
      WerkcodeBtwType werkcodeBtwType = sender as WerkcodeBtwType;

      if (werkcodeBtwType == null)
        return;

      switch (e.PropertyName)
      {
        case "IsSelected":
          if (werkcodeBtwType.IsSelected)
          {
            // When the type's default code has TypeIdentifier Altijd, it is copied onto the newly
            // selected row.
            if (werkcodeBtwType.BtwType.BtwCode.TypeIdentifier == BtwCodeTypeIdentifier.Altijd)
              werkcodeBtwType.BtwCode = werkcodeBtwType.BtwType.BtwCode;
            
            // A selected row must be tracked by the context so that it is saved.
            this.DbContext.WerkcodeBtwTypen.Add(werkcodeBtwType);
            
            // De OmzetrekeningKnop is alleen enabled bij een geselecteerde werkcodeBtwType.
            // Met OnPropertyChanged wordt op de viewpage gecontroleerd of de OmzetrekeningKnop enabled moet zijn.
            werkcodeBtwType.RaisePropertyChanged("BtwCode");
          }
          else
          {
            // The position is recorded before removal, so that the replacement placeholder takes
            // the same place in the list.
            int index = this.WerkcodeBtwTypen.IndexOf(werkcodeBtwType);
            this.WerkcodeBtwTypen.Remove(werkcodeBtwType);

            // Bij deselectie wordt een nieuwe werkcodeBtwType aan de Werkcode gekoppeld.
            // OnPropertyChanged wordt aangeroepen, zodat WerkcodeBtwTypen bindings in de viewpage ge-refreshed worden.
            WerkcodeBtwType notSelectedWerkcodeBtwType = new WerkcodeBtwType 
            { 
              Werkcode = werkcodeBtwType.Werkcode,
              BtwType = werkcodeBtwType.BtwType,
              IsSelected = false,
            };

            // The placeholder gets its inherited values and a handler before it is inserted, so
            // that it can be selected again later.
            LoadInheritedBtwCodeAndOmzetrekening(notSelectedWerkcodeBtwType);
            notSelectedWerkcodeBtwType.PropertyChanged += new PropertyChangedEventHandler(OnWerkcodeBtwTypePropertyChanged);            
            this.WerkcodeBtwTypen.Insert(index, notSelectedWerkcodeBtwType);

            // The deselected row loses its handler and is removed from the context, so it is
            // neither saved nor able to trigger this handler again.
            werkcodeBtwType.PropertyChanged -= new PropertyChangedEventHandler(OnWerkcodeBtwTypePropertyChanged);
            this.DbContext.WerkcodeBtwTypen.Remove(werkcodeBtwType);
          }
          break;
        case "BtwCode":
          // A changed BtwCode changes the deviating inherited account, so the row is recomputed.
          LoadInheritedBtwCodeAndOmzetrekening(werkcodeBtwType);
          break;
      }
    }

    private void CreateArtikel()
    {
      // A new sub-article is created active, marked IsSub, and placed in the werkcode's current
      // group. It is linked through a new WerkcodeArtikel.
      WerkcodeArtikel werkcodeArtikel = new WerkcodeArtikel 
      { 
        Werkcode = Werkcode,
        Artikel = new Artikel { IsSub = true, Werkcodegroep = Werkcode.Werkcodegroep, IsActief = true }, 
      };

      this.SelectAddedEntitiesInList = true;
      this.DbContext.WerkcodeArtikelen.Add(werkcodeArtikel);
      this.SelectAddedEntitiesInList = false;
    }

    private void SelectArtikel()
    {
      // The selection dialog is limited to the werkcode's group.
      SubartikelSelectViewModel dialogViewModel = new SubartikelSelectViewModel(Werkcode.WerkcodegroepID);
      // This runs only when the selection dialog is confirmed. The chosen article is fetched again
      // through this context, so that the link refers to an entity tracked here.
      dialogViewModel.DialogConfirmed += delegate(object sender, EventArgs e)
      { 
        dialogViewModel = sender as SubartikelSelectViewModel;

        WerkcodeArtikel werkcodeArtikel = new WerkcodeArtikel();
        werkcodeArtikel.Werkcode = Werkcode;
        werkcodeArtikel.Artikel = DbContext.Artikelen.SingleOrDefault(a => a.ID == dialogViewModel.CurrentArtikel.ID);

        this.SelectAddedEntitiesInList = true;
        this.DbContext.WerkcodeArtikelen.Add(werkcodeArtikel);
        this.SelectAddedEntitiesInList = false;
      };

      WindowService.Current.ShowDialog(dialogViewModel);
    }

    private void DeleteArtikel(WerkcodeArtikel werkcodeArtikel)
    {
      // Only an explicit confirmation (true) proceeds.
      if (WindowService.Current.ShowConfirmationDialog(String.Format(Teksten.DeleteConfirmation, werkcodeArtikel.Artikel)) != true)
        return;

      Artikel artikel = werkcodeArtikel.Artikel;

      this.DbContext.WerkcodeArtikelen.Remove(werkcodeArtikel);

      // Articles that were already saved stay in the database, and only the link is removed. An
      // article that was added in this dialog is discarded together with its link.
      if (artikel.IsAdded)
        this.DbContext.Artikelen.Remove(artikel);
    }

    /// <summary>
    /// A group change updates the inherited BTW data of all rows and moves every linked article to
    /// the new group.
    /// </summary>
    private void OnWerkcodePropertyChanged(object sender, PropertyChangedEventArgs e)
    {
      switch (e.PropertyName) 
      {
        case "Werkcodegroep":
          this.WerkcodeBtwTypen.ToList().ForEach(w => LoadInheritedBtwCodeAndOmzetrekening(w));
          this.Werkcode.WerkcodeArtikelen.Select(w => w.Artikel).ToList().ForEach(a => a.Werkcodegroep = Werkcode.Werkcodegroep);
          break;
      }
    }

    protected override bool CanConfirm()
    {
      // Confirm requires a loaded werkcode, unsaved changes and valid input.
      return Werkcode != null && HasChanges() && IsValid;
    }

    protected override void Confirm()
    {
      // The dialog is closed only after a successful save.
      if (!SaveModel())
        return;

      base.Confirm();
    }

    /// <summary>
    /// Each check shows a message and returns false. True is returned only when none of them finds
    /// a conflict.
    /// </summary>
    protected override bool OnSaving()
    {
      if (Werkcode.IsAdded)
      {
        // Only new werkcodes are checked for an ID that already exists in the database.
        if (this.DbContext.Werkcodes.Any(w => w.ID == Werkcode.ID))
        {
          string message = "Uw wijzigingen kunnen niet opgeslagen worden. \r\n\r\nDe opgegeven code {0} is al in gebruik.";
          
          WindowService.Current.ShowMessageDialog(String.Format(message, Werkcode.ID));
          return false;
        }
      }
      
      // Controleer of er een nieuwe subartikelcode is die al in database bestaat.
      // Van de nieuwe subartikels mag de code niet al in de database voorkomen.
      string[] addedSubartikelCodes = Werkcode.WerkcodeArtikelen
                                              .Select(w => w.Artikel)
                                              .Where(a => a.IsAdded)
                                              .Select(a => a.Code)
                                              .ToArray();

      // A DbSet query goes to the database, so only codes that are already stored count as
      // conflicts, not other unsaved additions.
      string[] existingSubartikelCodes = this.DbContext.Artikelen
                                                .Where(a => addedSubartikelCodes.Contains(a.Code))
                                                .Select(a => a.Code)
                                                .ToArray();

      if (existingSubartikelCodes.Any())
      {
        string message 
          = String.Format("Uw wijzigingen kunnen niet opgeslagen worden. \r\n\r\nDe code van het toegevoegde subartikel is al in gebruik: \r\n{0}", 
"- " + String.Join(Environment.NewLine + "- ", existingSubartikelCodes));

        WindowService.Current.ShowMessageDialog(message);
        return false;
      }
      
      // Controleer welk subartikel ook in een andere werkcode voorkomt.
      // Bij wijziging van codegroepen moet gecontroleerd worden dat subartikels uit deze werkcode niet gebruikt worden in andere werkcodes.
      int[] subartikelIDs = Werkcode.WerkcodeArtikelen
                                      .Where(w => !w.IsAdded)
                                      .Select(w => w.ArtikelID)
                                      .ToArray();

      // Finds existing links from this werkcode's saved articles to other werkcodes in a different
      // group. The group comparison runs in memory after ToList, and the results are grouped per
      // article and sorted by article code.
      var artikelInOtherWerkcodes
        = this.DbContext.WerkcodeArtikelen
                 .Where(w => subartikelIDs.Contains(w.ArtikelID) && w.WerkcodeID != this.Werkcode.ID)
                 .Include(w => w.Werkcode)
                 .ToList()
                 .Where(w => w.Werkcode.WerkcodegroepID != Werkcode.WerkcodegroepID)
                 .GroupBy(w => w.Artikel)
                 .OrderBy(w => w.Key.Code)
                 .ToList();

      if (artikelInOtherWerkcodes.Any())
      {
        // Each conflicting article becomes one line listing the other werkcode IDs in sorted
        // order, for example "Subartikel X is ook een onderdeel van werkcode W1, W2."
        StringBuilder messageBuilder = new StringBuilder("Uw wijzigingen kunnen niet opgeslagen worden. \r\nDe groep kan niet gewijzigd worden.");

        messageBuilder.AppendLine();

        foreach (var artikel in artikelInOtherWerkcodes)
        {
          messageBuilder.AppendLine();

          string message 
            = String.Format("Subartikel {0} is ook een onderdeel van werkcode {1}. ",
                            artikel.Key.Code,
                            String.Join(", ", artikel.OrderBy(w => w.Werkcode.ID)
                                                     .Select(w => w.Werkcode.ID)));
          
          messageBuilder.AppendLine(message);
        }

        WindowService.Current.ShowMessageDialog(messageBuilder.ToString());
        return false;
      }

      return true;
    }

    /// <summary>
    /// Removes every handler this view model attached, so the entities no longer call back into a
    /// closed dialog.
    /// </summary>
    public override void Cleanup()
    {
      if (this.Werkcode != null)
      {
        this.Werkcode.PropertyChanged -= new PropertyChangedEventHandler(OnWerkcodePropertyChanged);

        if (this.Werkcode.WerkcodeTariefcodes != null)
          this.Werkcode.WerkcodeTariefcodes.ToList().ForEach(w => w.PropertyChanged -= new PropertyChangedEventHandler(OnWerkcodeTariefcodePropertyChanged));
      }

      if (this.WerkcodeBtwTypen != null)
        this.WerkcodeBtwTypen.ToList().ForEach(w => w.PropertyChanged -= new PropertyChangedEventHandler(OnWerkcodeBtwTypePropertyChanged));

      base.Cleanup();
    }

    #endregion
  }
}
