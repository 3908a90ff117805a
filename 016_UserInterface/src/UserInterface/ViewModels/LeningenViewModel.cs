/*
 * Edits the loans of the current relation in a grid that shows either active or lapsed loans.
 * LoadData puts the loans and the loan categories into the context, and OnLoaded wraps the
 * context's Local collection in a filtered view. OnLoaded also joins each loan to its subcode from
 * the list filled in LoadReadOnlyData. Changing IsActief refreshes the view's filter. Each loan
 * that becomes current gets a PropertyChanged handler that clears dependent fields when certain
 * flags change. The subcode dialog offers only subcodes that no other loan uses.
 */
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Data;
using System.Windows.Input;
using UserInterface.MVVM;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
  public class LeningenViewModel : WindowViewModel
  {
    /// <summary>
    /// This is a view over the context's Local collection, so added and removed loans appear in it,
    /// subject to the filter.
    /// </summary>
    ListCollectionView leningen;
    Lening currentLening;
    bool isActief;
    List<Subcode> subcodes;
    List<Leningcategorie> leningcategorieen;

    public System.Windows.Data.ListCollectionView Leningen
    {
      get { return this.leningen; }
      set { this.leningen = value; RaisePropertyChanged(nameof(Leningen)); }
    }

    public Lening CurrentLening
    {
      get { return currentLening; }
      set
      {
        // Returns early when the same loan is set again, so no extra PropertyChanged handler is
        // attached to it.
        if (currentLening == value)
          return;
        
        this.currentLening = value;
        this.ListenForEvents(currentLening);

        RaisePropertyChanged(nameof(CurrentLening));
      }
    }

    public bool IsActief
    {
      get { return isActief; }
      set
      {
        if (value == isActief)
          return;

        isActief = value;
        // The null-conditional is needed because the constructor sets IsActief before OnLoaded
        // creates the view.
        this.Leningen?.Refresh();
        
        RaisePropertyChanged(nameof(IsActief));
      }
    }

    /// <summary>
    /// The private property raises change notifications for the two public lists built from it, not
    /// for itself.
    /// </summary>
    private List<Leningcategorie> Leningcategorieen
    {
      get { return this.leningcategorieen; }
      set { this.leningcategorieen = value; RaisePropertyChanged(nameof(LanglopendeCategorieen)); RaisePropertyChanged(nameof(KortlopendeCategorieen)); }
    }

    /// <summary>
    /// Both lists are rebuilt on every read and stay null until LoadData has set the categories.
    /// </summary>
    public List<Leningcategorie> LanglopendeCategorieen
    {
      get { return this.Leningcategorieen?.Where(l => l.IsLanglopend).ToList(); }
    }

    public List<Leningcategorie> KortlopendeCategorieen
    {
      get { return this.Leningcategorieen?.Where(l => !l.IsLanglopend).ToList(); }
    }

    public ICommand CreateCommand { get; private set; }
    public ICommand DeleteCommand { get; private set; }
    public ICommand SelectSubcodeCommand { get; private set; }
    public ICommand ClearSubcodeCommand { get; private set; }

    public LeningenViewModel()
    {
      this.WindowTitle = "Leningen";
      this.WindowSubTitle = ApplicationState.Current.Relatie.ToString();
      this.WindowSubSubTitle = ApplicationState.Current.Relatie.RelatieTypeInformatie;

      this.IsActief = true;

      this.IsReadOnly = !AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.LENINGEN);
    }

    protected override void CreateCommands()
    {
      this.CreateCommand = new RelayCommand((param) => Create(), (param) => this.IsValid);
      this.DeleteCommand = new RelayCommand((param) => Delete(param as Lening));
      this.SelectSubcodeCommand = new RelayCommand((param) => SelectSubcode(param as Lening));
      // Clearing is enabled only when the current loan has a subcode, but the loan that is cleared
      // is the command parameter.
      this.ClearSubcodeCommand = new RelayCommand((param) => (param as Lening).Subcode = null, (param) => CurrentLening != null && CurrentLening.Subcode != null);
    }

    protected override void LoadReadOnlyData()
    {
      var service = new SubcodeService(this.DbContext);
      // Only this cached list is used later, both in OnLoaded and in SelectSubcode.
      subcodes = service.GetSubcodesForLening(ApplicationState.Current.Relatie.ID).ToList();
    }

    protected override void LoadData()
    {
      this.Leningcategorieen = DbContext.Leningcategorieen.OrderBy(l => l.ID).ToList();

      DbContext.Leningen
        .Where(l => l.RelatieID == ApplicationState.Current.Relatie.ID)
        .Load();

      base.LoadData();
    }

    protected override void OnLoaded()
    {
      this.Leningen = new ListCollectionView(DbContext.Leningen.Local);
      // IsVervallen must differ from IsActief: with IsActief true only loans with IsVervallen
      // false pass, and with IsActief false only lapsed loans pass.
      this.Leningen.Filter = (l) => ((Lening)l).IsVervallen == !(IsActief);
      
      //Voeg de eager-loaded objecten toe aan de Leningen, zodat deze via 2-way binding worden bijgewerkt
      foreach (var lening in DbContext.Leningen.Local)
        lening.Subcode = (lening.SubID ?? 0) > 0 ? subcodes.FirstOrDefault(s => s.ID == (lening.SubID ?? 0)) : null;

      // Alles is geladen, dat shit accepteren zo
      DbContext.AcceptContextChanges();
    }

    private void Create()
    {
      this.IsActief = true; // Zorg dat de nieuwe entiteit nog zichtbaar is in het grid na aanmaak
      var lening = new Lening
      {
        RelatieID = ApplicationState.Current.Relatie.ID,
        IsLanglopend = true
      };

      this.SelectAddedEntitiesInList = true;
      this.DbContext.Leningen.Add(lening);
      this.SelectAddedEntitiesInList = false;
    }

    void Delete(Lening lening)
    {
      if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, lening)) != true)
      {
        return;
      }

      this.DbContext.Leningen.Remove(lening);
    }

    void SelectSubcode(Lening lening)
    {
      if (lening == null)
        return;

      // Other loans' subcodes come from the same cached list that OnLoaded assigned from, so
      // Except matches them by reference. Loans without a subcode add null, which removes nothing.
      var usedSubcodes = this.DbContext.Leningen.Local.Where(l => l != lening).Select(l => l.Subcode);
      var filteredSubcodes = this.subcodes.Except(usedSubcodes).ToList();

      var dialogViewModel = new SubcodeSelectViewModel(filteredSubcodes);

      dialogViewModel.DialogConfirmed += (sender, e) =>
      {
        dialogViewModel = sender as SubcodeSelectViewModel;

        lening.Subcode = dialogViewModel.CurrentSubcode;
      };

      WindowService.Current.ShowDialog(dialogViewModel);
    }

    private void ListenForEvents(Lening lening)
    {
      if (lening == null)
        return;

      // Rules kept here: any change of IsLanglopend clears the category, and a short-term loan
      // loses its subcode. Turning IsZekerheid off clears the stated securities, and turning
      // IsVervallen on clears the subcode.
      lening.PropertyChanged += (sender, e) =>
      {
        lening = sender as Lening;

        if (e.PropertyName == nameof(Lening.IsLanglopend))
        {
          lening.Categorie = null;
          if (!lening.IsLanglopend)
            lening.Subcode = null;
        }
        else if (e.PropertyName == nameof(Lening.IsZekerheid) && !lening.IsZekerheid)
          lening.GesteldeZekerheden = null;
        else if (e.PropertyName == nameof(Lening.IsVervallen) && lening.IsVervallen)
          lening.Subcode = null;
      };
    }

    protected override bool OnSaving()
    {
      return true;
    }
  }
}
