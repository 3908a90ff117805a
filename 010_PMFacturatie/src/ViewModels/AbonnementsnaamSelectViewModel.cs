/*
 * Lets the user pick a subscription name from a list that narrows as search text is typed.
 * LoadReadOnlyData reads every name once, sorted by Naam, into namen. Each change of Zoektekst
 * then filters that cached list again in memory. Names must be loaded before Zoektekst changes,
 * since ZoekNamen reads namen. The dialog can only be confirmed once CurrentNaam holds a
 * selection.
 */
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie;
using PM_Facturatie.MVVM;
using System;
using System.Collections.Generic;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
  public class AbonnementsnaamSelectViewModel : DialogViewModel
  {
    public AbonnementsnaamSelectViewModel()
    {
      WindowTitle = "Selecteer een abonnementsnaam";
      IsReadOnly = true;
      InitialWidth = 400;
      InitialHeight = 700;

      Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
    }

    public Abonnementsnaam CurrentNaam
    {
      get { return currentNaam; }
      set
      {
        currentNaam = value;
        RaisePropertyChanged("CurrentNaam");
      }
    }

    public string Zoektekst
    {
      get { return zoektekst; }
      set
      {
        // Assigning the same text again skips the refilter and the change notification.
        if (value != zoektekst)
        {
          zoektekst = value;
          FilteredNamen = ZoekNamen();
          RaisePropertyChanged("Zoektekst");
        }
      }
    }

    public List<Abonnementsnaam> FilteredNamen
    {
      get { return filteredNamen; }
      set
      {
        filteredNamen = value;
        RaisePropertyChanged("FilteredNamen");
      }
    }

    protected override void LoadReadOnlyData()
    {
      // This is the only database query; later searches filter this in-memory list.
      namen = DbContext.Abonnementsnamen.OrderBy(a => a.Naam).ToList();
      FilteredNamen = ZoekNamen();
    }

    /// <summary>
    /// Example: "basis" matches "Abonnement Basis", because case is ignored. An empty search
    /// returns every name. Any non-empty search drops names whose Naam is null or empty.
    /// </summary>
    private List<Abonnementsnaam> ZoekNamen()
    {
      return
          namen.Where(
            e =>
              string.IsNullOrEmpty(Zoektekst) ||
              (!string.IsNullOrEmpty(e.Naam) && e.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
          ).
          ToList();
    }

    protected override bool CanConfirm()
    {
      return CurrentNaam != null;
    }

    private Abonnementsnaam currentNaam;
    /// <summary>
    /// Starts empty so the first filter shows the full list.
    /// </summary>
    private string zoektekst = "";
    private List<Abonnementsnaam> namen;
    private List<Abonnementsnaam> filteredNamen;
  }
}
