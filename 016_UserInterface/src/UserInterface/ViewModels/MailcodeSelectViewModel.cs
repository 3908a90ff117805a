/*
 * Provides a read-only dialog for picking a mail code from a list that narrows as the user types.
 * LoadReadOnlyData fetches all codes once, untracked and sorted by name; OnLoaded and every change
 * of Zoektekst rebuild FilteredMailcodes from that cached list, and confirming needs a selected
 * code.
 */
using BRANODEX;
using BRANODEX.Domain;
using System.Collections.Generic;
using System.Linq;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
  public class MailcodeSelectViewModel : DialogViewModel
  {
  
    public MailcodeSelectViewModel()
    {
      this.WindowTitle = "Selecteer een mailcode";
      this.IsReadOnly = true;
      this.InitialWidth = 900;
      this.InitialHeight = 700;
      this.Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
    }

    #region Properties

    private Mailcode currentMailcode;
    public Mailcode CurrentMailcode
    {
      get { return this.currentMailcode; }
      set
      {
        currentMailcode = value;
        this.RaisePropertyChanged("CurrentMailcode");
      }
    }

    private string zoektekst = "";
    public string Zoektekst
    {
      get
      {
        return zoektekst;
      }
      set
      {
        // Refiltering only on an actual change avoids rebuilding the list and raising
        // notifications when the same text is set again.
        if (value != zoektekst)
        {
          zoektekst = value;
          // FilteredMailcodes is rebuilt before the change notification for Zoektekst is raised.
          this.FilteredMailcodes = ZoekMailcodes();
          this.RaisePropertyChanged("Zoektekst");
        }
      }
    }

    private List<Mailcode> mailcodes;
    private List<Mailcode> filteredMailcodes;
    public List<Mailcode> FilteredMailcodes
    {
      get { return filteredMailcodes; }
      set
      {
        filteredMailcodes = value;
        RaisePropertyChanged("FilteredMailcodes");
      }
    }

    #endregion

    protected override void LoadReadOnlyData()
    {
      // AsNoTracking fits the read-only dialog, since nothing here is ever saved.
      this.mailcodes = DbContext.Mailcodes.AsNoTracking().OrderBy(m => m.Naam).ToList();
    }

    protected override void OnLoaded()
    {
      FilteredMailcodes = ZoekMailcodes();
    }

    /// <summary>
    /// An empty or null search returns every code; otherwise a code matches when its Naam or
    /// Omschrijving contains the text ignoring case, so "ab" matches "LABEL"; null fields never
    /// match.
    /// </summary>
    private List<Mailcode> ZoekMailcodes()
    {
      return this.mailcodes
          .Where(
            m =>
            {
              if (!string.IsNullOrEmpty(this.Zoektekst))
              {
                if (((m.Naam != null && m.Naam.Contains(this.Zoektekst, System.StringComparison.OrdinalIgnoreCase)) || (m.Omschrijving != null && m.Omschrijving.Contains(this.Zoektekst, System.StringComparison.OrdinalIgnoreCase))))
                  return true;
                else
                  return false;
              }               
              else        
                return true;                            
            }).ToList();
    }

    protected override bool CanConfirm()
    {
      return CurrentMailcode != null;
    }
  }
}
