/*
 * Backs a window for searching day registrations and showing them as two lists, hour registrations
 * and article registrations, each with its own totals. Filter values live partly in a shared
 * FilterViewModel and partly in this class, and are restored from and saved to
 * ApplicationState.Current.FiltersRegistraties. Search saves the filters, runs the query on a
 * BackgroundWorker while a modal progress window is shown, and hands the result to the
 * Dagregistraties setter. That setter derives both views and both totals. Selecting a row opens a
 * details dialog and can go on to the linked invoice; the print commands pass the current list to
 * report dialogs.
 */
#region Using Directives

using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Data;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.Windows;

#endregion

namespace PM_Facturatie.ViewModels
{
  public class RegistratiesViewModel : WindowViewModel
  {
    #region Constructors

    public RegistratiesViewModel()
    {
      WindowTitle = "Registraties";
      // The window only displays registrations; edits happen through the details dialog opened by
      // Select.
      IsReadOnly = true;
    }

    #endregion

    #region IsSearchOnWindowLoad

    public bool IsSearchOnWindowLoad
    {
      // Reads the stored filter object each time, so the value changes whenever Search replaces
      // that object.
      get { return ApplicationState.Current.FiltersRegistraties.ExecuteOnWindowLoad; }
    }

    #endregion

    #region Dagregistraties

    private List<Dagregistratie> dagregistraties;

    public List<Dagregistratie> Dagregistraties
    {
      get { return dagregistraties; }
      set
      {
        dagregistraties = value;

        // The setter raises no change for Dagregistraties itself. The bound views and totals are
        // what notify. Totals sum only the matching subset, so an empty subset gives zeros.
        // Example: hour rows with Aantal 2 and 3.5 plus one article row with Aantal 1 give
        // UrenTotaal.Aantal 5.5 and ArtikelenTotaal.Aantal 1.
        if (Dagregistraties != null)
        {
          Urenregistraties = new ListCollectionView(Dagregistraties.Where(d => !d.IsArtikel).ToList());
          Artikelregistraties = new ListCollectionView(Dagregistraties.Where(d => d.IsArtikel).ToList());
          UrenTotaal = new Totaal
          {
            Aantal = Dagregistraties.Where(d => !d.IsArtikel).Sum(d => d.Aantal),
            Bedrag = Dagregistraties.Where(d => !d.IsArtikel).Sum(d => d.Bedrag),
            AantalAfgeboekt = Dagregistraties.Where(d => !d.IsArtikel).Sum(d => d.AantalAfgeboekt),
            AantalGefactureerd = Dagregistraties.Where(d => !d.IsArtikel).Sum(d => d.AantalGefactureerd),
            AantalVerschil = Dagregistraties.Where(d => !d.IsArtikel).Sum(d => d.AantalVerschil)
          };
          ArtikelenTotaal = new Totaal
          {
            Aantal = Dagregistraties.Where(d => d.IsArtikel).Sum(d => d.Aantal),
            Bedrag = Dagregistraties.Where(d => d.IsArtikel).Sum(d => d.Bedrag),
            AantalAfgeboekt = Dagregistraties.Where(d => d.IsArtikel).Sum(d => d.AantalAfgeboekt),
            AantalGefactureerd = Dagregistraties.Where(d => d.IsArtikel).Sum(d => d.AantalGefactureerd),
            AantalVerschil = Dagregistraties.Where(d => d.IsArtikel).Sum(d => d.AantalVerschil)
          };
        }
        else
        {
          // Null clears both grids and both totals, which Search uses to blank the screen before a
          // new query.
          Urenregistraties = null;
          Artikelregistraties = null;
          UrenTotaal = null;
          ArtikelenTotaal = null;
        }
      }
    }

    #endregion

    #region Urenregistraties

    private ListCollectionView urenregistraties;

    public ListCollectionView Urenregistraties
    {
      get { return urenregistraties; }
      set
      {
        urenregistraties = value;
        RaisePropertyChanged("Urenregistraties");
      }
    }

    #endregion

    #region Artikelregistraties

    private ListCollectionView artikelregistraties;

    public ListCollectionView Artikelregistraties
    {
      get { return artikelregistraties; }
      set
      {
        artikelregistraties = value;
        RaisePropertyChanged("Artikelregistraties");
      }
    }

