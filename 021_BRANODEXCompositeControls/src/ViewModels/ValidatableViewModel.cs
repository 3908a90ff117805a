/*
 * Base for view models validated through IDataErrorInfo: subclasses supply per-property messages
 * through the indexer and an overall result through Validate. IsValid calls Validate only while
 * IsValidated is false and otherwise returns the stored result. Error always returns null, so no
 * object-level message is reported.
 */
using System.ComponentModel;

namespace BRANODEX.CompositeControls.ViewModels
{
    public abstract class ValidatableViewModel : ViewModel, IDataErrorInfo, IValidatable
    {
        private bool _isValid;

        public abstract string this[string propertyName] { get; }

        protected abstract bool Validate();

        public string Error => null;

        protected virtual bool IsValidated { get; set; }

        public virtual bool IsValid
        {
            get
            {
                if (IsValidated == false)
                {
                    _isValid = Validate();
                }
                return _isValid;
            }
        }
    }
}
