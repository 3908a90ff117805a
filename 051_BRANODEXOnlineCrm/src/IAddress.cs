using System;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents an address.
    /// </summary>
    public interface IAddress
    {
        /// <summary>
        /// Identifier.
        /// </summary>
        Guid Id { get; set; }

        /// <summary>
        /// Type of the address.
        /// </summary>
        AddressType AddressType { get; set; }

        /// <summary>
        /// Name of the street.
        /// </summary>
        string Street { get; set; }

        /// <summary>
        /// Number of the house.
        /// </summary>
        string HouseNumber { get; set; }

        /// <summary>
        /// Suffix of the house number.
        /// </summary>
        string HouseNumberSuffix { get; set; }

        /// <summary>
        /// Postal code.
        /// </summary>
        string ZipCode { get; set; }

        /// <summary>
        /// Name of the city.
        /// </summary>
        string City { get; set; }

        /// <summary>
        /// Code of the country.
        /// </summary>
        string CountryCode { get; set; }

        /// <summary>
        /// Creation date.
        /// </summary>
        DateTimeOffset Created { get; set; }
    }
}