    #endregion

    #region FilterViewModel

    private FilterViewModel filterViewModel;

    public FilterViewModel FilterViewModel
    {
      get { return filterViewModel; }
      set
      {
        filterViewModel = value;
        RaisePropertyChanged("FilterViewModel");
      }
    }

    #endregion

    #region Registratiestatus

    private Registratiestatus registratiestatus;

    public Registratiestatus Registratiestatus
    {
      get { return registratiestatus; }
      set
      {
        registratiestatus = value;
        RaisePropertyChanged("Registratiestatus");
      }
    }

    #endregion

    #region ID

    private int? id;

    public int? ID
    {
      get { return id; }
      set
      {
        id = value;
        RaisePropertyChanged("ID");
      }
    }

    #endregion

    #region IsDirect

    private bool? isDirect;

    public bool? IsDirect
    {
      get { return isDirect; }
      set
      {
        isDirect = value;

        // Both false and null reset the status filter, because the status filter is only enabled
        // when IsDirect is exactly true.
        if (!IsDirect.GetValueOrDefault())
        {
          Registratiestatus = Registratiestatus.None;
        }

        RaisePropertyChanged("IsRegistratiestatusEnabled");
        RaisePropertyChanged("IsDirect");
      }
    }

    public bool IsRegistratiestatusEnabled
    {
      // Enabled only when the agreement-invoice filter is explicitly false and the work code kind
      // is Direct. This is the same condition that gates PrintOpenRegistratiesCommand.
      get { return this.FilterViewModel.IsAfspraakfactuur == false && IsDirect == true; }
    }

    public bool IsWerkcodesoortEnabled
    {
      get { return this.FilterViewModel.IsAfspraakfactuur == false; }
    }

    /// <summary>
    /// Maps the labels shown for the work code kind to the values stored in IsDirect. Choosing
    /// "Alles" stores null, which also resets Registratiestatus through the IsDirect setter.
    /// </summary>
    private Dictionary<string /* omschrijving */, bool? /* value */> werkcodesoorten = new Dictionary<string, bool?>() { { "Direct", true }, { "Indirect", false }, { "Alles", null } };

    public Dictionary<string, bool?> Werkcodesoorten
    {
      get { return werkcodesoorten; }
    }

    #endregion

    #region UrenTotaal

    private Totaal urenTotaal;

    public Totaal UrenTotaal
    {
      get { return urenTotaal; }
      set
      {
        urenTotaal = value;
        RaisePropertyChanged("UrenTotaal");
      }
    }

    #endregion

    #region ArtikelenTotaal

    private Totaal artikelenTotaal;

    public Totaal ArtikelenTotaal
    {
      get { return artikelenTotaal; }
      set
      {
        artikelenTotaal = value;
        RaisePropertyChanged("ArtikelenTotaal");
      }
    }

    #endregion

    #region MaxCount

    private int? maxCount;

    public int? MaxCount
    {
      get { return maxCount; }
      set
      {
        // Skipping an unchanged value avoids asking the confirmation question again for the same
        // number.
        if (maxCount == value)
        {
          return;
        }

        // A null value fails this comparison and is accepted without a question.
        if (value > 5000)
        {
          if (!WindowService.Current.ShowConfirmationDialog(string.Format("U wilt meer dan {0} registraties tonen. Dit kan veel tijd in beslag nemen.\r\nHoe meer registraties u wilt tonen, hoe langer de wachttijd.\r\n\r\nWeet u zeker dat u door wilt gaan?", 5000)).GetValueOrDefault())
          {
            // When the user declines, the old value is kept, and the notification makes the bound
            // control read it back. Example: with 1000 stored, typing 8000 and answering no leaves
            // 1000 on screen.
            RaisePropertyChanged("MaxCount");
            return;
          }
        }

        maxCount = value;
        RaisePropertyChanged("MaxCount");
      }
    }

    #endregion

    #region SearchCommand

    public ICommand SearchCommand { get; private set; }

    #endregion

    #region ClearFiltersCommand

    public ICommand ClearFiltersCommand { get; private set; }

    #endregion

    #region SelectCommand

    public ICommand SelectCommand { get; private set; }

    #endregion

    #region PrintRegistratiesCommand
    public ICommand PrintRegistratiesCommand { get; private set; }
    #endregion

