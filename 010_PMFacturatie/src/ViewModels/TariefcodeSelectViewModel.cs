/*
 * Lets the user pick a Tariefcode in a dialog. Tariefcodes whose IsActief matches the toggle are
 * loaded from DbContext, sorted by ID, and a case-insensitive search on ID narrows them to
 * FilteredTariefcodes. Changing IsActief reloads from the database, while changing Zoektekst only
 * refilters in memory. Confirming requires a selected CurrentTariefcode, which callers read in
 * their DialogConfirmed handler.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
   public class TariefcodeSelectViewModel : DialogViewModel
   {
      private string zoektekst = "";
      private bool isActief = true;

      private Tariefcode currentTariefcode;
      private List<Tariefcode> tariefcodes;
      private List<Tariefcode> filteredTariefcodes;

      public Tariefcode CurrentTariefcode
      {
         get { return currentTariefcode; }
         set 
         { 
            currentTariefcode = value;
            RaisePropertyChanged("CurrentTariefcode");
         }
      }

      public string Zoektekst
      {
         set
         {
            // Equal text returns early, so no refilter or change notification happens.
            if (value == zoektekst) return;
            zoektekst = value;
            FilteredTariefcodes = ZoekTariefcodes();
            RaisePropertyChanged("Zoektekst");
         }
         get { return zoektekst; }
      }

      public bool IsActief
      {
         set
         {
            if (value == isActief) return;
            isActief = value;
            // Reloads because the active/inactive choice is part of the database query.
            LoadReadOnlyData();
            RaisePropertyChanged("IsActief");
         }
         get { return isActief; }
      }

      public List<Tariefcode> FilteredTariefcodes
      {
         get { return filteredTariefcodes; }
         set
         {
            filteredTariefcodes = value;
            RaisePropertyChanged("FilteredTariefcodes");
         }
      }


      public TariefcodeSelectViewModel()
      {
         WindowTitle = "Selecteer een tariefcode";
         IsReadOnly = true;
         InitialWidth = 700;
         InitialHeight = 800;
         Image = "pack://application:,,,/PM.Images;component/Dark/Search48.png";
      }

      protected override void LoadReadOnlyData()
      {
         // Price periods and tariff amounts are loaded into the context first, so that related
         // data is already tracked when the tariefcodes are queried.
         DbContext.Prijsperiodes.Load();
         DbContext.Tariefcodebedragen.Load();
         tariefcodes = DbContext.Tariefcodes.Where(t => t.IsActief == IsActief).OrderBy(t => t.ID).ToList();
         FilteredTariefcodes = ZoekTariefcodes();
      }

      private List<Tariefcode> ZoekTariefcodes()
      {
         // An empty Zoektekst keeps every loaded code; otherwise codes with an empty ID are
         // skipped. For example, "adv" matches ID "ADV01".
         return tariefcodes.Where(t => string.IsNullOrEmpty(Zoektekst) || (!string.IsNullOrEmpty(t.ID) && t.ID.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))).ToList();
      }

      protected override bool CanConfirm()
      {
         return this.CurrentTariefcode != null ;
      }

   }
}
