/*
 * Deletes a person's data, or selected contact-person data, with an option to first transfer the
 * references to another person. TargetReport describes the person to delete and DestinationReport
 * the receiving person. Both are built by PersoonReferencesReport.CreateReport, from the
 * constructor ID or from a person-selection dialog. Delete asks for confirmation and calls
 * PersoonService.Delete with or without the destination ID. It then rebuilds both reports from
 * their IDs so the window shows the data as it is after the deletion.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class PersoonDeleteViewModel : WindowViewModel
    {
        /// <summary>
        /// Switching copy mode off also clears DestinationReport, so a destination chosen earlier
        /// cannot be used by a later delete.
        /// </summary>
        private bool isCopy;
        public bool IsCopy
        {
            get
            {
                return isCopy;
            }
            set
            {
                isCopy = value;
                if(!isCopy)
                {
                    DestinationReport = null;
                }
                RaisePropertyChanged("IsCopy");
            }
        }

        private PersoonReferencesReport targetReport;
        public PersoonReferencesReport TargetReport
        {
            get
            {
                return targetReport;
            }
            set
            {
                targetReport = value;
                RaisePropertyChanged("TargetReport");
            }
        }

        private PersoonReferencesReport destinationReport;
        public PersoonReferencesReport DestinationReport
        {
            get
            {
                return destinationReport;
            }
            set
            {
                destinationReport = value;
                RaisePropertyChanged("DestinationReport");
            }
        }

        public ICommand SelectTargetPersoonCommand { get; private set; }
        public ICommand SelectDestinationPersoonCommand { get; private set; }
        public ICommand ClearDestinationPersoonCommand { get; private set; }
        public ICommand DeleteCommand { get; private set;  }

        public PersoonDeleteViewModel(int persoonID)
        {
            helpFile = "pm-record/beheer.html";
            WindowTitle = "Persoon verwijderen";

            IsRelatieSpecifiek = false;
            IsReadOnly = true;

            TargetReport = PersoonReferencesReport.CreateReport(persoonID);
        }

        protected override void CreateCommands()
        {
            SelectTargetPersoonCommand = new RelayCommand(param => SelectTargetPersoon());
            SelectDestinationPersoonCommand = new RelayCommand(param => SelectDestinationPersoon());
            // Clearing is enabled only while a destination is set.
            ClearDestinationPersoonCommand = new RelayCommand(param => DestinationReport = null, param => DestinationReport != null);

            DeleteCommand = new RelayCommand(param => Delete(), param => CanDelete());
        }

        private void SelectTargetPersoon()
        {
            PersoonSelectViewModel dialogViewModel = new PersoonSelectViewModel(RelatieFilterType.All);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as PersoonSelectViewModel;
                TargetReport = PersoonReferencesReport.CreateReport(dialogViewModel.CurrentPersoon.ID);
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }
        private void SelectDestinationPersoon()
        {
            PersoonSelectViewModel dialogViewModel = new PersoonSelectViewModel(RelatieFilterType.All);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as PersoonSelectViewModel;
                DestinationReport = PersoonReferencesReport.CreateReport(dialogViewModel.CurrentPersoon.ID);
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Delete()
        {
            // The wording depends on TargetReport.IsSelected: the whole person versus only the
            // selected contact-person data.
            string confirmationMessage = TargetReport.IsSelected ? string.Format("Weet u zeker dat u alle gegevens van de persoon {0} wilt verwijderen?", TargetReport.Persoon) : "Weet u zeker dat u de geselecteerde contactpersoonsgegevens wilt verwijderen?";

            // Both false and null from the dialog abort the deletion.
            if (WindowService.Current.ShowConfirmationDialog(confirmationMessage) != true) return;

            int persoonID = TargetReport.Persoon.ID;
            // 0 stands for no destination; in copy mode CanDelete has already ensured
            // DestinationReport is set.
            int destinationPersoonID = IsCopy ? DestinationReport.Persoon.ID : 0;

            PersoonService persoonService = new PersoonService(DbContext);

            if (destinationPersoonID > 0)
            {
                persoonService.Delete(TargetReport, destinationPersoonID);
            }
            else
            {
                persoonService.Delete(TargetReport);
            }

            // The reports are recreated from the saved IDs because the deletion changed what they
            // describe.
            TargetReport = PersoonReferencesReport.CreateReport(persoonID);
            if (destinationPersoonID > 0) DestinationReport = PersoonReferencesReport.CreateReport(destinationPersoonID);
        }

        /// <summary>
        /// Without a target nothing can be deleted. Outside copy mode the target needs a selection.
        /// In copy mode the destination must be a different person, so a target and destination
        /// that are both person 12 disable the command.
        /// </summary>
        private bool CanDelete()
        {
            if (TargetReport == null) return false;

            if (!IsCopy) return TargetReport.HasSelection;

            return DestinationReport != null && DestinationReport.Persoon.ID != TargetReport.Persoon.ID;
        }
    }
}