    #region PrintOpenRegistratiesCommand
    public ICommand PrintOpenRegistratiesCommand { get; private set; }
    #endregion

    #region CreateCommands

    protected override void CreateCommands()
    {
      this.SearchCommand = new RelayCommand(param => this.Search());
      this.ClearFiltersCommand = new RelayCommand(param => this.ClearFilters());
      this.SelectCommand = new RelayCommand(param => this.Select(param as Dagregistratie));
      // The second lambda gates the command, so printing is only possible once a search has
      // produced at least one registration.
      this.PrintRegistratiesCommand = new RelayCommand(param => PrintRegistraties(), param => dagregistraties != null && dagregistraties.Any());
      // Open registrations can only be printed under the same conditions that enable the status
      // filter, on top of a non-empty result.
      this.PrintOpenRegistratiesCommand = new RelayCommand(param => PrintOpenRegistraties(), param => dagregistraties != null && dagregistraties.Any() && this.FilterViewModel.IsAfspraakfactuur == false && IsDirect == true);
      this.DefaultCommand = this.SearchCommand;
    }

    #endregion

    #region LoadData

    protected override void LoadData()
    {
      // The filter view model must exist before InitFilters, which writes the restored values into
      // it.
      this.FilterViewModel = new FilterViewModel(this, DbContext, false);
      this.FilterViewModel.FilterChanged += FilterViewModel_FilterChanged;

      this.InitFilters(ApplicationState.Current.FiltersRegistraties);

      // These tables are loaded into the context up front, before any search runs.
      this.DbContext.Entiteiten.Load();
      this.DbContext.Personeel.Load();
      this.DbContext.Tariefcodes.Load();
      this.DbContext.Werkcodegroepen.Load();

      // Searching here runs the query and blocks on the progress dialog before the base LoadData
      // call that follows.
      if (this.IsSearchOnWindowLoad)
      {
        this.Search();
      }

      base.LoadData();
    }

    #endregion

    #region Search

    BackgroundWorker worker;

