/*
 * Points the application to a new location for the invoice dossier. It shows the current path from
 * FactuurdossierPathService and lets the user pick a new folder. On confirm, it rejects a location
 * equal to the current one, checks access, and then checks the new folder for missing invoices. No
 * files are copied here: only the stored path changes, when the checks pass or when the user
 * accepts the list of missing invoices.
 */
namespace PM_Facturatie.ViewModels
{
    using System;
    using System.Linq;
    using System.Windows.Input;

    using BRANODEX;
    using PM_Facturatie.BusinessLogic;
    using PM_Facturatie.MVVM;

    public class FactuurdossierMoveViewModel : DialogViewModel
    {
        public string CurrentDossierPath
        {
            get { return this._currentDossierPath; }
            set
            {
                this._currentDossierPath = value;
                this.RaisePropertyChanged(nameof(this.CurrentDossierPath));
            }
        }

        public string NewDossierPath
        {
            get { return this._newDossierPath; }
            set
            {
                this._newDossierPath = value;
                this.RaisePropertyChanged(nameof(this.NewDossierPath));
            }
        }
        public ICommand SelectDossierPathCommand { get; private set; }

        private string _currentDossierPath;
        private string _newDossierPath;

        public FactuurdossierMoveViewModel()
        {
            this.WindowTitle = "Wijzigen van de locatie van het factuurdossier";
    
            this.IsReadOnly = true;

            this.InitialWidth = 720;
            this.InitialHeight = 350;

            this.CurrentDossierPath = FactuurdossierPathService.DossierPath;
        }

        protected override void CreateCommands()
        {
            this.SelectDossierPathCommand = new RelayCommand(param => this.SelectDossierPath());
        }

        private void SelectDossierPath()
        {
            this.NewDossierPath = WindowService.Current.ShowSelectFolderDialog(false);
        }

        protected override bool CanConfirm()
        {
            return !String.IsNullOrEmpty(this.NewDossierPath);
        }

        protected override void Confirm()
        {
            // Both paths are normalised with GetFullPath and compared case-insensitively, so for
            // example C:\Dossier\..\Dossier and c:\dossier count as the same location.
            var currentPath = System.IO.Path.GetFullPath(this.CurrentDossierPath);
            var newPath = System.IO.Path.GetFullPath(this.NewDossierPath);

            if (String.Equals(currentPath, newPath, StringComparison.OrdinalIgnoreCase))
            {
                WindowService.Current.ShowMessageDialog("Het factuurdossier kan niet verplaatst worden.\r\n\r\nDe nieuw gekozen locatie is gelijk aan de huidige locatie van het factuurdossier.");
                return;
            }
            
            // Access must succeed before anything else; the service's message and exception are
            // shown as they are.
            if (!FactuurdossierFileService.Create(this.NewDossierPath).CheckDossierAccess(out var userMessage, out var exception))
            {
                WindowService.Current.ShowErrorDialog(exception, userMessage);
                return;
            }

            var dossierService = new FactuurdossierService(this.DbContext);
            // Unlike creation, the new folder is expected to hold the dossier already. Missing
            // invoices are listed in a dialog with OK/Cancel and a text asking whether to
            // continue.
            var missendeFacturen = dossierService.CheckDossier(this.NewDossierPath);

            if (missendeFacturen != null && missendeFacturen.Any())
            {
                var viewModel = new OntbrekendeFacturenViewModel("Het factuurdossier op de nieuwe locatie is niet volledig. Er ontbreken facturen. \r\nVoordat u een nieuwe locatie voor het factuurdossier opgeeft, dient u eerst zelf het factuurdossier handmatig te kopiëren naar de nieuwe locatie. Neem hier voor eventueel contact op met uw systeembeheerder.  \r\n\r\nWeet u zeker dat u de locatie van het factuurdossier wilt wijzigen?\r\nKies Ja als u de nieuwe locatie wilt vastleggen.\r\nKies Annuleren als u deze actie wilt annuleren.", missendeFacturen);

                // Only DialogConfirmed sets the flag, so closing or cancelling the list keeps the
                // old path.
                var isDialogConfirmed = false;
                viewModel.DialogConfirmed += (sender, e) => { isDialogConfirmed = true; };

                WindowService.Current.ShowDialog(viewModel);

                if (!isDialogConfirmed)
                    return;
            }

            // Saving the path is the only change made; the dossier contents themselves are left
            // untouched.
            FactuurdossierPathService.SaveDossierPath(this.NewDossierPath);
            base.Confirm();
        }
    }
}
