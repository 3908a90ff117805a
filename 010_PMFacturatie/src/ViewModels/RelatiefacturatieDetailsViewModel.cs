/*
 * Shows all facturaties of one Relatiefacturatie in a dialog, split into an hours view and an
 * articles view; each is a ListCollectionView grouped by the registration's date text. Setting
 * Relatiefacturatie eager-loads the sub-registrations once, rebuilds both views and picks the
 * starting tab. Vorige and Volgende step through the caller's list by setting that property again.
 * Each shown Facturatie gets a PropertyChanged handler that clears the selection after a
 * factureren/afboeken toggle and raises IsGroupHeaderUpdate after amount changes. Handlers move
 * with every view swap and are removed in Cleanup.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using System.Windows.Data;
using System.Windows.Input;
using System.ComponentModel;

namespace PM_Facturatie.ViewModels
{
   public class RelatiefacturatieDetailsViewModel : DialogViewModel
   {
      private Entities parentDbContext;
      private List<Relatiefacturatie> relatiefacturaties;
      private Relatiefacturatie relatiefacturatie;
      private ListCollectionView urenfacturaties;
      private ListCollectionView artikelfacturaties;
      private int selectedTabIndex;
      /// <summary>
      /// Static, so a grouping chosen in one dialog is shared by every instance and used again the
      /// next time one is opened.
      /// </summary>
      private static string urenGroupDescription = "Dagregistratie.DatumDisplayText";
      private static string artikelGroupDescription = "Dagregistratie.DatumDisplayText";
      /// <summary>
      /// True only while ShowDetails is inside its ShowDialog call.
      /// </summary>
      private bool isDetailsDialogOpen;


      public Relatiefacturatie Relatiefacturatie
      {
         get { return relatiefacturatie; }
         set
         {
            relatiefacturatie = value;
            // Null is ignored: the previous views, title and tab stay, and no change is raised.
            if (relatiefacturatie == null)
               return;

            if (!relatiefacturatie.IsSubregistratiesLoaded)
            {
               // Loads into parentDbContext the Dagregistraties whose BasisregistratieID is one of
               // the facturaties' registration IDs, together with their Werkcode and Artikel.
               // There is one query per ID group returned by SplitIDs(100). Nothing is returned;
               // the entities only become tracked by the context.
               foreach (var idList in relatiefacturatie.Facturaties.Select(f => f.Dagregistratie.ID).SplitIDs(100))
               {
                  parentDbContext.Dagregistraties.Where(d => idList.Contains(d.BasisregistratieID.Value))
                                                    .Include(d => d.Werkcode)
                                                    .Include(d => d.Artikel)
                                                    .Load();  //Eager Loading
               }
               // The flag lives on the Relatiefacturatie, so moving back and forth with
               // Vorige/Volgende queries each one only once.
               relatiefacturatie.IsSubregistratiesLoaded = true;
            }

            Urenfacturaties = new ListCollectionView(relatiefacturatie.Urenfacturaties);
            // Reads the shared grouping, so the last grouping chosen in any instance applies to
            // the new view.
            Urenfacturaties.GroupDescriptions.Add(new PropertyGroupDescription(UrenGroupDescription));

            Artikelfacturaties = new ListCollectionView(relatiefacturatie.Artikelfacturaties);
            Artikelfacturaties.GroupDescriptions.Add(new PropertyGroupDescription(ArtikelGroupDescription));

            WindowTitle = relatiefacturatie.Relatie.ToString();
            WindowSubTitle = relatiefacturatie.Entiteit != null ? relatiefacturatie.Entiteit.ToString() : "Entiteit onbekend"; 

            // Opens on the first tab when the hours are selectable, otherwise on the second.
            SelectedTabIndex = relatiefacturatie.Urenfacturaties.IsSelectable ? 0: 1;

            RaisePropertyChanged("Relatiefacturatie");
         }
      }
      public ListCollectionView Urenfacturaties
      {
         get { return urenfacturaties; }
         set
         {
            // Handlers are first detached from the outgoing view's items, so a Facturatie from a
            // previous Relatiefacturatie no longer calls into this view model.
            if (urenfacturaties != null)
            {
               foreach (var f in urenfacturaties)
                  ((Facturatie)f).PropertyChanged -= OnUrenfacturatiePropertyChanged;
            }
            urenfacturaties = value;
            if (urenfacturaties != null)
            {
               foreach (var f in urenfacturaties)
                  ((Facturatie)f).PropertyChanged += OnUrenfacturatiePropertyChanged;
               // Clears the current item, so no row is selected when the view is shown.
               urenfacturaties.MoveCurrentTo(null);  //No initial currency  
            }
            RaisePropertyChanged("Urenfacturaties");
         }
      }
      public ListCollectionView Artikelfacturaties
      {
         get { return artikelfacturaties; }
         set
         {
            if (artikelfacturaties != null)
            {
               foreach (var f in artikelfacturaties)
                  ((Facturatie)f).PropertyChanged -= OnArtikelfacturatiePropertyChanged;
            }
            artikelfacturaties = value;
            if (artikelfacturaties != null)
            {
               foreach (var f in artikelfacturaties)
                  ((Facturatie)f).PropertyChanged += OnArtikelfacturatiePropertyChanged;
               artikelfacturaties.MoveCurrentTo(null);  //No initial currency  
            }
            RaisePropertyChanged("Artikelfacturaties");
         }
      }

      public string UrenGroupDescription
      {
        get { return urenGroupDescription; }
        set
        {
           urenGroupDescription = value;
           // Needs Urenfacturaties to exist. The grouping is replaced, not added to.
           Urenfacturaties.GroupDescriptions.Clear();
           Urenfacturaties.GroupDescriptions.Add(new PropertyGroupDescription(value));
           RaisePropertyChanged("UrenGroupDescription");
        }
      }

      public string ArtikelGroupDescription
      {
         get { return artikelGroupDescription; }
         set
         {
            artikelGroupDescription = value;
            // Same as the hours grouping; needs Artikelfacturaties to exist.
            Artikelfacturaties.GroupDescriptions.Clear();
            Artikelfacturaties.GroupDescriptions.Add(new PropertyGroupDescription(value));
            RaisePropertyChanged("ArtikelGroupDescription");
         }
      }

      /// <summary>
      /// Constant; raising a change for it only makes bindings on it re-evaluate.
      /// </summary>
      public bool IsGroupHeaderUpdate 
      {
         get { return true; }
      }

      public int SelectedTabIndex
      {
         get { return selectedTabIndex; }
         set
         {
            selectedTabIndex = value;
            RaisePropertyChanged("SelectedTabIndex");
         }
      }

      public ICommand VorigeCommand { get; private set; }
      public ICommand VolgendeCommand { get; private set; }
      public ICommand DetailsCommand { get; private set; }
      public ICommand PrintCommand { get; private set; }
      public ICommand FactuurbrowserCommand { get; private set; }

      public RelatiefacturatieDetailsViewModel(Entities parentDbContext, Relatiefacturatie relatiefacturatie, List<Relatiefacturatie> relatiefacturaties)
      {
         IsOkCancel = false;
         InitialWidth = 1000;
         InitialHeight = 700;
         Image = "pack://application:,,,/PM.Images;component/Dark/Grondslag48.png";
         
         this.parentDbContext = parentDbContext;
         // parentDbContext must be assigned before this line because the setter queries it.
         // relatiefacturaties is assigned afterwards, so the list is not used during the first
         // set.
         Relatiefacturatie = relatiefacturatie;
         this.relatiefacturaties = relatiefacturaties;

         // Loads all price periods and article prices into the shared context, after the first
         // Relatiefacturatie has been set.
         parentDbContext.Prijsperiodes.Load();
         parentDbContext.Artikelprijzen.Load();
      }

      protected override void CreateCommands()
      {
         // Enabled only when the view model is valid, a list was passed and the current item isn't
         // the first or last. In a list of three with index 1 current, Vorige moves to index 0 and
         // then disables itself.
         this.VorigeCommand = new RelayCommand(param => this.LoadVorige(), param => IsValid && relatiefacturaties != null && Relatiefacturatie != relatiefacturaties.First());
         this.VolgendeCommand = new RelayCommand(param => this.LoadVolgende(), param => IsValid && relatiefacturaties != null && Relatiefacturatie != relatiefacturaties.Last());
         this.DetailsCommand = new RelayCommand(param => this.ShowDetails(param as Facturatie));
         this.PrintCommand = new RelayCommand(param => this.Print(), param => Relatiefacturatie != null);
         this.FactuurbrowserCommand = new RelayCommand(param => this.StartFactuurbrowser(Relatiefacturatie.Relatie, Relatiefacturatie.Entiteit));
      }

      private void LoadVorige()
      {
         Relatiefacturatie = relatiefacturaties[relatiefacturaties.IndexOf(Relatiefacturatie) - 1];
      }

      private void LoadVolgende()
      {
         Relatiefacturatie = relatiefacturaties[relatiefacturaties.IndexOf(Relatiefacturatie) + 1];
      }

      private void OnUrenfacturatiePropertyChanged(object sender, PropertyChangedEventArgs e)
      {
         if (!(sender is Facturatie))
            return;

         switch (e.PropertyName)
         {
            case "IsFactureren":
            case "IsAfboeken":
                  if (isDetailsDialogOpen)
                     break;
                  // While the details dialog is open, toggles made in it leave the selection
                  // alone. Otherwise the current item is cleared after a single record changes.
                  Urenfacturaties.MoveCurrentTo(null);   //No currency after changing a single record
                  break;
            case "Aantal":
            case "Bedrag":
               // Aantal or Bedrag changes notify bindings on IsGroupHeaderUpdate so group headers
               // can refresh.
               RaisePropertyChanged("IsGroupHeaderUpdate");
               break;
         }
      }

      /// <summary>
      /// Same rules as the hours handler, applied to Artikelfacturaties.
      /// </summary>
      private void OnArtikelfacturatiePropertyChanged(object sender, PropertyChangedEventArgs e)
      {
         if (!(sender is Facturatie))
            return;

         switch (e.PropertyName)
         {
            case "IsFactureren":
            case "IsAfboeken":
               if (isDetailsDialogOpen)
                  break;
               Artikelfacturaties.MoveCurrentTo(null);   //No currency after changing a single record
               break;
            case "Aantal":
            case "Bedrag":
               RaisePropertyChanged("IsGroupHeaderUpdate");
               break;
         }
      }
 
      private void ShowDetails(Facturatie facturatie)
      {
         if (facturatie == null)
            return;

         // The flag brackets the ShowDialog call, so toggles made inside the details dialog don't
         // clear this list's selection.
         isDetailsDialogOpen = true;
         // Opens the details editable and with the external-program button visible, sharing
         // parentDbContext so edits land in the same context.
         var dialogViewModel = new FacturatieDetailsViewModel(parentDbContext, facturatie, true, true);
         WindowService.Current.ShowDialog(dialogViewModel);
         isDetailsDialogOpen = false;
      }

      private void Print()
      {
         // The report receives the Dagregistratie of each Facturatie, under a title that names the
         // relation.
         var dagregistraties = Relatiefacturatie.Facturaties.Select(f => f.Dagregistratie).ToList();
         var title = string.Format("Openstaande registraties {0}", Relatiefacturatie.Relatie);
         var dialogViewModel = new ReportOpenRegistratiesViewModel(title, dagregistraties);
         WindowService.Current.ShowDialog(dialogViewModel);
      }
      
      public override void Cleanup()
      {
         // Detaches every handler this view model attached, so the Facturatie entities no longer
         // hold references to it after it closes.
         if (Urenfacturaties != null)
         {
            foreach (var f in Urenfacturaties)   //remove listeners
               ((Facturatie)f).PropertyChanged -= OnUrenfacturatiePropertyChanged;
         }

         if (Artikelfacturaties != null)
         {
            foreach (var f in Artikelfacturaties)   //remove listeners
               ((Facturatie)f).PropertyChanged -= OnArtikelfacturatiePropertyChanged;
         }

         base.Cleanup();
      }
   }
}