    private void Search()
    {
      // Sla filters op
      ApplicationState.Current.FiltersRegistraties = new FiltersRegistraties
      {
        IsAfspraakfactuur = this.FilterViewModel.IsAfspraakfactuur,
        Registratiestatus = Registratiestatus,
        ID = ID,
        IsDirect = IsDirect,
        MaxCount = MaxCount,

        Startdatum = FilterViewModel.Startdatum,
        Einddatum = FilterViewModel.Einddatum,
        Jaar = FilterViewModel.Jaar,
        Eindjaar = FilterViewModel.Eindjaar,
        Relatie = FilterViewModel.Relatie,
        Entiteit = FilterViewModel.Entiteit,
        Personeelslid = FilterViewModel.Personeelslid,
        Werkcode = FilterViewModel.Werkcode,
        EindWerkcode = FilterViewModel.EindWerkcode,
        Artikel = FilterViewModel.Artikel,
        EindArtikel = FilterViewModel.EindArtikel,
        Werkcodegroep = FilterViewModel.Werkcodegroep,
        Declarant = FilterViewModel.Declarant
      };

      // The getter reads the filter object just stored, so bindings must re-read it.
      this.RaisePropertyChanged("IsSearchOnWindowLoad");

      // Clearing first empties the grids and totals while the query runs, and also leaves them
      // empty if it fails.
      this.Dagregistraties = null;

      // Set by the worker and read by the completed handler; it holds the full match count even
      // when no list is returned.
      int count = 0;

      this.worker = new BackgroundWorker
      {
        WorkerReportsProgress = true,
        WorkerSupportsCancellation = true
      };
      this.worker.ProgressChanged += (s, e) => this.progressWindow.UpdateProgress(e.ProgressPercentage);
      this.worker.DoWork += (s, e) =>
      {
        var service = new DagregistratieService(this.DbContext);

        // Later Where clauses narrow the service's query further. A null ID keeps all rows. A null
        // IsAfspraakfactuur keeps all rows, true keeps only rows with an AfspraakID, and false
        // keeps only rows without one. The Include calls load the invoices, customer, work code,
        // article and subregistrations in the same query, and the list is ordered newest date
        // first.
        var dagregistraties = service.GetDagregistraties(
            this.IsDirect,
            this.FilterViewModel.Startdatum,
            this.FilterViewModel.Einddatum,
            this.FilterViewModel.Jaar,
            this.FilterViewModel.Eindjaar,
            this.FilterViewModel.RelatieId,
            this.FilterViewModel.EntiteitId,
            this.FilterViewModel.PersoneelslidId,
            this.FilterViewModel.WerkcodeId,
            this.FilterViewModel.EindWerkcodeId,
            this.FilterViewModel.ArtikelCode,
            this.FilterViewModel.EindArtikelCode,
            this.FilterViewModel.WerkcodegroepId,
            this.FilterViewModel.DeclarantId)
          .Where(d => !ID.HasValue || d.ID == ID)
          .Where(d => FilterViewModel.IsAfspraakfactuur == null || FilterViewModel.IsAfspraakfactuur == d.AfspraakID.HasValue)
          .WhereFilter(Registratiestatus)
          .Include(d => d.Facturaties.Select(f => f.Factuur))
          .Include(d => d.Relatie.Klant)
          .Include(d => d.Werkcode)
          .Include(d => d.Artikel)
          .Include(d => d.Subregistraties)
          .OrderByDescending(d => d.Datum);

        // Counting first lets an oversized result be refused before any rows are fetched.
        count = dagregistraties.Count();
        //Haal de registraties uit db
        if (this.MaxCount.HasValue && count > this.MaxCount.Value)
        {
          // Leaving without setting e.Result gives the completed handler a null list. Example:
          // MaxCount 500 and 750 matches leave the grids empty and report 750 against a maximum of
          // 500.
          return;
        }

        // The list is handed to the completed handler, which assigns it on the UI thread. The setter
        // builds both collection views and both totals from this list.
        e.Result = dagregistraties.ToList();
      };
      this.worker.RunWorkerCompleted += (s, e) =>
      {
        // The completed handler runs on the UI thread, which is inside the progress window's modal
        // loop, so closing the window here lets Search return.
        this.progressWindow.Close();

        if (e.Error != null)
        {
          WindowService.Current.ShowErrorDialog(e.Error);
        }
        else
        {
          // The as-cast turns a missing result into null, which the setter handles by clearing the
          // views.
          this.Dagregistraties = e.Result as List<Dagregistratie>;

          if (this.MaxCount.HasValue && count > this.MaxCount.GetValueOrDefault())
          {
            WindowService.Current.ShowMessageDialog(string.Format("{0} registraties voldoen aan uw zoekcriteria. \r\n\r\nHet maximum aantal registraties dat getoond kan worden bedraagt {1}.\r\n\r\nPas uw zoekcriteria aan voor het verkleinen van het aantal zoekresultaten.", count, this.MaxCount.Value));
          }
        }
      };
      // The worker is started before the progress window is shown, because ShowDialog blocks this
      // thread until the completed handler closes the window.
      this.worker.RunWorkerAsync();

      this.ShowProgressWindow();
    }

    ProgressWindow progressWindow;

    private void ShowProgressWindow()
    {
      // Cancel is disabled, so the search always runs to completion or error.
      this.progressWindow = new ProgressWindow("Zoeken naar registraties")
      {
        Owner = WindowService.Current.MainWindow,
        IsCancelEnabled = false
      };
      this.progressWindow.ShowDialog();
    }

    #endregion

    #region Select

    /// <summary>
    ///   Selecteer de factuur die bij de registratie hoort en toon deze.
    /// </summary>
    private void Select(Dagregistratie dagregistratie)
    {
      // The command parameter is cast with as, so a missing row or an object of another type
      // arrives as null and is ignored.
      if (dagregistratie == null)
      {
        return;
      }

      var details = new RegistratieDetailsViewModel(dagregistratie.ID);
      details.DialogConfirmed += (sender, e) =>
      {
        // After the dialog confirms changes, the row is reread from the database so the grid shows
        // the saved values. If the Relatie reference isn't loaded after that, it is loaded
        // together with its Klant, which the query also includes.
        this.DbContext.Entry(dagregistratie).Reload();

        if (!this.DbContext.Entry(dagregistratie).Reference(d => d.Relatie).IsLoaded)
        {
          this.DbContext.Entry(dagregistratie).Reference(d => d.Relatie).Query().Include(r => r.Klant).Load();
        }
      };
      WindowService.Current.ShowDialog(details);

      // Navigation to the invoice happens only after the dialog closes, and only if an invoice was
      // chosen in it.
      if (details.SelectedFactuur != null)
      {
        var factuur = new FactuurEditViewModel(details.SelectedFactuur.ID);
        WindowService.Current.GoTo(factuur);
      }
    }

