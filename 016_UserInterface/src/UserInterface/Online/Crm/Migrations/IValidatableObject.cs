using System.Collections.ObjectModel;
using System.ComponentModel.DataAnnotations;
using System.Windows.Input;

namespace UserInterface.Online.Crm.Migrations
{
    /// <summary>
    /// A migration that validates what it will send before it migrates.
    /// </summary>
    public interface IValidatableObject
    {
        ValidationStatus ValidationStatus { get; }

        ObservableCollection<ValidationResult> ValidationResults { get; }

        ICommand DisplayValidationErrorsCommand { get; }

        bool IsValid();
    }
}
