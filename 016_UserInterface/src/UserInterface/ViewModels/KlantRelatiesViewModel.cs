/*
 * Manages the clients linked to the currently selected relation and, for each link, the contact
 * persons attached to it. LoadData loads the links with their addresses and contact persons into
 * the context, and the grid binds directly to the context's Local collection. As a result, each
 * Add or Remove on the DbSets shows up in the list without a reload. OnLoaded must run after both
 * load methods, because it joins the loaded links to the relation-kind list. The create commands
 * open a selection dialog and act only in its DialogConfirmed handler.
 */
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using UserInterface.MVVM;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
  /// <summary>
  /// Nothing is saved here; all adds and removes only change the shared DbContext.
  /// </summary>
  public class KlantRelatiesViewModel : WindowViewModel
  {
    /// <summary>
    /// Holds the context's Local collection, so it contains every tracked link that is not marked
    /// deleted, including newly added ones.
    /// </summary>
    ObservableCollection<KlantRelatie> klantRelaties;
    KlantRelatie currentKlantRelatie;
    List<RelatieSoort> relatieSoorten;

    public System.Collections.ObjectModel.ObservableCollection<KlantRelatie> KlantRelaties
    {
      get { return this.klantRelaties; }
      set { this.klantRelaties = value; RaisePropertyChanged(nameof(KlantRelaties)); }
    }

    public KlantRelatie CurrentKlantRelatie
    {
      get { return currentKlantRelatie; }
      set
      {
        this.currentKlantRelatie = value;
        RaisePropertyChanged(nameof(CurrentKlantRelatie));
      }
    }

    public List<RelatieSoort> RelatieSoorten
    {
      get { return relatieSoorten; }
      set
      {
        this.relatieSoorten = value;
        RaisePropertyChanged(nameof(RelatieSoorten));
      }
    }

    public ICommand CreateRelatieCommand { get; private set; }
    public ICommand DeleteRelatieCommand { get; private set; }

    public ICommand CreateContactpersoonCommand { get; private set; }
    public ICommand DeleteContactpersoonCommand { get; private set; }


    public KlantRelatiesViewModel()
    {
      this.WindowTitle = "Klantrelaties";
      // The subtitles are read once at construction, so they show the relation that was current
      // when the window opened.
      this.WindowSubTitle = ApplicationState.Current.Relatie.ToString();
      this.WindowSubSubTitle = ApplicationState.Current.Relatie.RelatieTypeInformatie;

      // Users without mutation rights for client relations get a read-only window.
      this.IsReadOnly = !AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.KLANTRELATIES);
    }

    protected override void CreateCommands()
    {
      // Creating is blocked while the current input is invalid; deleting has no guard because the
      // row to delete arrives as the command parameter.
      this.CreateRelatieCommand = new RelayCommand((param) => CreateRelatie(), (param) => this.IsValid);
      this.DeleteRelatieCommand = new RelayCommand((param) => DeleteRelatie(param as KlantRelatie));

      // A contact person needs a selected link, because CreateContactpersoon reads
      // CurrentKlantRelatie.GerelateerdeRelatie without a null check.
      this.CreateContactpersoonCommand = new RelayCommand((param) => CreateContactpersoon(), (param) => this.CurrentKlantRelatie != null);
      this.DeleteContactpersoonCommand = new RelayCommand((param) => DeleteContactpersoon(param as KlantRelatieContactpersoon));
    }

    protected override void LoadReadOnlyData()
    {
      // AsNoTracking keeps these lookup rows out of the change tracker, so they never count as
      // pending changes.
      this.RelatieSoorten = this.DbContext.RelatieSoorten
        .AsNoTracking()
        .OrderBy(r => r.Naam)
        .ToList();
    }

    protected override void LoadData()
    {
      // Load fills the context instead of returning a list; the nested Include calls bring in the
      // addresses with their countries and the contact persons with their person rows in the same
      // query.
      DbContext.KlantRelaties
        .Where(k => k.RelatieID == ApplicationState.Current.Relatie.ID &&
        k.GerelateerdeRelatie != null &&
        k.GerelateerdeRelatie.Kvk == null &&
        k.GerelateerdeRelatie.Belastingdienst == null &&
        k.GerelateerdeRelatie.Uwv == null) //Specifieke relaties mogen op andere plekken worden toegevoegd als klantrelaties
        .Include(k => k.GerelateerdeRelatie.RelatieAdressen.Select(ra => ra.Adres.Land))
        .Include(k => k.KlantRelatieContactpersonen.Select(kr => kr.RelatieContactpersoon.Persoon))
        .OrderBy(k => k.GerelateerdeRelatie.Naam)
        .Load();

      // Binding to Local means the later Add and Remove calls update the grid immediately.
      this.KlantRelaties = DbContext.KlantRelaties.Local;

      base.LoadData();
    }

    protected override void OnLoaded()
    {
      //Voeg de eager-loaded items van RelatieSoort toe aan de KlantRelaties, zodat deze via 2-way binding worden bijgewerkt
      foreach (var klantRelatie in KlantRelaties)
        klantRelatie.RelatieSoort = RelatieSoorten.SingleOrDefault(r => r.ID == klantRelatie.RelatieSoortID);

      // Alles is geladen, dat shit accepteren zo
      DbContext.AcceptContextChanges();
    }


    /// <summary>
    /// A chosen relation that is already linked is ignored silently, so each related relation
    /// appears at most once in the list.
    /// </summary>
    private void CreateRelatie()
    {
      var dialogViewModel = new RelatieSelectViewModel(RelatieFilterType.Relaties);

      dialogViewModel.DialogConfirmed += (sender, e) =>
      {
        dialogViewModel = sender as RelatieSelectViewModel;

        //Vermijd duplicaten
        if (this.KlantRelaties.Any(k => k.GerelateerdeRelatieID == dialogViewModel.CurrentRelatie.ID))
          return;

        // Maak een nieuw KlantRelatie-object aan en stel initiele properties in
        var gerelateerdeRelatie = DbContext.Relaties
          .Where(r => r.ID == dialogViewModel.CurrentRelatie.ID)
            .Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
          .SingleOrDefault();

        // Only the navigation property is set here; the related relation's ID follows from it when
        // the context detects changes.
        var klantRelatie = new KlantRelatie
        {
          RelatieID = ApplicationState.Current.Relatie.ID,
          GerelateerdeRelatie = gerelateerdeRelatie
        };

        // Zorg voor selectie van nieuwe item in lijst
        this.SelectAddedEntitiesInList = true;
        // The flag is switched back right after Add, so only this insertion is marked for
        // selection.
        DbContext.KlantRelaties.Add(klantRelatie);
        this.SelectAddedEntitiesInList = false;
      };

      WindowService.Current.ShowDialog(dialogViewModel);
    }

    /// <summary>
    /// Nothing happens unless the confirmation dialog returns true; a closed or cancelled dialog
    /// gives false or null.
    /// </summary>
    private void DeleteRelatie(KlantRelatie klantRelatie)
    {
      if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, klantRelatie.GerelateerdeRelatie)) != true)
        return;

      // ToList copies the child collection first, because each Remove also takes the item out of
      // the collection being iterated. The children are removed before their parent link.
      foreach (var contactpersoon in klantRelatie.KlantRelatieContactpersonen.ToList())
        DbContext.KlantRelatieContactpersonen.Remove(contactpersoon);
      DbContext.KlantRelaties.Remove(klantRelatie);
    }

    private void CreateContactpersoon()
    {
      // The person dialog is limited to the related relation of the selected link.
      var dialogViewModel = new PersoonSelectViewModel(CurrentKlantRelatie.GerelateerdeRelatie);

      dialogViewModel.DialogConfirmed += (sender, e) =>
      {
        dialogViewModel = sender as PersoonSelectViewModel;

        // Duplicate check: if person 12 is already attached to this link, picking person 12 again
        // adds nothing.
        if (this.CurrentKlantRelatie.KlantRelatieContactpersonen.Any(k => k.RelatieContactpersoon.PersoonID == dialogViewModel.CurrentPersoon.ID))
          return;

        // Looks up the contact-person row that joins the chosen person to the related relation.
        // Both IDs must match, so persons of other relations are not found.
        var relatieContactpersoon = DbContext.RelatieContactpersonen
                                        .Include(r => r.Persoon)
                                        .FirstOrDefault(r => r.PersoonID == dialogViewModel.CurrentPersoon.ID && r.RelatieID == this.CurrentKlantRelatie.GerelateerdeRelatie.ID);

        var contactpersoon = new KlantRelatieContactpersoon
        {
          KlantRelatie = this.CurrentKlantRelatie,
          RelatieContactpersoon = relatieContactpersoon
        };

        DbContext.KlantRelatieContactpersonen.Add(contactpersoon);
      };

      WindowService.Current.ShowDialog(dialogViewModel);
    }

    /// <summary>
    /// Removes only the link row; the underlying relation contact person and person stay untouched.
    /// </summary>
    private void DeleteContactpersoon(KlantRelatieContactpersoon klantRelatieContactpersoon)
    {
      if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, klantRelatieContactpersoon.RelatieContactpersoon.Persoon)) != true)
        return;

      DbContext.KlantRelatieContactpersonen.Remove(klantRelatieContactpersoon);
    }
  }
}
