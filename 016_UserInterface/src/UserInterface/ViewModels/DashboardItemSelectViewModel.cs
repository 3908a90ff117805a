/*
 * Lets the user pick dashboard links and panels from two fixed lists, each with its own search box
 * and select-all toggle. OnLoaded builds both lists, hooks every item's PropertyChanged, and fills
 * the filtered views. Changing a search text rebuilds the matching filtered view and first clears
 * every selection in that list. Selection flags live on the items themselves, and the view model
 * re-raises IsAlleLinksSelected or IsAllePanelsSelected whenever an item's IsSelected changes.
 * Confirming is allowed once at least one visible link or panel is selected.
 */
using BRANODEX;
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
  public class DashboardItemSelectViewModel : DialogViewModel
  {
    /// <summary>
    /// Every link built by LoadLinks; it stays null until OnLoaded runs, which is why ZoekLinks
    /// returns null before then.
    /// </summary>
    private List<DashboardLink> links;
    /// <summary>
    /// A subset of links holding the same object instances, so ticking an item in the filtered view
    /// sets IsSelected on the master item.
    /// </summary>
    private List<DashboardLink> filteredLinks;
    private List<DashboardPanel> panels;
    private List<DashboardPanel> filteredPanels;
    private String zoektekstLinks = "";
    public String ZoektekstLinks
    {
      get { return zoektekstLinks; }
      set
      {
        // Skipping unchanged text matters because rebuilding the filter also clears every link's
        // selection.
        if (value == zoektekstLinks) return;
        zoektekstLinks = value;
        // ZoekLinks reads ZoektekstLinks, so it must run after the field is assigned on the
        // previous line; it also resets IsSelected on all links.
        FilteredLinks = ZoekLinks();
        RaisePropertyChanged("ZoektekstLinks");
      }
    }

    private String zoektekstPanels = "";
    public String ZoektekstPanels
    {
      get { return zoektekstPanels; }
      set
      {
        if (value == zoektekstPanels) return;
        zoektekstPanels = value;
        FilteredPanels = ZoekPanels();
        RaisePropertyChanged("ZoektekstPanels");
      }
    }

    public Boolean IsAlleLinksSelected
    {
      // A null or empty filtered list reports false, so when a search such as "xyz" matches
      // nothing the select-all box shows unchecked instead of vacuously true.
      get { return FilteredLinks != null && FilteredLinks.Count > 0 && FilteredLinks.All(i => i.IsSelected); }
      set
      {
        // Only the currently visible links are toggled; each item's change also fires
        // OnLinkPropertyChanged, which raises this property again.
        FilteredLinks.ForEach(i => i.IsSelected = value);
        RaisePropertyChanged("IsAlleLinksSelected");
      }
    }

    public Boolean IsAllePanelsSelected
    {
      // Same rule as for links: an empty filtered panel list reports false.
      get { return FilteredPanels != null && FilteredPanels.Count > 0 && FilteredPanels.All(i => i.IsSelected); }
      set
      {
        FilteredPanels.ForEach(i => i.IsSelected = value);
        RaisePropertyChanged("IsAllePanelsSelected");
      }
    }

    public List<DashboardLink> FilteredLinks
    {
      get { return filteredLinks; }
      set
      {
        filteredLinks = value;
        RaisePropertyChanged("FilteredLinks");
      }
    }

    /// <summary>
    /// Recomputed on every read from the filtered list and null before loading; because a new
    /// search clears all selections, no hidden link can be selected here.
    /// </summary>
    public List<DashboardLink> SelectedLinks
    {
      get { return FilteredLinks?.Where(i => i.IsSelected).ToList(); }
    }

    public List<DashboardPanel> FilteredPanels
    {
      get { return filteredPanels; }
      set
      {
        filteredPanels = value;
        RaisePropertyChanged("FilteredPanels");
      }
    }

    public List<DashboardPanel> SelectedPanels
    {
      get { return FilteredPanels?.Where(i => i.IsSelected).ToList(); }
    }

    public DashboardItemSelectViewModel() : base()
    {
      WindowTitle = "Selecteer een dashboard element";
      IsReadOnly = true;
      InitialWidth = 800;
      InitialHeight = 600;
      Image = "pack://application:,,,/PM.Images;component/Dark/Search48.png";
    }

    /// <summary>
    /// Each list must be loaded before it is filtered, since ZoekLinks and ZoekPanels return null
    /// while their source list is still null.
    /// </summary>
    protected override void OnLoaded()
    {
      LoadLinks();
      FilteredLinks = ZoekLinks();
      LoadPanels();
      FilteredPanels = ZoekPanels();
    }

    /// <summary>
    /// Builds the fixed set of links from both ModuleCommandID and InternalCommandID values; each
    /// link's Text is what the link search matches against.
    /// </summary>
    private void LoadLinks()
    {
      links = new List<DashboardLink>
      {
        DashboardLink.CreateLink(ModuleCommandID.NieuwPersoonsdossier),
        DashboardLink.CreateLink(ModuleCommandID.NieuwBedrijfsdossier),
        DashboardLink.CreateLink(ModuleCommandID.DossiersBeheren),
        DashboardLink.CreateLink(ModuleCommandID.Taken),
        DashboardLink.CreateLink(ModuleCommandID.ProcesOpvolgingBeheer),
        DashboardLink.CreateLink(ModuleCommandID.Administratie),
        DashboardLink.CreateLink(ModuleCommandID.Factureren),
        DashboardLink.CreateLink(ModuleCommandID.RelatiefacturenBeheer),
        DashboardLink.CreateLink(ModuleCommandID.Declaraties),
        DashboardLink.CreateLink(ModuleCommandID.Facturen),
        DashboardLink.CreateLink(ModuleCommandID.Agenda),
        DashboardLink.CreateLink(ModuleCommandID.Taakopdrachten),
        DashboardLink.CreateLink(ModuleCommandID.Communicatie),
        DashboardLink.CreateLink(ModuleCommandID.PMOnlineAccountantHome),
        DashboardLink.CreateLink(ModuleCommandID.DocumentenKrijgen),
        DashboardLink.CreateLink(ModuleCommandID.DocumentenSturen),
        DashboardLink.CreateLink(ModuleCommandID.HrRelaties),
        DashboardLink.CreateLink(ModuleCommandID.HrPersoneel),
        DashboardLink.CreateLink(ModuleCommandID.VrijeVelden),
        DashboardLink.CreateLink(ModuleCommandID.Configuratie),
        DashboardLink.CreateLink(ModuleCommandID.RelatiesBeheer),
        DashboardLink.CreateLink(ModuleCommandID.DossiersApplicatieBeheren),
        DashboardLink.CreateLink(ModuleCommandID.HrPersoneelsdossiersApplicatieBeheren),
        DashboardLink.CreateLink(ModuleCommandID.DigitaalDossierBeheren),
        DashboardLink.CreateLink(ModuleCommandID.ToegangApplicatiesBeheren),
        DashboardLink.CreateLink(ModuleCommandID.Portefeuilleontwikkeling),
        DashboardLink.CreateLink(ModuleCommandID.FacturatiewaarschuwingenBeheren),
        DashboardLink.CreateLink(ModuleCommandID.QFlowIntegratie),
        DashboardLink.CreateLink(ModuleCommandID.Noteboeken),
        DashboardLink.CreateLink(ModuleCommandID.NUSoftwareJurKantoren),
        DashboardLink.CreateLink(ModuleCommandID.NUSoftwareJurPersonen),
        DashboardLink.CreateLink(ModuleCommandID.DigiRecordMutatieapp),
        DashboardLink.CreateLink(ModuleCommandID.NieuwJuridischStafdossier),
        DashboardLink.CreateLink(ModuleCommandID.JuridischStafdossiersBeheren),
        DashboardLink.CreateLink(ModuleCommandID.Urenregistratie),
        DashboardLink.CreateLink(ModuleCommandID.Verlofregistratie),
        DashboardLink.CreateLink(InternalCommandID.KlantenBeheer),
        DashboardLink.CreateLink(InternalCommandID.PersonenBeheer),
        DashboardLink.CreateLink(InternalCommandID.Stamgegevens),
        DashboardLink.CreateLink(InternalCommandID.Relatiekaart),
        DashboardLink.CreateLink(InternalCommandID.RollenBeheer),
        DashboardLink.CreateLink(InternalCommandID.Overheidsinstanties),
        DashboardLink.CreateLink(InternalCommandID.KlantRelaties),
        DashboardLink.CreateLink(InternalCommandID.KlantBanken),
        DashboardLink.CreateLink(InternalCommandID.Leningen),
        DashboardLink.CreateLink(InternalCommandID.Verzekeringen),
        DashboardLink.CreateLink(InternalCommandID.Aantekeningen),
        DashboardLink.CreateLink(InternalCommandID.Notities),
        DashboardLink.CreateLink(InternalCommandID.Deelnemingen),
        DashboardLink.CreateLink(InternalCommandID.Aandeelhouders),
        DashboardLink.CreateLink(InternalCommandID.PmReportConfiguratie),
        DashboardLink.CreateLink(InternalCommandID.PmReportSpecificaties),
        DashboardLink.CreateLink(InternalCommandID.SbrSpecificatiesKlant),
        DashboardLink.CreateLink(InternalCommandID.RapportageFuncties),
        DashboardLink.CreateLink(InternalCommandID.RapportageKlant),
      };

      // This subscription is what keeps the select-all checkbox in step when a single link is
      // ticked or unticked.
      links.ForEach(i => i.PropertyChanged += OnLinkPropertyChanged);
    }

    /// <summary>
    /// Panels are searched by the name of their ID rather than by a display text.
    /// </summary>
    private void LoadPanels()
    {
      panels = new List<DashboardPanel>
      {
        DashboardPanel.CreatePanel(DashboardPanelID.VerjaardagenRelaties),
        DashboardPanel.CreatePanel(DashboardPanelID.VerjaardagenPersoneel),
        DashboardPanel.CreatePanel(DashboardPanelID.VerlofPersoneel)
      };

      panels.ForEach(i => i.PropertyChanged += OnPanelPropertyChanged);
    }

    private List<DashboardLink> ZoekLinks()
    {
      // Guards calls made before OnLoaded, such as a search text arriving before the lists exist.
      if (links == null) return null;

      // Clears every link, not only the ones about to be shown, so a link hidden by the new search
      // never stays selected; each reset also triggers OnLinkPropertyChanged.
      links.ForEach(i => i.IsSelected = false);
      // A null or empty search keeps all links; otherwise it matches a case-insensitive substring
      // of Text, e.g. "fact" keeps any link whose Text contains "Facturen".
      return links.Where(i => { return String.IsNullOrEmpty(ZoektekstLinks) || i.Text.Contains(ZoektekstLinks, StringComparison.OrdinalIgnoreCase); }).ToList();
    }

    private List<DashboardPanel> ZoekPanels()
    {
      if (panels == null) return null;

      panels.ForEach(i => i.IsSelected = false);
      // Matches against the enum name of the panel ID, e.g. "verlof" keeps VerlofPersoneel.
      return panels.Where(i => { return String.IsNullOrEmpty(ZoektekstPanels) || i.ID.ToString().Contains(ZoektekstPanels, StringComparison.OrdinalIgnoreCase); }).ToList();
    }

    private void OnLinkPropertyChanged(Object sender, PropertyChangedEventArgs e)
    {
      if (!(sender is DashboardLink)) return;

      // Only IsSelected changes affect the select-all state; other property changes are ignored.
      if (e.PropertyName == "IsSelected") RaisePropertyChanged("IsAlleLinksSelected");
    }

    private void OnPanelPropertyChanged(Object sender, PropertyChangedEventArgs e)
    {
      if (!(sender is DashboardPanel)) return;

      if (e.PropertyName == "IsSelected") RaisePropertyChanged("IsAllePanelsSelected");
    }

    protected override Boolean CanConfirm()
    {
      // A single selected link or a single selected panel is enough to enable confirmation.
      return (SelectedLinks != null && SelectedLinks.Any()) || (SelectedPanels != null && SelectedPanels.Any());
    }
  }
}
