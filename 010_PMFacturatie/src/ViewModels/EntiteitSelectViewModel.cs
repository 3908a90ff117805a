/*
 * Lets the user pick one Entiteit in a dialog. Entities whose IsActief matches the toggle are
 * loaded from DbContext, sorted by Naam, and a case-insensitive search on Naam narrows them to
 * FilteredEntiteiten. Changing IsActief reloads from the database, while changing Zoektekst only
 * refilters the list already in memory. Confirming requires a selected CurrentEntiteit.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
   public class EntiteitSelectViewModel : DialogViewModel
   {
      private string zoektekst = "";
      private bool isActief = true;

      private Entiteit currentEntiteit;
      private List<Entiteit> entiteiten;
      private List<Entiteit> filteredEntiteiten;

      public Entiteit CurrentEntiteit
      {
         get { return currentEntiteit; }
         set 
         { 
            currentEntiteit = value;
            RaisePropertyChanged("CurrentEntiteit");
         }
      }

      public string Zoektekst
      {
         set
         {
            // Equal text returns early, so rebinding the same value neither refilters nor raises a
            // change.
            if (value == zoektekst) return;
            zoektekst = value;
            FilteredEntiteiten = ZoekEntiteiten();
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
            // Reloads because the active/inactive choice is part of the database query, not of the
            // in-memory filter.
            LoadReadOnlyData();
            RaisePropertyChanged("IsActief");
         }
         get { return isActief; }
      }

      public List<Entiteit> FilteredEntiteiten
      {
         get { return filteredEntiteiten; }
         set
         {
            filteredEntiteiten = value;
            RaisePropertyChanged("FilteredEntiteiten");
         }
      }


      public EntiteitSelectViewModel()
      {
         WindowTitle = "Selecteer een entiteit";
         IsReadOnly = true;
         InitialWidth = 400;
         InitialHeight = 700;
         Image = "pack://application:,,,/PM.Images;component/Dark/Search48.png";
      }

      protected override void LoadReadOnlyData()
      {
         entiteiten = DbContext.Entiteiten.Where(e => e.IsActief == IsActief).OrderBy(e => e.Naam).ToList();
         FilteredEntiteiten = ZoekEntiteiten();
      }

      private List<Entiteit> ZoekEntiteiten()
      {
         // An empty Zoektekst keeps every loaded entity; otherwise entities with an empty Naam are
         // dropped. For example, "bv" matches Naam "Holding BV".
         return entiteiten.Where(e => string.IsNullOrEmpty(Zoektekst) || (!string.IsNullOrEmpty(e.Naam) && e.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))).ToList();
      }

      protected override bool CanConfirm()
      {
         // Confirmation is only possible once a row is selected.
         return this.CurrentEntiteit != null ;
      }
   }
}
