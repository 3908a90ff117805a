using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Exposes the identifier of an object that has been created.
    /// </summary>
    public interface ICreateResult
    {
        /// <summary>
        /// Identifier of the object that was created.
        /// </summary>
        Guid Id { get; set; }
    }
}
