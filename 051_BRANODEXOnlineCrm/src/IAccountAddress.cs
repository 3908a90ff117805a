using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents an account address.
    /// </summary>
    public interface IAccountAddress : IAddress
    {
        /// <summary>
        /// Identifier of the account that this address belongs to.
        /// </summary>
        Guid AccountId { get; set; }

        /// <summary>
        /// True if this address has been set as default address for the account it belongs to.
        /// </summary>
        bool IsDefault { get; set; }
    }
}
