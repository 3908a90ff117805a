/*
 * Wraps a DocumentRegistrationViewModel in a dialog for registering a file. The constructor opens
 * its own database context from the configured connection string, hands it to the inner view model
 * and leaves the source path editable. Confirm is enabled exactly when the inner view model's
 * SaveCommand can execute.
 */
using BRANODEX;
using BRANODEX.File.Registration;
using BRANODEX.ModelRegistratie;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class DocumentRegistrationDialogViewModel : DialogViewModel
    {
        private DocumentRegistrationViewModel documentRegistration;

        public DocumentRegistrationViewModel DocumentRegistration
        {
            get
            {
                return documentRegistration;
            }
            set
            {
                documentRegistration = value;
                RaisePropertyChanged("DocumentRegistration");
            }
        }

        public DocumentRegistrationDialogViewModel()
        {
            this.WindowTitle = "Bestand registreren";
            var db = Entities.CreateDbContext(BRANODEX.Configuration.ConfigService.Current.SqlConnectionString);
            DocumentRegistration = new DocumentRegistrationViewModel(db);
            DocumentRegistration.Document.IsSourcePathReadOnly = false;
            this.IsReadOnly = true;
        }

        protected override bool CanConfirm()
        {
            return DocumentRegistration.SaveCommand.CanExecute(null);
        }
    }

}
