/*
 * Client exception that can carry DataAnnotations validation results; only the results constructor
 * sets them, always with the fixed message "Validation Failed".
 */
namespace BRANODEX.Online.DigiRecord
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;

    public class ValidationFailedException : DigiRecordClientException
    {
        /// <summary>
        /// ValidationResults stays null when the exception is built from a message alone.
        /// </summary>
        public ValidationFailedException(string message) : base(message)
        {
        }

        public ValidationFailedException(string message, Exception innerException) : base(message, innerException)
        {
        }

        public ValidationFailedException(IEnumerable<ValidationResult> validationResults) : base("Validation Failed")
        {
            // Null results throw here instead of leaving the property null.
            this.ValidationResults = validationResults ?? throw new ArgumentNullException(nameof(validationResults));
        }

        public IEnumerable<ValidationResult> ValidationResults { get; }
    }
}
