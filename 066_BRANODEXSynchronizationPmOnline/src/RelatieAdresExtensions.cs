/*
 * Converts the numeric address type of a RelatieAdres into the CRM AddressType enum and compares
 * addresses by that mapped type.
 */
using System;

using BRANODEX.Online.Crm;

namespace BRANODEX.Synchronization.PmOnline
{
    #region Namespaces

    #region BRANODEX.Domain

    using BRANODEX.Domain;

    #endregion BRANODEX.Domain

    #endregion Namespaces
    
    #region class RelatieAdresExtensions

    /// <summary>
    /// Holds no state; every member derives its answer from AdresTypeID alone.
    /// </summary>
    internal static class RelatieAdresExtensions
    {
        /// <summary>
        /// Translates the local address type id (AdresType: Vestiging, Post, Factuur, Statutair) to
        /// the CRM enum, and ids outside 1 to 4 become AddressType.NotSet.
        /// </summary>
        public static AddressType MapToAddressType(this RelatieAdres relatieAdres)
        {
            if (relatieAdres == null)
            {
                throw new ArgumentNullException(nameof(relatieAdres));
            }
            // Example: AdresTypeID 3 gives AddressType.Invoice, while 0 or 7 gives NotSet.
            switch (relatieAdres.AdresTypeID)
            {
                case 1:
                    return AddressType.Registered;
                case 2:
                    return AddressType.Postal;
                case 3:
                    return AddressType.Invoice;
                case 4:
                    return AddressType.Statutory;
                default:
                    return AddressType.NotSet;
            }
        }

        /// <summary>
        /// A null address yields false instead of throwing, unlike the IAccountAddress overload. A
        /// non-null address whose id falls outside 1 to 4 equals AddressType.NotSet.
        /// </summary>
        public static bool EqualsAddressType(this RelatieAdres relatieAdres, AddressType addressType)
        {
            if (relatieAdres == null)
            {
                return false;
            }

            return relatieAdres.MapToAddressType() == addressType;
        }

        /// <summary>
        /// Compares the mapped local type with the type stored on the CRM address, and throws when
        /// either argument is null.
        /// </summary>
        public static bool EqualsAddressType(this RelatieAdres relatieAdres, IAccountAddress accountAddress)
        {
            if (relatieAdres == null)
            {
                throw new ArgumentNullException(nameof(relatieAdres));
            }
            if (accountAddress == null)
            {
                throw new ArgumentNullException(nameof(accountAddress));
            }
            // Two addresses of unknown type both map to NotSet and therefore count as equal.
            return relatieAdres.MapToAddressType() == accountAddress.AddressType;
        }
    }

    #endregion class RelatieAdresExtensions
}
