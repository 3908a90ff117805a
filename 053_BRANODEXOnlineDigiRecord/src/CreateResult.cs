using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents the result of a create operation.
    /// </summary>
    public class CreateResult
    {
        /// <summary>
        /// Gets or sets the identifier of the newly created entity.
        /// </summary>
        public Guid Id { get; set; }
    }
}
