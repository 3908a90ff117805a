/*
 * Shows an invoice's specification lines as two grouped and sorted views, one for hour lines and
 * one for item lines. It lets the user move a line up or down by swapping its Volgnummer with its
 * neighbour's. Assigning Factuur rebuilds both views over the same Specificatieregels list and
 * then announces the change. The move commands change the numbers in place and then refresh both
 * views so the new order becomes visible.
 */
using System.ComponentModel;
using System.Linq;
using System.Windows.Data;
using System.Windows.Input;
using BRANODEX.Facturatie.Domain;
using BRANODEX;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
   public class SpecificatieregelsViewModel : SubViewModel
   {
      private Factuur           _factuur;
      private ListCollectionView _urenregels;
      private ListCollectionView _artikelregels;

      public Factuur Factuur
      {
         get => _factuur;
         set
         {
            // The setter reads Specificatieregels right away, so it expects a non-null invoice. It
            // rebuilds both views and raises the change on every assignment, even when the same
            // invoice is assigned again.
            _factuur = value;

            Urenregels = new ListCollectionView(_factuur.Specificatieregels) { Filter = f => !((Factuurspecificatieregel) f).IsArtikel };
            // Lines are grouped first by Relatie and then by Groep within it. The sorts below
            // follow the same order so that each group's lines stay together, and Volgnummer
            // orders the lines inside a group. For example, lines numbered 2 and 1 in the same
            // Relatie and Groep are shown as 1, 2.
            Urenregels.GroupDescriptions.Add(new PropertyGroupDescription(nameof(Factuurspecificatieregel.Relatie)));
            Urenregels.GroupDescriptions.Add(new PropertyGroupDescription(nameof(Factuurspecificatieregel.Groep)));
            Urenregels.SortDescriptions.Add(new SortDescription(nameof(Factuurspecificatieregel.Relatie), ListSortDirection.Ascending));
            Urenregels.SortDescriptions.Add(new SortDescription(nameof(Factuurspecificatieregel.Groep), ListSortDirection.Ascending));
            Urenregels.SortDescriptions.Add(new SortDescription(nameof(Factuurspecificatieregel.Volgnummer), ListSortDirection.Ascending));

            // Item lines get the same grouping and sorting as hour lines. Only the IsArtikel
            // filter differs.
            Artikelregels = new ListCollectionView(_factuur.Specificatieregels) { Filter = f => ((Factuurspecificatieregel) f).IsArtikel };
            Artikelregels.GroupDescriptions.Add(new PropertyGroupDescription(nameof(Factuurspecificatieregel.Relatie)));
            Artikelregels.GroupDescriptions.Add(new PropertyGroupDescription(nameof(Factuurspecificatieregel.Groep)));
            Artikelregels.SortDescriptions.Add(new SortDescription(nameof(Factuurspecificatieregel.Relatie), ListSortDirection.Ascending));
            Artikelregels.SortDescriptions.Add(new SortDescription(nameof(Factuurspecificatieregel.Groep), ListSortDirection.Ascending));
            Artikelregels.SortDescriptions.Add(new SortDescription(nameof(Factuurspecificatieregel.Volgnummer), ListSortDirection.Ascending));

            OnPropertyChanged(nameof(Factuur));
         }
      }

      public ListCollectionView Urenregels
      {
         get => _urenregels;
         set => SetProperty(ref _urenregels, value);
      }
      
      public ListCollectionView Artikelregels
      {
         get => _artikelregels;
         set => SetProperty(ref _artikelregels, value);
      }

      protected override void CreateCommands()
      {
         // The command parameter is cast with as, so a non-line parameter becomes null. The Can
         // methods then return false, because a null comparison with false is not true, and the
         // command stays disabled.
         MoveDownCommand = new RelayCommand(factuurspecificatieregel => MoveDown(factuurspecificatieregel as Factuurspecificatieregel), factuurspecificatieregel => CanMoveDown(factuurspecificatieregel as Factuurspecificatieregel));
         MoveUpCommand   = new RelayCommand(factuurspecificatieregel => MoveUp(factuurspecificatieregel as Factuurspecificatieregel), factuurspecificatieregel => CanMoveUp(factuurspecificatieregel as Factuurspecificatieregel));
      }

      public ICommand MoveDownCommand { get; private set; }
      private void MoveDown(Factuurspecificatieregel specificatieregel)
      {
         // The neighbour is looked up only within the same kind of line (hour or item), the
         // same Relatie and the same Groep. Example: moving down a line with Volgnummer 3
         // swaps it with the line numbered 4.
         var next = Factuur.Specificatieregels.Where(f => f.IsArtikel == specificatieregel.IsArtikel && Equals(f.Relatie, specificatieregel.Relatie) && f.Groep == specificatieregel.Groep)
                           .FirstOrDefault(f => f.Volgnummer == specificatieregel.Volgnummer + 1);
         if(next == null)
            return;

         // Swaps the numbers: in the example, the neighbour goes from 4 to 3 and this line from 3
         // to 4.
         next.Volgnummer--;
         specificatieregel.Volgnummer++;

         // The views do not re-sort by themselves when Volgnummer changes on an item, so both are
         // refreshed. Refreshing both means the view holding the line is covered whichever kind it
         // is.
         Urenregels.Refresh();
         Artikelregels.Refresh();
      }

      private static bool CanMoveDown(Factuurspecificatieregel factuurspecificatieregel)
      {
         // Returns false for a null parameter, and returns true only when IsLast is false.
         return factuurspecificatieregel?.IsLast == false;
      }

      public ICommand MoveUpCommand { get; private set; }
      private void MoveUp(Factuurspecificatieregel specificatieregel)
      {
         // Mirror of MoveDown: the line with Volgnummer one lower in the same kind, Relatie and
         // Groep is swapped with this one.
         var previous = Factuur.Specificatieregels.Where(f => f.IsArtikel == specificatieregel.IsArtikel && Equals(f.Relatie, specificatieregel.Relatie) && f.Groep == specificatieregel.Groep)
                               .FirstOrDefault(f => f.Volgnummer == specificatieregel.Volgnummer - 1);
         if(previous == null)
            return;
         
         // For example, the line above goes from 2 to 3 and this line from 3 to 2.
         previous.Volgnummer++;
         specificatieregel.Volgnummer--;

         // The views are refreshed for the same reason as in MoveDown.
         Urenregels.Refresh();
         Artikelregels.Refresh();
      }

      private static bool CanMoveUp(Factuurspecificatieregel factuurspecificatieregel)
      {
         // Like CanMoveDown, this returns false for a null parameter and checks IsFirst instead.
         return factuurspecificatieregel?.IsFirst == false;
      }
   }
}
