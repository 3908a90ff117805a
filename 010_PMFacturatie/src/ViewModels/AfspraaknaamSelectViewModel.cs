/*
 * Lets the user pick an invoice agreement name through a searchable list. LoadReadOnlyData fetches
 * all names ordered by Naam into namen and shows them unfiltered. After that, Zoektekst changes
 * rebuild FilteredNamen from the cached list without touching the database. Confirmation requires
 * a selected CurrentNaam.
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
  public class AfspraaknaamSelectViewModel : DialogViewModel
  {
    public AfspraaknaamSelectViewModel()
    {
      WindowTitle = "Selecteer een factuurafspraaknaam";
      IsReadOnly = true;
      InitialWidth = 400;
      InitialHeight = 700;

      Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
    }

    public Afspraaknaam CurrentNaam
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
        // Only a real change of text triggers filtering and notification.
        if (value != zoektekst)
        {
          zoektekst = value;
          FilteredNamen = ZoekNamen();
          RaisePropertyChanged("Zoektekst");
        }
      }
    }

    public List<Afspraaknaam> FilteredNamen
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
      // The list is cached here, so names stored after loading are not seen by this dialog.
      namen = DbContext.Afspraaknamen.OrderBy(a => a.Naam).ToList();
      FilteredNamen = ZoekNamen();
    }

    /// <summary>
    /// Matches case-insensitively anywhere in Naam, so "jaar" finds "Jaarafspraak". Empty search
    /// text keeps all names. A non-empty search skips names without a Naam.
    /// </summary>
    private List<Afspraaknaam> ZoekNamen()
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
      // Confirm stays disabled until a name is selected.
      return CurrentNaam != null;
    }

    private Afspraaknaam currentNaam;
    private string zoektekst = "";
    private List<Afspraaknaam> namen;
    private List<Afspraaknaam> filteredNamen;
  }
}
