using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents the error that occurs when a validation failure is returned by the server.
    /// </summary>
    public class ValidationFailedException : DigiRecordClientException
    {
        /// <inheritdoc />
        public ValidationFailedException(string message)
            : base(message)
        {
        }

        /// <inheritdoc />
        public ValidationFailedException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ValidationFailedException" /> class.
        /// </summary>
        /// <param name="validationResults">the service validation errors (required).</param>
        public ValidationFailedException(IEnumerable<ValidationResult> validationResults)
            : base("Validation Failed")
        {
            // A null collection is rejected so readers of ValidationResults never need a null
            // check; an empty collection is accepted. Only this constructor sets the property, so
            // the message-only constructors leave it null.
            ValidationResults = validationResults ?? throw new ArgumentNullException(nameof(validationResults));
        }

        /// <summary>
        /// Gets the service validation errors.
        /// </summary>
        public IEnumerable<ValidationResult> ValidationResults { get; }
    }
}
