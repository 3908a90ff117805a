/*
 * Splits an invoice's surcharge and discount lines into two filtered views and loads the revenue
 * and VAT account lists used beside them. Assigning Factuur raises PropertyChanged, which the
 * handler subscribed in the constructor turns into a rebuild. A non-null invoice gets fresh views,
 * and the account lists are re-queried from ParentDbContext on every assignment. A null invoice
 * only clears the two views.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
   public class OpslagKortingRegelsViewModel : SubViewModel
   {
      private Factuur           _factuur;
      private ListCollectionView _opslagregels;
      private ListCollectionView _kortingregels;
      
      private List<Omzetrekening>   _omzetrekeningen;
      private List<BtwRekening>     _btwRekeningen;

      public OpslagKortingRegelsViewModel(ViewModel parentViewModel, Entities parentDbContext) : base(parentViewModel, parentDbContext)
      {
         PropertyChanged += OpslagKortingRegelsViewModel_PropertyChanged;
      }
      
      public Factuur Factuur
      {
         get => _factuur;
         set => SetProperty(ref _factuur, value);
      }

      public ListCollectionView Opslagregels
      {
         get => _opslagregels;
         set => SetProperty(ref _opslagregels, value);
      }
      
      public ListCollectionView Kortingregels
      {
         get => _kortingregels;
         set => SetProperty(ref _kortingregels, value);
      }
      
      public List<Omzetrekening> Omzetrekeningen
      {
         get => _omzetrekeningen;
         set => SetProperty(ref _omzetrekeningen, value);
      }
      
      public List<BtwRekening> BtwRekeningen
      {
         get => _btwRekeningen;
         set => SetProperty(ref _btwRekeningen, value);
      }

      private void LoadData()
      {
         // Revenue accounts are taken in whatever order the database returns them, while VAT
         // accounts below are ordered by ID.
         Omzetrekeningen = ParentDbContext.Omzetrekeningen.ToList();
         BtwRekeningen   = ParentDbContext.BtwRekeningen.OrderBy(btwRekening => btwRekening.ID).ToList();
      }

      private void OpslagKortingRegelsViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
      {
         switch (eventArgs.PropertyName)
         {
            case nameof(Factuur):
            {
               if (Factuur != null)
               {
                  // Both views wrap the same OpslagKortingRegels list, so an edit made through
                  // either view changes the invoice itself. IsKorting decides which view shows a
                  // line, and each line appears in exactly one of them.
                  Opslagregels = new ListCollectionView(_factuur.OpslagKortingRegels) {Filter = filter => !((OpslagKortingRegel) filter).IsKorting};
                  Kortingregels = new ListCollectionView(_factuur.OpslagKortingRegels) { Filter = filter => ((OpslagKortingRegel)filter).IsKorting };
                  LoadData();
               }
               else
               {
                  // The account lists from the last load are kept, so only the line views go
                  // blank.
                  Opslagregels  = null;
                  Kortingregels = null;
               }
            }
               break;
         }
      }
   }
}
