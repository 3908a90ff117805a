/*
 * Drives a dialog that creates, copies or edits one price period together with its hourly rates
 * per tariff code and its article prices. LoadData picks the mode from the constructor arguments.
 * It then builds two lists that show every tariff code and every non-sub article: rows already
 * stored are marked selected, and placeholder rows are unselected. Ticking or unticking a row adds
 * it to or removes it from the DbContext through the PropertyChanged handlers, which the
 * collection setters subscribe and Cleanup unsubscribes. In edit mode the Vorige and Volgende
 * commands save pending changes and step through a given ID list.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
  public class PrijsperiodeEditViewModel : DialogViewModel
  {
    #region Fields

    /// <summary>
    /// Above zero selects edit mode in LoadData, and holds the current position in prijsperiodeIDs
    /// while stepping.
    /// </summary>
    private int prijsperiodeID;
    /// <summary>
    /// Ordered IDs that Vorige and Volgende step through. It is null when the dialog was opened for
    /// a new period, which disables both commands.
    /// </summary>
    private List<int> prijsperiodeIDs;
    /// <summary>
    /// When above zero and prijsperiodeID is not, LoadData copies this period's rows into the new
    /// one.
    /// </summary>
    private int prijsperiodeBaseID;
    /// <summary>
    /// Applied to each copied Uurtarief; for instance, a calculator returning x * 1.05 turns 100
    /// into 105. artikelCalculator does the same for Eenheidsprijs.
    /// </summary>
    private Func<decimal, decimal> tariefcodeCalculator;
    private Func<decimal, decimal> artikelCalculator;
    private Prijsperiode prijsperiode;
    private ObservableCollection<Tariefcodebedrag> tariefcodebedragen;
    private ObservableCollection<Artikelprijs> artikelprijzen;

    #endregion

    #region Properties

    /// <summary>
    /// The setter moves the PropertyChanged subscription from the old period to the new one, so
    /// that only the shown period's Startdatum triggers recalculation of end dates.
    /// </summary>
    public Prijsperiode Prijsperiode
    {
      get { return prijsperiode; }
      set
      {
        if (prijsperiode != null)
        {
          prijsperiode.PropertyChanged -= OnPrijsperiodePropertyChanged;
        }
        prijsperiode = value;
        if (prijsperiode != null)
        {
          prijsperiode.PropertyChanged += OnPrijsperiodePropertyChanged;
        }
        RaisePropertyChanged("Prijsperiode");
      }
    }

    /// <summary>
    /// The setter moves handlers from the old items to the new ones. Items inserted later by the
    /// handlers or CreateArtikelprijs are subscribed by hand there.
    /// </summary>
    public ObservableCollection<Tariefcodebedrag> Tariefcodebedragen
    {
      get { return tariefcodebedragen; }
      set
      {
        if (tariefcodebedragen != null)
        {
          foreach (Tariefcodebedrag item in tariefcodebedragen)
          {
            item.PropertyChanged -= OnTariefcodebedragPropertyChanged;
          }
        }
        tariefcodebedragen = value;
        if (tariefcodebedragen != null)
        {
          foreach (Tariefcodebedrag item in tariefcodebedragen)
          {
            item.PropertyChanged += OnTariefcodebedragPropertyChanged;
          }
        }
        RaisePropertyChanged("IsAlleTariefcodesAan");
        RaisePropertyChanged("Tariefcodebedragen");
      }
    }

    public ObservableCollection<Artikelprijs> Artikelprijzen
    {
      get { return artikelprijzen; }
      set
      {
        if (artikelprijzen != null)
        {
          foreach (Artikelprijs item in artikelprijzen)
          {
            item.PropertyChanged -= OnArtikelprijsPropertyChanged;
          }
        }
        artikelprijzen = value;
        if (artikelprijzen != null)
        {
          foreach (Artikelprijs item in artikelprijzen)
          {
            item.PropertyChanged += OnArtikelprijsPropertyChanged;
          }
        }
        RaisePropertyChanged("IsAlleArtikelprijzenAan");
        RaisePropertyChanged("Artikelprijzen");
      }
    }

    /// <summary>
    /// Returns false for a missing or empty list, so the header box is unchecked when there is
    /// nothing to show. Unchecking asks for confirmation, and a cancel leaves all rows untouched.
    /// ToList takes a snapshot because each row change runs OnTariefcodebedragPropertyChanged,
    /// which replaces unticked rows inside the collection being walked.
    /// </summary>
    public Boolean IsAlleTariefcodesAan
    {
      get
      {
        if (Tariefcodebedragen == null || Tariefcodebedragen.Count == 0)
        {
          return false;
        }
        return Tariefcodebedragen.All(t => t.IsSelected == true);
      }
      set
      {
        if (value == false)
        {
          Boolean? result = WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u alle uurtarieven wilt verwijderen?");
          if (result != true)
          {
            return;
          }
        }
        Tariefcodebedragen.ToList().ForEach(t =>
        {
          t.IsSelected = value;
        });
        RaisePropertyChanged("IsAlleTariefcodesAan");
      }
    }

    /// <summary>
    /// Same rules as IsAlleTariefcodesAan, applied to the article price rows and their handler.
    /// </summary>
    public Boolean IsAlleArtikelprijzenAan
    {
      get
      {
        if (Artikelprijzen == null || Artikelprijzen.Count == 0)
        {
          return false;
        }
        return Artikelprijzen.All(a => a.IsSelected == true);
      }
      set
      {
        if (value == false)
        {
          Boolean? result = WindowService.Current.ShowConfirmationDialog("Weet u zeker dat u alle artikelprijzen wilt verwijderen?");
          if (result != true)
          {
            return;
          }
        }
        Artikelprijzen.ToList().ForEach(a =>
        {
          a.IsSelected = value;
        });
        RaisePropertyChanged("IsAlleArtikelprijzenAan");
      }
    }

    public System.Windows.Input.ICommand VorigeCommand { get; private set; }
    public System.Windows.Input.ICommand VolgendeCommand { get; private set; }
    public System.Windows.Input.ICommand CreateArtikelprijsCommand { get; private set; }

    #endregion

    #region Constructors

    private PrijsperiodeEditViewModel()
    {
      this.InitialWidth = 760;
      this.InitialHeight = 690;
    }

    /// <summary>
    /// A prijsperiodeBaseID of zero or less makes LoadData create an empty new period instead of a
    /// copy.
    /// </summary>
    public PrijsperiodeEditViewModel(Int32 prijsperiodeBaseID, Func<Decimal, Decimal> tariefcodeCalculator, Func<Decimal, Decimal> artikelCalculator) : this()
    {
      this.WindowTitle = "Nieuwe prijsperiode";

      this.prijsperiodeBaseID = prijsperiodeBaseID;
      this.tariefcodeCalculator = tariefcodeCalculator;
      this.artikelCalculator = artikelCalculator;
    }

    public PrijsperiodeEditViewModel(Int32 prijsperiodeID, List<Int32> prijsperiodeIDs) : this()
    {
      this.WindowTitle = "Prijsperiode";

      this.prijsperiodeID = prijsperiodeID;
      this.prijsperiodeIDs = prijsperiodeIDs;
    }

    #endregion

    #region Private methods

    protected override void CreateCommands()
    {
      // Disabled while the data is invalid, when there is no ID list, or when the shown period is
      // already the first entry. Volgende checks against the last entry instead.
      this.VorigeCommand = new RelayCommand(param => this.LoadVorige(),
        param => this.IsValid && this.prijsperiodeIDs != null && this.Prijsperiode.ID != this.prijsperiodeIDs.First());

      this.VolgendeCommand = new RelayCommand(param => this.LoadVolgende(),
        param => this.IsValid && this.prijsperiodeIDs != null && this.Prijsperiode.ID != this.prijsperiodeIDs.Last());

      this.CreateArtikelprijsCommand = new RelayCommand(param => this.CreateArtikelprijs(param as Artikelprijs));
    }

    protected override void LoadReadOnlyData()
    {
      this.DbContext.Tariefcodes.Load();
      // Only non-sub articles reach Local, which is the source for the placeholder article rows.
      // Tariff codes are loaded in full.
      this.DbContext.Artikelen.Where(a => a.IsSub == false).Load();
    }

    protected override void LoadData()
    {
      if (this.prijsperiodeID > 0)
      {
        this.EditPrijsperiode();
      }
      else if (this.prijsperiodeBaseID > 0)
      {
        this.CopyPrijsperiode();
      }
      else
      {
        this.CreatePrijsperiode();
      }
      base.LoadData();
    }

    private void CreatePrijsperiode()
    {
      this.Prijsperiode = new Prijsperiode();
      // Adding the period to the context at once makes it an insert on save.
      this.DbContext.Prijsperiodes.Add(this.Prijsperiode);

      this.LoadTariefcodebedragen();
      this.LoadArtikelprijzen();
    }

    private void CopyPrijsperiode()
    {
      this.Prijsperiode = new Prijsperiode();
      this.DbContext.Prijsperiodes.Add(this.Prijsperiode);

      var basePerioode = this.DbContext.Prijsperiodes.FirstOrDefault(p => p.ID == this.prijsperiodeBaseID);
      // ToList runs the query before new rows are added to the same set.
      foreach (Tariefcodebedrag tariefcodebedrag in this.DbContext.Tariefcodebedragen.Where(t => t.PrijsperiodeID == this.prijsperiodeBaseID).ToList())
      {
        var newTariefcodebedrag = new Tariefcodebedrag()
        {
          Tariefcode = tariefcodebedrag.Tariefcode,
          Prijsperiode = this.Prijsperiode,
          Uurtarief = this.tariefcodeCalculator(tariefcodebedrag.Uurtarief)
        };
        this.DbContext.Tariefcodebedragen.Add(newTariefcodebedrag);
      }

      foreach (Artikelprijs artikelprijs in this.DbContext.Artikelprijzen.Where(a => a.PrijsperiodeID == this.prijsperiodeBaseID).ToList())
      {
        var newArtikelprijs = new Artikelprijs()
        {
          Artikel = artikelprijs.Artikel,
          Prijsperiode = this.Prijsperiode,
          Eenheidsprijs = this.artikelCalculator(artikelprijs.Eenheidsprijs),
          IsDefault = artikelprijs.IsDefault
        };
        this.DbContext.Artikelprijzen.Add(newArtikelprijs);
      }

      this.LoadTariefcodebedragen();
      this.LoadArtikelprijzen();
    }

    private void EditPrijsperiode()
    {
      this.Prijsperiode = this.DbContext.Prijsperiodes.FirstOrDefault(p => p.ID == this.prijsperiodeID);

      // Explicit loads bring the stored rows into the context for the navigation collections that
      // the two Load methods read.
      this.DbContext.Tariefcodebedragen.Where(t => t.PrijsperiodeID == this.prijsperiodeID).Load();
      this.DbContext.Artikelprijzen.Where(a => a.PrijsperiodeID == this.prijsperiodeID).Load();

      this.LoadTariefcodebedragen();
      this.LoadArtikelprijzen();
    }

    /// <summary>
    /// Saves pending changes first; if saving fails, the dialog stays on the current period.
    /// </summary>
    private void LoadVorige()
    {
      if (this.HasChanges() && !this.SaveModel())
      {
        return;
      }

      // With IDs [3, 7, 9] and current ID 7, IndexOf gives 1, so the previous ID is 3. Volgende
      // would pick 9.
      this.prijsperiodeID = this.prijsperiodeIDs[this.prijsperiodeIDs.IndexOf(this.prijsperiodeID) - 1];

      this.EditPrijsperiode();
    }

    private void LoadVolgende()
    {
      if (this.HasChanges() && !this.SaveModel())
      {
        return;
      }

      this.prijsperiodeID = this.prijsperiodeIDs[this.prijsperiodeIDs.IndexOf(this.prijsperiodeID) + 1];

      this.EditPrijsperiode();
    }

    /// <summary>
    /// The field is assigned directly, which bypasses the setter and leaves the subscription as it
    /// is. A Startdatum change loads every period and passes the whole local set to
    /// CalculateEinddatums.
    /// </summary>
    private void OnPrijsperiodePropertyChanged(object sender, PropertyChangedEventArgs e)
    {
      this.prijsperiode = sender as Prijsperiode;

      if (e.PropertyName == "Startdatum")
      {
        this.DbContext.Prijsperiodes.Load();
        PrijsperiodeService prijsperiodeService = new PrijsperiodeService();
        prijsperiodeService.CalculateEinddatums(this.DbContext.Prijsperiodes.Local.ToList());
      }
    }

    /// <summary>
    /// Stored rows are marked selected. Each loaded tariff code without a stored row gets a new
    /// unselected row, which is not added to the context until it is ticked. The union is sorted by
    /// Tariefcode.ID; for example, stored code 2 and unused codes 1 and 3 show as 1, 2, 3.
    /// </summary>
    private void LoadTariefcodebedragen()
    {
      List<Tariefcodebedrag> selectedTariefcodebedragen = this.Prijsperiode.Tariefcodebedragen.ToList();
      selectedTariefcodebedragen.ForEach(t => t.IsSelected = true);
      // The Select is lazy and only runs inside the Union below.
      var unselectedTariefcodebedragen = this.DbContext.Tariefcodes.Local.Where(t => selectedTariefcodebedragen.Select(b => b.Tariefcode).Contains(t) == false)
         .Select(t => new Tariefcodebedrag() { Tariefcode = t, Prijsperiode = this.Prijsperiode, IsSelected = false });

      this.Tariefcodebedragen = new ObservableCollection<Tariefcodebedrag>(selectedTariefcodebedragen.Union(unselectedTariefcodebedragen).OrderBy(t => t.Tariefcode.ID));
    }

    /// <summary>
    /// Works like LoadTariefcodebedragen but sorts by Artikel.Code. An article may have several
    /// selected prices, one row each, while an unused article gets a single placeholder.
    /// </summary>
    private void LoadArtikelprijzen()
    {
      List<Artikelprijs> selectedArtikelprijzen = this.Prijsperiode.Artikelprijzen.ToList();
      selectedArtikelprijzen.ForEach(a => a.IsSelected = true);
      var unselectedArtikelprijzen = this.DbContext.Artikelen.Local.Where(a => selectedArtikelprijzen.Select(p => p.Artikel).Contains(a) == false)
         .Select(a => new Artikelprijs() { Artikel = a, Prijsperiode = this.Prijsperiode, IsSelected = false });

      this.Artikelprijzen = new ObservableCollection<Artikelprijs>(selectedArtikelprijzen.Union(unselectedArtikelprijzen).OrderBy(a => a.Artikel.Code));
    }

    private void OnTariefcodebedragPropertyChanged(object sender, PropertyChangedEventArgs e)
    {
      Tariefcodebedrag tariefcodebedrag = sender as Tariefcodebedrag;
      if (tariefcodebedrag == null)
      {
        return;
      }

      if (e.PropertyName == "IsSelected")
      {
        if (tariefcodebedrag.IsSelected)
        {
          // Ticking a placeholder adds it to the context as a new row.
          this.DbContext.Tariefcodebedragen.Add(tariefcodebedrag);
        }
        else
        {
          // Unticking replaces the row with a fresh unselected one at the same index, so the list
          // keeps one row per tariff code and the old amount is dropped. The old entity is
          // unsubscribed and removed from the context, which deletes a stored row or detaches an
          // added one.
          Int32 index = this.Tariefcodebedragen.IndexOf(tariefcodebedrag);
          this.Tariefcodebedragen.Remove(tariefcodebedrag);
          Tariefcodebedrag newTariefcodebedrag = new Tariefcodebedrag()
          {
            Tariefcode = tariefcodebedrag.Tariefcode,
            Prijsperiode = tariefcodebedrag.Prijsperiode,
            IsSelected = false
          };
          newTariefcodebedrag.PropertyChanged += this.OnTariefcodebedragPropertyChanged;
          this.Tariefcodebedragen.Insert(index, newTariefcodebedrag);

          tariefcodebedrag.PropertyChanged -= this.OnTariefcodebedragPropertyChanged;
          this.DbContext.Tariefcodebedragen.Remove(tariefcodebedrag);
        }

        RaisePropertyChanged("IsAlleTariefcodesAan");
      }
    }

    private void OnArtikelprijsPropertyChanged(object sender, PropertyChangedEventArgs e)
    {
      Artikelprijs artikelprijs = sender as Artikelprijs;
      if (artikelprijs == null)
      {
        return;
      }

      Artikel artikel = artikelprijs.Artikel;

      switch (e.PropertyName)
      {
        // Ticking a row adds it to the context. It becomes the default if no row for that article
        // is default yet.
        case "IsSelected":
          if (artikelprijs.IsSelected)
          {
            this.DbContext.Artikelprijzen.Add(artikelprijs);
            if (this.Artikelprijzen.Where(a => a.Artikel == artikel).Any(a => a.IsDefault) == false)
            {
              artikelprijs.IsDefault = true;
            }
          }
          else
          {
            // A placeholder is inserted only when no other row for the article remains. For
            // example, if an article has ticked rows A (default) and B and A is unticked, no
            // placeholder appears and B becomes the default below.
            Int32 index = this.Artikelprijzen.IndexOf(artikelprijs);
            this.Artikelprijzen.Remove(artikelprijs);
            if (this.Artikelprijzen.Any(a => a.Artikel == artikel) == false)
            {
              Artikelprijs newArtikelprijs = new Artikelprijs()
              {
                Artikel = artikelprijs.Artikel,
                Prijsperiode = artikelprijs.Prijsperiode,
                IsSelected = false
              };
              newArtikelprijs.PropertyChanged += this.OnArtikelprijsPropertyChanged;
              this.Artikelprijzen.Insert(index, newArtikelprijs);
            }

            artikelprijs.PropertyChanged -= this.OnArtikelprijsPropertyChanged;
            this.DbContext.Artikelprijzen.Remove(artikelprijs);

            // If the removed row was the default, the first remaining checked row for the same item
            // becomes the default. This keeps one default price per item for as long as the item
            // has any checked rows.
            var remainingArtikelprijzen = this.Artikelprijzen.Where(a => a.Artikel == artikel && a.IsSelected);
            if (remainingArtikelprijzen.Count() > 0 && remainingArtikelprijzen.Any(a => a.IsDefault) == false)
            {
              remainingArtikelprijzen.First().IsDefault = true;
            }
          }

          RaisePropertyChanged("IsAlleArtikelprijzenAan");
          break;

        // Making a row default clears the flag on the article's other rows. Those changes re-enter
        // this handler but do nothing, since their IsDefault is false.
        case "IsDefault":
          if (artikelprijs.IsDefault)
          {
            this.Artikelprijzen.Where(a => a.Artikel == artikel && a != artikelprijs).ToList().ForEach(a =>
            {
              a.IsDefault = false;
            });
          }
          break;
      }
    }

    /// <summary>
    /// Adds another price row for the same article. The row is subscribed and added to the list
    /// before IsSelected is set, so the handler puts it in the context and leaves the existing
    /// default in place.
    /// </summary>
    private void CreateArtikelprijs(Artikelprijs artikelprijs)
    {
      Artikelprijs newArtikelprijs = new Artikelprijs()
      {
        Artikel = artikelprijs.Artikel,
        Prijsperiode = artikelprijs.Prijsperiode,
        IsSelected = false
      };
      newArtikelprijs.PropertyChanged += this.OnArtikelprijsPropertyChanged;
      this.Artikelprijzen.Add(newArtikelprijs);
      newArtikelprijs.IsSelected = true;
    }

    /// <summary>
    /// Confirm is enabled only for a loaded period with pending, valid changes.
    /// </summary>
    protected override Boolean CanConfirm()
    {
      return this.Prijsperiode != null && this.HasChanges() && this.IsValid;
    }

    protected override void Confirm()
    {
      if (this.SaveModel() == false)
      {
        return;
      }
      base.Confirm();
    }

    /// <summary>
    /// Queries the database and rejects saving when another period already has the same Startdatum.
    /// </summary>
    protected override Boolean OnSaving()
    {
      if (this.DbContext.Prijsperiodes.Any(p => p.ID != this.Prijsperiode.ID && p.Startdatum == this.Prijsperiode.Startdatum))
      {
        WindowService.Current.ShowMessageDialog("Uw wijzigingen kunnen niet opgeslagen worden. \r\n\r\nEr bestaat al een prijsperiode met dezelfde begindatum.");
        return false;
      }
      return true;
    }

    /// <summary>
    /// Unsubscribes every row so the entities no longer call back into this dialog.
    /// </summary>
    public override void Cleanup()
    {
      if (this.Tariefcodebedragen != null)
      {
        this.Tariefcodebedragen.ToList().ForEach(t =>
        {
          t.PropertyChanged -= this.OnTariefcodebedragPropertyChanged;
        });
      }
      if (this.Artikelprijzen != null)
      {
        this.Artikelprijzen.ToList().ForEach(a =>
        {
          a.PropertyChanged -= this.OnArtikelprijsPropertyChanged;
        });
      }
      base.Cleanup();
    }

    #endregion
  }
}
