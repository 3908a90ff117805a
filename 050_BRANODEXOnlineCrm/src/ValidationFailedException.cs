using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents the error that occurs when validation fails, on the client or on the server.
    /// </summary>
    public class ValidationFailedException : CrmClientException
    {
        public ValidationFailedException(string message) : base(message)
        {
        }

        public ValidationFailedException(string message, Exception innerException) : base(message, innerException)
        {
        }

        public ValidationFailedException(IEnumerable<ValidationResult> validationResults) : base("Validation Failed")
        {
            ValidationResults = validationResults ?? throw new ArgumentNullException(nameof(validationResults));
        }

        public IEnumerable<ValidationResult> ValidationResults { get; }
    }
}
