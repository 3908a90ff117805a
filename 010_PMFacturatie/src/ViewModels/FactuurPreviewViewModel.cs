/*
 * Previews an invoice's report. Once IsLoaded is set, Refresh asks FactuurService for report data,
 * either for the invoice report or for its specification report. The view command opens a separate
 * dialog with that data, but only after a password dialog reports a successful sign-in. The
 * constructor's PropertyChanged handler is the path from IsLoaded into Refresh. Factuur and
 * IsSpecificatie should be set before loading, because later changes to them do not rebuild the
 * data.
 */
using System.ComponentModel;
using System.Windows.Input;
using BRANODEX.Facturatie.Domain;
using BRANODEX;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
   public class FactuurPreviewViewModel : SubViewModel
   {
      private Factuur _factuur;
      private ReportRdlcData _reportRdlcData;
      private bool _isLoaded;

      public FactuurPreviewViewModel(Entities parentDbContext) : base(parentDbContext)
      {
         PropertyChanged += FactuurPreviewViewModel_PropertyChanged;
      }

      /// <summary>
      /// A plain auto-property that raises no change notification, so switching it afterwards
      /// leaves ReportRdlcData built for the previous choice until Refresh runs again.
      /// </summary>
      public bool         IsSpecificatie       { get; set; }
      public Factuur      Factuur              { get => _factuur;        set => SetProperty(ref _factuur, value); }
      /// <summary>
      /// Reads through Factuur.ReportDefinition, so it needs a Factuur to be set.
      /// </summary>
      public FactuurReportBase FactuurReportBase => IsSpecificatie ? Factuur.ReportDefinition.FactuurspecificatieReport : Factuur.ReportDefinition.FactuurReport;
      public ReportRdlcData ReportRdlcData { get => _reportRdlcData; set => SetProperty(ref _reportRdlcData, value); }
      public bool IsLoaded                 { get => _isLoaded;       set => SetProperty(ref _isLoaded, value); }

      protected override void CreateCommands()
      {
         ViewRdlcCommand = new RelayCommand(execute => ViewRdlc());
      }

      public void Refresh()
      {
         // Before loading, Refresh does nothing, so it can be called while Factuur is still unset.
         if(!IsLoaded)
            return;

         var factuurService = new FactuurService(Factuur, ParentDbContext);
         ReportRdlcData = factuurService.CreateRdlcData(IsSpecificatie);
      }

      public ICommand ViewRdlcCommand { get; private set; }
      private void ViewRdlc()
      {
         // Nothing is shown until Refresh has produced report data.
         if(ReportRdlcData == null) return;
         
         var wachtwoordViewModel = new PmAdminWachtwoordViewModel();
         WindowService.Current.ShowDialog(wachtwoordViewModel);
         // Closing the password dialog without signing in ends the command here, and no report
         // dialog opens.
         if(!wachtwoordViewModel.IsAangemeld)
            return;
         
         // Passes the backing fields, which hold the same values as the Factuur and ReportRdlcData
         // properties.
         var factuurRdlcViewModel = new FactuurRdlcViewModel(_factuur, _reportRdlcData);
         WindowService.Current.ShowDialog(factuurRdlcViewModel);
      }

      private void FactuurPreviewViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
      {
         switch(eventArgs.PropertyName)
         {
            case nameof(IsLoaded):
               Refresh();
               break;
         }
      }
   }
}
