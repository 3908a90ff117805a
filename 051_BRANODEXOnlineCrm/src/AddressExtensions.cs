using System;
using System.Linq;

namespace BRANODEX.Online.Crm
{
    public static class AddressExtensions
    {
        /// <summary>
        /// Gives the address on one line, e.g. "Kerkstraat 12 a, 1234 AB Amsterdam"; empty parts
        /// are left out.
        /// </summary>
        public static String AsSingleLine(this IAddress address)
        {
            if (address == null) throw new ArgumentNullException(nameof(address));
            var street = String.Join(" ", new[] { address.Street, address.HouseNumber, address.HouseNumberSuffix }.Where(part => !String.IsNullOrEmpty(part)));
            var city = String.Join(" ", new[] { address.ZipCode, address.City }.Where(part => !String.IsNullOrEmpty(part)));
            return String.Join(", ", new[] { street, city }.Where(part => part.Length > 0));
        }
    }
}