    #endregion

    #region PrintRegistraties

    private void PrintRegistraties()
    {
      // The report receives the whole result, hours and articles together. Its title ends with the
      // filter period in lower case.
      var model = new ReportRegistratiesViewModel(string.Format("Registraties {0}", new Periode(FilterViewModel.Startdatum, FilterViewModel.Einddatum).ToString().ToLower()), dagregistraties);
      WindowService.Current.ShowDialog(model);
    }
    #endregion

    #region PrintOpenRegistraties

    private void PrintOpenRegistraties()
    {
      // The report receives the full list; the command's condition ensures the search ran with the
      // Direct filter and the agreement-invoice filter set to false.
      var model = new ReportOpenRegistratiesViewModel(string.Format("Openstaande registraties {0}", new Periode(FilterViewModel.Startdatum, FilterViewModel.Einddatum).ToString().ToLower()), dagregistraties);
      WindowService.Current.ShowDialog(model);
    }
    #endregion

    #region ClearFilters

    /// <summary>
    ///   Leeg alle filters.
    /// </summary>
    private void ClearFilters()
    {
      // Resets every filter to the values of a fresh FiltersRegistraties object. The stored
      // filters are only replaced at the next Search.
      this.InitFilters(new FiltersRegistraties());
    }

    #endregion

    #region InitFilters

    private void InitFilters(FiltersRegistraties filters)
    {
      // A null value means no filters were saved, so the current values stay as they are.
      if (filters == null)
        return;

      this.FilterViewModel.IsAfspraakfactuur = filters.IsAfspraakfactuur;
      this.FilterViewModel.Startdatum = filters.Startdatum;
      this.FilterViewModel.Einddatum = filters.Einddatum;
      this.FilterViewModel.Jaar = filters.Jaar;
      this.FilterViewModel.Eindjaar = filters.Eindjaar;
      this.FilterViewModel.Relatie = filters.Relatie;
      this.FilterViewModel.Entiteit = filters.Entiteit;
      this.FilterViewModel.Personeelslid = filters.Personeelslid;
      this.FilterViewModel.Werkcode = filters.Werkcode;
      this.FilterViewModel.EindWerkcode = filters.EindWerkcode;
      this.FilterViewModel.Artikel = filters.Artikel;
      this.FilterViewModel.EindArtikel = filters.EindArtikel;
      this.FilterViewModel.Werkcodegroep = filters.Werkcodegroep;
      this.FilterViewModel.Declarant = filters.Declarant;

      // These are assigned after the shared filters, so the restored values replace anything the
      // FilterChanged handler set during the lines above. Setting MaxCount above 5000 asks for
      // confirmation again.
      this.Registratiestatus = filters.Registratiestatus;
      this.ID = filters.ID;
      this.IsDirect = filters.IsDirect;
      this.MaxCount = filters.MaxCount;
    }

    #endregion

    #region FilterViewModel_FilterChanged

    void FilterViewModel_FilterChanged(object sender, EventArgs eventArgs)
    {
      // True or null both count here. A status filter and indirect work codes only apply to
      // registrations that explicitly aren't agreement invoices, so they are reset to None and
      // Direct.
      if (this.FilterViewModel.IsAfspraakfactuur != false)
      {
        this.Registratiestatus = Registratiestatus.None;
        this.IsDirect = true;
      }

      this.OnPropertyChanged("IsRegistratiestatusEnabled");
      this.OnPropertyChanged("IsWerkcodesoortEnabled");
    }

    #endregion

    #region Totaal class

    /// <summary>
    /// Holds the sums over one subset of the result; every field is a plain decimal total for that
    /// subset.
    /// </summary>
    public class Totaal
    {
      public decimal Aantal { get; set; }
      public decimal Bedrag { get; set; }
      public decimal AantalAfgeboekt { get; set; }
      public decimal AantalGefactureerd { get; set; }
      public decimal AantalVerschil { get; set; }
    }

    #endregion
  }
}
