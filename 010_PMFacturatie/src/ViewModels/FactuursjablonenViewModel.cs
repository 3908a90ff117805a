/*
 * Manages invoice templates read from DbContext: users create, edit, export, view and delete them,
 * and assign templates and digital-invoicing flags to the entities and customers they have
 * selected. LoadData fills three lists in a fixed order: templates, entities, then relations.
 * Relations are filtered by the Relatie and Entiteit properties, and the list is reloaded whenever
 * either one changes. Every loaded object gets a PropertyChanged handler. For templates, the
 * handler keeps each default flag on one template and saves at once. For entities and relations,
 * it refreshes the select-all checkbox. The bulk actions work only on items whose IsSelected is
 * true, and they persist through SaveModel.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.IO;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using BRANODEX.CompositeControls;
using PM_Facturatie.MVVM;
using PM_Facturatie.ViewModels;
using System.Xml.Serialization;
using System.Windows.Controls;
using BRANODEX.Services;
using PM_Facturatie.Resources;

namespace PM_Facturatie.ViewModels
{
  public class FactuursjablonenViewModel : WindowViewModel
  {
    #region Properties

    /// <summary>
    /// Filled by LoadFactuursjablonen, which also subscribes OnFactuursjabloonPropertyChanged to
    /// each item in the list.
    /// </summary>
    private List<Factuursjabloon> factuursjablonen;

    private Factuursjabloon factuursjabloon;

    private List<Entiteit> entiteiten;

    private List<Relatie> relaties;

    /// <summary>
    /// Acts as a filter for LoadRelaties; null means no restriction by relation.
    /// </summary>
    private Relatie relatie;

    /// <summary>
    /// Acts as a filter for LoadRelaties; null means no restriction by entity.
    /// </summary>
    private Entiteit entiteit;

    public List<Factuursjabloon> Factuursjablonen
    {
      get
      {
        return factuursjablonen;
      }
      set
      {
        factuursjablonen = value;
        RaisePropertyChanged("Factuursjablonen");
      }
    }

    public Factuursjabloon Factuursjabloon
    {
      get
      {
        return factuursjabloon;
      }
      set
      {
        factuursjabloon = value;
        RaisePropertyChanged("Factuursjabloon");
      }
    }

    /// <summary>
    /// Returns the first template in Naam order whose IsDefault is true. It returns null when the
    /// list is not loaded yet or when no template carries the flag.
    /// </summary>
    public Factuursjabloon DefaultFactuursjabloon
    {
      get
      {
        if (Factuursjablonen == null) { return null; }
        return Factuursjablonen.FirstOrDefault(f => f.IsDefault == true);
      }
    }

    /// <summary>
    /// Falls back to the general default when no template has IsAfspraakDefault set. For example,
    /// with A (IsDefault) and B (no flags), this returns A.
    /// </summary>
    public Factuursjabloon DefaultAfspraaksjabloon
    {
      get
      {
        if (Factuursjablonen == null) { return null; }
        Factuursjabloon afspraaksjabloon = Factuursjablonen.FirstOrDefault(f => f.IsAfspraakDefault == true);
        return afspraaksjabloon == null ? DefaultFactuursjabloon : afspraaksjabloon;
      }
    }

    /// <summary>
    /// Works like DefaultAfspraaksjabloon, but for the subscription flag, with the same fallback to
    /// DefaultFactuursjabloon.
    /// </summary>
    public Factuursjabloon DefaultAbonnementssjabloon
    {
      get
      {
        if (Factuursjablonen == null) { return null; }
        Factuursjabloon abonnementssjabloon = Factuursjablonen.FirstOrDefault(f => f.IsAbonnementDefault == true);
        return abonnementssjabloon == null ? DefaultFactuursjabloon : abonnementssjabloon;
      }
    }

    public List<Entiteit> Entiteiten
    {
      get
      {
        return entiteiten;
      }
      set
      {
        entiteiten = value;
        RaisePropertyChanged("Entiteiten");
      }
    }

    public List<Relatie> Relaties
    {
      get
      {
        return relaties;
      }
      set
      {
        relaties = value;
        RaisePropertyChanged("Relaties");
      }
    }

    /// <summary>
    /// The setter reloads Relaties from the database before it raises the change, so assigning null
    /// here removes the relation filter again.
    /// </summary>
    public Relatie Relatie
    {
      get
      {
        return relatie;
      }
      set
      {
        relatie = value;
        LoadRelaties();
        RaisePropertyChanged("Relatie");
      }
    }

    /// <summary>
    /// Choosing an entity narrows Relaties to the relations with that EntiteitID; null shows
    /// relations of every entity.
    /// </summary>
    public Entiteit Entiteit
    {
      get
      {
        return entiteit;
      }
      set
      {
        entiteit = value;
        LoadRelaties();
        RaisePropertyChanged("Entiteit");
      }
    }

    /// <summary>
    /// The getter is false for a null or empty list, so the checkbox never shows as checked with
    /// nothing to select. The setter pushes the value to every entity. Each entity's IsSelected
    /// change then comes back through OnEntiteitPropertyChanged.
    /// </summary>
    public Boolean IsAlleEntiteitenSelected
    {
      get
      {
        if (Entiteiten == null || Entiteiten.Count == 0) { return false; }
        return Entiteiten.All(e => e.IsSelected == true);
      }
      set
      {
        Entiteiten.ForEach(e => { e.IsSelected = value; });
        RaisePropertyChanged("IsAlleEntiteitenSelected");
      }
    }

    /// <summary>
    /// Same logic as IsAlleEntiteitenSelected. LoadRelaties sets this to false to clear the old
    /// selection before it swaps the list.
    /// </summary>
    public Boolean IsAlleRelatiesSelected
    {
      get
      {
        if (Relaties == null || Relaties.Count == 0) { return false; }
        return Relaties.All(r => r.IsSelected == true);
      }
      set
      {
        Relaties.ForEach(r => { r.IsSelected = value; });
        RaisePropertyChanged("IsAlleRelatiesSelected");
      }
    }
    #endregion

    #region Commands

    /// <summary>
    /// Every command is built in CreateCommands. The private setters keep the view from replacing
    /// them.
    /// </summary>
    public ICommand CreateSjabloonCommand { get; private set; }

    public ICommand SelectSjabloonCommand { get; private set; }

    public ICommand EditSjabloonCommand { get; private set; }

    public ICommand ExportSjabloonCommand { get; private set; }

    public ICommand ViewSjabloonXmlCommand { get; private set; }

    public ICommand DeleteSjabloonCommand { get; private set; }

    public ICommand SetEntiteitDigitaalFacturerenCommand { get; private set; }

    public ICommand SelectEntiteitSjabloonCommand { get; private set; }

    public ICommand DeleteEntiteitSjabloonCommand { get; private set; }

    public ICommand SetRelatieDigitaalFacturerenCommand { get; private set; }

    public ICommand SelectRelatieSjabloonCommand { get; private set; }

    public ICommand DeleteRelatieSjabloonCommand { get; private set; }

    public ICommand SelectRelatieCommand { get; private set; }

    public ICommand ClearRelatieCommand { get; private set; }

    public ICommand SelectEntiteitCommand { get; private set; }

    public ICommand ClearEntiteitCommand { get; private set; }

    #endregion

    #region Constructors

    /// <summary>
    /// Commands and data are not set up here. That work happens in the CreateCommands and LoadData
    /// overrides below.
    /// </summary>
    public FactuursjablonenViewModel()
    {
      WindowTitle = "Factuursjablonen";
      IsReadOnly = true;
    }

    #endregion

    #region Methods

    /// <summary>
    /// Commands that act on the current template are enabled only while Factuursjabloon is set. The
    /// bulk commands need at least one selected item in their list. DeleteSjabloon is the
    /// exception: it takes its template from the command parameter and has no enable condition.
    /// </summary>
    protected override void CreateCommands()
    {
      CreateSjabloonCommand = new RelayCommand(param => CreateSjabloon());

      SelectSjabloonCommand = new RelayCommand(param => SelectSjabloon(), param => Factuursjabloon != null);

      EditSjabloonCommand = new RelayCommand(param => EditSjabloon(Factuursjabloon), param => Factuursjabloon != null);

      ExportSjabloonCommand = new RelayCommand(param => ExportSjabloon(Factuursjabloon), param => Factuursjabloon != null);

      ViewSjabloonXmlCommand = new RelayCommand(param => ViewSjabloonXml(Factuursjabloon), param => Factuursjabloon != null);

      DeleteSjabloonCommand = new RelayCommand(param => DeleteSjabloon(param as Factuursjabloon));

      // For the entity and relation commands, the parameter carries text. That text is either a
      // boolean or a Factuursjabloontype name, which the target method parses.
      SetEntiteitDigitaalFacturerenCommand = new RelayCommand(param => SetEntiteitDigitaalFactureren(param), param => Entiteiten != null && Entiteiten.Any(e => e.IsSelected == true));

      SelectEntiteitSjabloonCommand = new RelayCommand(param => SelectEntiteitSjabloon(param), param => Entiteiten != null && Entiteiten.Any(e => e.IsSelected == true));

      DeleteEntiteitSjabloonCommand = new RelayCommand(param => DeleteEntiteitSjabloon(param), param => Entiteiten != null && Entiteiten.Any(e => e.IsSelected == true));

      SetRelatieDigitaalFacturerenCommand = new RelayCommand(param => SetRelatieDigitaalFactureren(param), param => Relaties != null && Relaties.Any(r => r.IsSelected == true));

      SelectRelatieSjabloonCommand = new RelayCommand(param => SelectRelatieSjabloon(param), param => Relaties != null && Relaties.Any(r => r.IsSelected == true));

      DeleteRelatieSjabloonCommand = new RelayCommand(param => DeleteRelatieSjabloon(param), param => Relaties != null && Relaties.Any(r => r.IsSelected == true));

      SelectRelatieCommand = new RelayCommand(param => SelectRelatie());

      // Setting Relatie to null goes through the setter, so the relation list is reloaded without
      // the filter.
      ClearRelatieCommand = new RelayCommand(param => Relatie = null, param => Relatie != null);

      SelectEntiteitCommand = new RelayCommand(param => SelectEntiteit());

      ClearEntiteitCommand = new RelayCommand(param => Entiteit = null, param => Entiteit != null);
    }

    /// <summary>
    /// LoadRelaties runs last so it uses whatever Relatie and Entiteit filters are current.
    /// base.LoadData is called only after all three lists are filled.
    /// </summary>
    protected override void LoadData()
    {
      LoadFactuursjablonen();
      LoadEntiteiten();
      LoadRelaties();

      base.LoadData();
    }

    private void LoadFactuursjablonen()
    {
      Factuursjablonen = DbContext.Factuursjablonen.OrderBy(f => f.Naam).ToList();
      // Without this subscription, setting a default flag would not clear the flag on the other
      // templates and would not be saved.
      Factuursjablonen.ForEach(f => f.PropertyChanged += OnFactuursjabloonPropertyChanged);
    }

    private void LoadEntiteiten()
    {
      Entiteiten = DbContext.Entiteiten.OrderBy(e => e.Naam).ToList();
      // vanwege gedeeltelijk laden van het object, dat in dit geval niet nodig is.
      foreach (var entiteit in Entiteiten)
      {
        entiteit.ShouldValidateEntity = false;
        // Lets a change to a single entity's IsSelected update the select-all checkbox.
        entiteit.PropertyChanged += OnEntiteitPropertyChanged;
      }
    }

    private void LoadRelaties()
    {
      // The handlers on the old list are removed before IsAlleRelatiesSelected is reset. That way,
      // clearing each old item does not raise one notification per relation.
      if (Relaties != null)
      {
        Relaties.ForEach(r => r.PropertyChanged -= OnRelatiePropertyChanged);
        IsAlleRelatiesSelected = false;
      }

      // An ID of 0 disables the matching Where clause. For example, with Entiteit ID 5 and no
      // Relatie, the query returns the relations with EntiteitID 5 whose customer is not
      // vervallen, ordered by Zoekcode.
      int relatieID = Relatie != null ? Relatie.ID : 0;
      int entiteitID = Entiteit != null ? Entiteit.ID : 0;

      // Include(Klant) loads the customer along with each relation. The relation bulk actions read
      // and write r.Klant directly.
      Relaties = DbContext.Relaties
        .Where(r => !r.Klant.IsVervallen)
        .Where(r => relatieID == 0 || r.ID == relatieID)
        .Where(r => entiteitID == 0 || r.EntiteitID == entiteitID)
        .Include(r => r.Klant)
        .OrderBy(r => r.Zoekcode)
        .ToList();
      // vanwege gedeeltelijk laden van het object, dat in dit geval niet nodig is.
      foreach (var relatie in Relaties)
      {
        relatie.ShouldValidateEntity = false;
        // Each new relation is subscribed so the select-all state follows single selections.
        relatie.PropertyChanged += OnRelatiePropertyChanged;
      }
    }

    /// <summary>
    /// Opens the edit dialog without an ID, for a new template. On confirm, all data is reloaded
    /// and the new template is picked out of the fresh list by ID.
    /// </summary>
    private void CreateSjabloon()
    {
      FactuursjabloonEditViewModel dialogViewModel = new FactuursjabloonEditViewModel();
      dialogViewModel.DialogConfirmed += (sender, e) =>
        {
          dialogViewModel = sender as FactuursjabloonEditViewModel;
          LoadData();
          Factuursjabloon = Factuursjablonen.FirstOrDefault(a => a.ID == dialogViewModel.Sjabloon.ID);
        };
      WindowService.Current.ShowDialog(dialogViewModel);
    }

    /// <summary>
    /// Opens the same dialog for the current template's ID. On confirm, it calls ReloadModel
    /// instead of LoadData and then reselects the template by ID.
    /// </summary>
    private void SelectSjabloon()
    {
      FactuursjabloonEditViewModel dialogViewModel = new FactuursjabloonEditViewModel(Factuursjabloon.ID);
      dialogViewModel.DialogConfirmed += (sender, e) =>
        {
          ReloadModel();
          Factuursjabloon = Factuursjablonen.FirstOrDefault(a => a.ID == dialogViewModel.Sjabloon.ID);
        };
      WindowService.Current.ShowDialog(dialogViewModel);
    }

    /// <summary>
    /// Navigates to a full template view with GoTo instead of opening a dialog.
    /// </summary>
    private void EditSjabloon(Factuursjabloon sjabloon)
    {
      FactuursjabloonViewModel factuursjabloonViewModel = new FactuursjabloonViewModel(sjabloon.ID);
      // navigeer naar het sjabloon.
      WindowService.Current.GoTo(factuursjabloonViewModel);
    }

    /// <summary>
    /// Writes the raw Data string of the template's FactuursjabloonData to the chosen file.
    /// FactuursjabloonData is loaded explicitly only when it is not loaded yet. File.WriteAllText
    /// overwrites an existing file.
    /// </summary>
    private void ExportSjabloon(Factuursjabloon sjabloon)
    {
      // vraag ergens te bewaren.
      String path = WindowService.Current.ShowSaveFileDialog("Factuursjabloon opslaan", "XML ( *.xml )|*.xml", null);
      // geen pad gekozen, breek af.
      if (String.IsNullOrEmpty(path)) { return; }
      // laad de data (indien nodig).
      if (!DbContext.Entry(sjabloon).Reference(f => f.FactuursjabloonData).IsLoaded) { DbContext.Entry(sjabloon).Reference(f => f.FactuursjabloonData).Load(); }
      // exporteer de data.
      File.WriteAllText(path, sjabloon.FactuursjabloonData.Data);
    }

    /// <summary>
    /// The data reference is loaded before the dialog is built so the XML view has its content.
    /// </summary>
    private void ViewSjabloonXml(Factuursjabloon sjabloon)
    {
      // laad de data (indien nodig).
      if (!DbContext.Entry(sjabloon).Reference(f => f.FactuursjabloonData).IsLoaded) { DbContext.Entry(sjabloon).Reference(f => f.FactuursjabloonData).Load(); }
      FactuursjabloonXmlViewModel dialogViewModel = new FactuursjabloonXmlViewModel(sjabloon);
      WindowService.Current.ShowDialog(dialogViewModel);
    }

    /// <summary>
    /// The steps run in this order: confirm, check references, record the IsDefault flag, load and
    /// remove the data row, remove the template, move the default, save once, then reload. Only an
    /// explicit true from the confirmation proceeds; null cancels.
    /// </summary>
    private void DeleteSjabloon(Factuursjabloon sjabloon)
    {
      if (WindowService.Current.ShowConfirmationDialog(String.Format(Teksten.DeleteConfirmation, sjabloon)) != true) { return; }

      try { ValidateDelete(sjabloon); }
      catch (ServiceException ex) { WindowService.Current.ShowMessageDialog(ex.Message); return; }

      // wordt bepaald voor nadien.
      Boolean isDefault = sjabloon.IsDefault;
      // indien nog niet geladen, laad het factuursjabloondata object.
      if (!DbContext.Entry(sjabloon).Reference(f => f.FactuursjabloonData).IsLoaded) { DbContext.Entry(sjabloon).Reference(f => f.FactuursjabloonData).Load(); }

      // verwijder het factuursjabloondata object.
      DbContext.FactuursjabloonData.Remove(sjabloon.FactuursjabloonData);

      DbContext.Factuursjablonen.Remove(sjabloon);

      // indien de te verwijderen default is, zet dan een andere als default.
      if (isDefault)
      {
        // The replacement is the first other template in Naam order. For example, deleting default
        // A from A, B, C makes B the default. If the template raises PropertyChanged, that
        // assignment passes through OnFactuursjabloonPropertyChanged, which clears the other flags
        // and calls SaveModel itself.
        Factuursjabloon factuursjabloon = Factuursjablonen.FirstOrDefault(f => f.ID != sjabloon.ID);
        if (factuursjabloon != null) { factuursjabloon.IsDefault = true; }
      }

      DbContext.Save();

      // herlaad.
      LoadData();
    }

    /// <summary>
    /// Throws a ServiceException as soon as an entiteit, klant or factuur points to the template
    /// as its factuur-, afspraak- or abonnementsjabloon. DeleteSjabloon shows the message and stops.
    /// </summary>
    private void ValidateDelete(Factuursjabloon factuursjabloon)
    {
      // These checks run as database queries. They see saved references only, not assignments that
      // are still unsaved in memory.
      if (DbContext.Entiteiten.Any(e => e.FactuursjabloonID == factuursjabloon.ID)) { throw new ServiceException(String.Format(Teksten.DeleteDeniedMessage, factuursjabloon)); }

      if (DbContext.Entiteiten.Any(e => e.AfspraakFactuursjabloonID == factuursjabloon.ID || e.AbonnementFactuursjabloonID == factuursjabloon.ID)) { throw new ServiceException(String.Format(Teksten.DeleteDeniedMessage, factuursjabloon)); }

      if (DbContext.Klanten.Any(k => k.FactuursjabloonID == factuursjabloon.ID)) { throw new ServiceException(String.Format(Teksten.DeleteDeniedMessage, factuursjabloon)); }

      if (DbContext.Klanten.Any(k => k.AfspraakFactuursjabloonID == factuursjabloon.ID || k.AbonnementFactuursjabloonID == factuursjabloon.ID)) { throw new ServiceException(String.Format(Teksten.DeleteDeniedMessage, factuursjabloon)); }

      if (DbContext.Facturen.Any(f => f.FactuursjabloonID == factuursjabloon.ID)) { throw new ServiceException(String.Format(Teksten.DeleteDeniedMessage, factuursjabloon)); }
    }

    private void SetEntiteitDigitaalFactureren(object param)
    {
      // Boolean.Parse accepts "true" or "false" in any case. Any other text throws a
      // FormatException.
      Boolean isDigitaalFactureren = Boolean.Parse(param.ToString());

      // Only entities with IsSelected true are changed. SaveModel then persists the whole model.
      Entiteiten.Where(e => e.IsSelected == true).ToList().ForEach(e => { e.IsDigitaalFactureren = isDigitaalFactureren; });

      SaveModel();
    }

    private void SelectEntiteitSjabloon(object param)
    {
      // The selected entities and the template type are read when the dialog is confirmed, not
      // when it opens.
      FactuursjabloonSelectViewModel dialogViewModel = new FactuursjabloonSelectViewModel();
      dialogViewModel.DialogConfirmed += (sender, ev) =>
      {
        // het geselecteerde factuursjabloon opzoeken.
        Factuursjabloon factuursjabloon = Factuursjablonen.SingleOrDefault(f => f.ID == dialogViewModel.CurrentSjabloon.ID);

        // het geselecteerde entiteittypen ophalen.
        List<Entiteit> entiteiten = Entiteiten.Where(e => e.IsSelected == true).ToList();

        // het juiste type factuursjabloon updaten met het nieuwe sjabloon.
        switch ((Factuursjabloontype)Enum.Parse(typeof(Factuursjabloontype), param.ToString(), true))
        {
          case Factuursjabloontype.Factuur: entiteiten.ForEach(e => { e.Factuursjabloon = factuursjabloon; }); break;
          case Factuursjabloontype.Afspraak: entiteiten.ForEach(e => { e.AfspraakFactuursjabloon = factuursjabloon; }); break;
          case Factuursjabloontype.Abonnement: entiteiten.ForEach(e => { e.AbonnementFactuursjabloon = factuursjabloon; }); break;
        }

        SaveModel();
      };

      WindowService.Current.ShowDialog(dialogViewModel);
    }

    private void DeleteEntiteitSjabloon(object param)
    {
      if (WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u voor de geselecteerde entiteiten het factuursjabloon leeg wilt maken?") != true) { return; }

      // het geselecteerde entiteittypen ophalen.
      List<Entiteit> entiteiten = Entiteiten.Where(e => e.IsSelected == true).ToList();

      // Clears one of the three template references on the selected entities. Which one depends on
      // the parsed type.
      switch ((Factuursjabloontype)Enum.Parse(typeof(Factuursjabloontype), param.ToString(), true))
      {
        case Factuursjabloontype.Factuur: entiteiten.ForEach(e => { e.Factuursjabloon = null; }); break;
        case Factuursjabloontype.Afspraak: entiteiten.ForEach(e => { e.AfspraakFactuursjabloon = null; }); break;
        case Factuursjabloontype.Abonnement: entiteiten.ForEach(e => { e.AbonnementFactuursjabloon = null; }); break;
      }

      SaveModel();
    }

    private void SetRelatieDigitaalFactureren(object param)
    {
      // Unlike the entity version, empty text gives null. This lets a customer's
      // IsDigitaalFactureren go back to unset.
      Boolean? isDigitaalFactureren = String.IsNullOrEmpty(param.ToString()) ? new Boolean?() : Boolean.Parse(param.ToString());

      // The flag is written to the related Klant, not the Relatie. This depends on the Include in
      // LoadRelaties.
      Relaties.Where(r => r.IsSelected == true).Select(r => r.Klant).ToList().ForEach(k => { k.IsDigitaalFactureren = isDigitaalFactureren; });

      SaveModel();
    }

    private void SelectRelatieSjabloon(object param)
    {
      // Mirrors SelectEntiteitSjabloon, but it assigns templates to the customers of the selected
      // relations.
      FactuursjabloonSelectViewModel dialogViewModel = new FactuursjabloonSelectViewModel();
      dialogViewModel.DialogConfirmed += (sender, ev) =>
      {
        // het geselecteerde factuursjabloon opzoeken.
        Factuursjabloon factuursjabloon = Factuursjablonen.SingleOrDefault(f => f.ID == dialogViewModel.CurrentSjabloon.ID);

        // het geselecteerde klanten ophalen.
        List<Klant> klanten = Relaties.Where(r => r.IsSelected == true).Select(r => r.Klant).ToList();

        // het juiste type factuursjabloon updaten met het nieuwe sjabloon.
        switch ((Factuursjabloontype)Enum.Parse(typeof(Factuursjabloontype), param.ToString(), true))
        {
          case Factuursjabloontype.Factuur: klanten.ForEach(k => { k.Factuursjabloon = factuursjabloon; }); break;
          case Factuursjabloontype.Afspraak: klanten.ForEach(k => { k.AfspraakFactuursjabloon = factuursjabloon; }); break;
          case Factuursjabloontype.Abonnement: klanten.ForEach(k => { k.AbonnementFactuursjabloon = factuursjabloon; }); break;
        }

        SaveModel();
      };

      WindowService.Current.ShowDialog(dialogViewModel);
    }

    private void DeleteRelatieSjabloon(object param)
    {
      if (WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u voor de geselecteerde klanten het factuursjabloon leeg wilt maken?") != true) { return; }

      // de geselecteerde klanten ophalen.
      List<Klant> klanten = Relaties.Where(r => r.IsSelected == true).Select(r => r.Klant).ToList();

      // Clears the chosen template type on each collected customer, then saves.
      switch ((Factuursjabloontype)Enum.Parse(typeof(Factuursjabloontype), param.ToString(), true))
      {
        case Factuursjabloontype.Factuur: klanten.ForEach(k => { k.Factuursjabloon = null; }); break;
        case Factuursjabloontype.Afspraak: klanten.ForEach(k => { k.AfspraakFactuursjabloon = null; }); break;
        case Factuursjabloontype.Abonnement: klanten.ForEach(k => { k.AbonnementFactuursjabloon = null; }); break;
      }

      SaveModel();
    }

    private void SelectRelatie()
    {
      // The search dialog is opened with both organisation and private customers switched on.
      ZoekRelatieFilter filter = new ZoekRelatieFilter { IsOrganisatieKlantOn = true, IsParticuliereKlantOn = true };
      ZoekRelatie dialog = new ZoekRelatie(filter);
      // ShowDialog returns a nullable bool; null is treated as a cancel.
      if (!dialog.ShowDialog().GetValueOrDefault()) { return; }

      // The chosen relation is looked up in the current Relaties. If it is missing, for example
      // because an Entiteit filter hides it, Relatie becomes null and the setter reloads the list
      // without a relation filter.
      Relatie = Relaties.SingleOrDefault(r => r.ID == dialog.CurrentRelatie.ID);
    }

    private void SelectEntiteit()
    {
      EntiteitSelectViewModel dialogViewModel = new EntiteitSelectViewModel();
      dialogViewModel.DialogConfirmed += (sender, ev) =>
      {
        dialogViewModel = sender as EntiteitSelectViewModel;
        // The entity is resolved from Entiteiten by ID. The setter then reloads Relaties for that
        // entity.
        Entiteit = Entiteiten.SingleOrDefault(e => e.ID == dialogViewModel.CurrentEntiteit.ID);
      };
      WindowService.Current.ShowDialog(dialogViewModel);
    }

    //// events.

    private void OnFactuursjabloonPropertyChanged(object sender, PropertyChangedEventArgs e)
    {
      // Reacts only to the three default flags. When one of them becomes true, the same flag is
      // set to false on every other template, so only this template keeps it. If each of those
      // assignments raises PropertyChanged, the handler runs again with a false value, skips the
      // clearing and saves, so one change can cause several saves.
      Factuursjabloon factuursjabloon = sender as Factuursjabloon;
      if (factuursjabloon == null) { return; }

      if (e.PropertyName == "IsDefault" || e.PropertyName == "IsAfspraakDefault" || e.PropertyName == "IsAbonnementDefault")
      {
        if (e.PropertyName == "IsDefault" && factuursjabloon.IsDefault == true)
        {
          Factuursjablonen.Where(f => f.ID != factuursjabloon.ID).ToList().ForEach(f => { f.IsDefault = false; });
        }
        else if (e.PropertyName == "IsAfspraakDefault" && factuursjabloon.IsAfspraakDefault == true)
        {
          Factuursjablonen.Where(f => f.ID != factuursjabloon.ID).ToList().ForEach(f => { f.IsAfspraakDefault = false; });
        }
        else if (e.PropertyName == "IsAbonnementDefault" && factuursjabloon.IsAbonnementDefault == true)
        {
          Factuursjablonen.Where(f => f.ID != factuursjabloon.ID).ToList().ForEach(f => { f.IsAbonnementDefault = false; });
        }

        // Saves even when a flag was turned off. The three derived defaults are refreshed together
        // because the fallbacks in the Afspraak and Abonnement getters depend on IsDefault.
        SaveModel();
        RaisePropertyChanged("DefaultFactuursjabloon");
        RaisePropertyChanged("DefaultAfspraaksjabloon");
        RaisePropertyChanged("DefaultAbonnementssjabloon");
      }
    }

    private void OnEntiteitPropertyChanged(object sender, PropertyChangedEventArgs e)
    {
      // Ignores senders of any other type. Only IsSelected changes affect the select-all checkbox.
      if (!(sender is Entiteit)) { return; }
      if (e.PropertyName == "IsSelected") { RaisePropertyChanged("IsAlleEntiteitenSelected"); }
    }

    private void OnRelatiePropertyChanged(object sender, PropertyChangedEventArgs e)
    {
      // Same relay for relations. It fires only for relations subscribed in the current
      // LoadRelaties.
      if (!(sender is Relatie)) { return; }
      if (e.PropertyName == "IsSelected") { RaisePropertyChanged("IsAlleRelatiesSelected"); }
    }

    #endregion
  }
}
