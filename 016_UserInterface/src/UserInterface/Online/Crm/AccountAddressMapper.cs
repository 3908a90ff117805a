using BRANODEX.Domain;
using BRANODEX.Online.Crm;
using System;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Provides mapping methodes that convert automote adres objects to online crm address objects.
    /// </summary>
    internal static class AccountAddressMapper
    {
        /// <summary>
        /// Convert a relatie adres to an online crm account address.
        /// </summary>
        /// <param name="relatieAdres">The adres that has to be converted.</param>
        /// <param name="accountAddressManager">Crm account address manager</param>
        /// <returns>The converted adress.</returns>
        public static IAccountAddress MapToAccountAddress(this RelatieAdres relatieAdres, IAccountAddressManager accountAddressManager)
        {
            if (relatieAdres == null)
            {
                throw new ArgumentNullException(nameof(relatieAdres));
            }

            if (accountAddressManager == null)
            {
                throw new ArgumentNullException(nameof(accountAddressManager));
            }

            IAccountAddress address = accountAddressManager.NewAccountAddress();
            // The address type is set even when the relatie has no Adres, so the result always
            // carries a type.
            address.MapAddressType(relatieAdres);

            // With no Adres the returned address has only its type filled in.
            if (relatieAdres.Adres != null)
            {
                // Post office boxes take a separate mapping because the box number lives in
                // Huisnummer and there is no street.
                if (!relatieAdres.Adres.IsPostbus)
                {
                    address.MapAddress(relatieAdres.Adres);
                }
                else
                {
                    address.MapPostOfficeBoxAddress(relatieAdres.Adres);
                }
            }

            return address;
        }

        /// <summary>
        /// Copy the Automate address properties to the Crm address
        /// </summary>
        /// <param name="address">The online crm adress.</param>
        /// <param name="adres">The automote adress.</param>
        private static void MapAddress(this IAccountAddress address, Adres adres)
        {
            if (address == null)
            {
                throw new ArgumentNullException(nameof(address));
            }

            if (adres == null)
            {
                throw new ArgumentNullException(nameof(adres));
            }

            address.Street = adres.Straat;
            address.HouseNumber = adres.Huisnummer;
            address.HouseNumberSuffix = adres.Huisnummertoevoeging;
            address.ZipCode = adres.Postcode;
            address.City = adres.Plaats;
            // Land must be loaded; a null Land throws NullReferenceException here.
            address.CountryCode = adres.Land.IsoCode2;
        }

        /// <summary>
        /// Copy the Automate address properties to the Crm address
        /// </summary>
        /// <param name="address">The online crm adress.</param>
        /// <param name="adres">The automote adress.</param>
        private static void MapPostOfficeBoxAddress(this IAccountAddress address, Adres adres)
        {
            if (address == null)
            {
                throw new ArgumentNullException(nameof(address));
            }

            if (adres == null)
            {
                throw new ArgumentNullException(nameof(adres));
            }

            // The street is set to the fixed word "Postbus" and the box number goes into
            // HouseNumber; no suffix is copied.
            address.Street = "Postbus";
            address.HouseNumber = adres.Huisnummer;
            address.ZipCode = adres.Postcode;
            address.City = adres.Plaats;
            address.CountryCode = adres.Land.IsoCode2;
        }

        /// <summary>
        /// Copy the Automate address (type) properties to the Crm address
        /// </summary>
        /// <param name="address">The online crm adress.</param>
        /// <param name="relatieAdres">The relatie adress.</param>
        private static void MapAddressType(this IAddress address, RelatieAdres relatieAdres)
        {
            if (address == null)
            {
                throw new ArgumentNullException(nameof(address));
            }

            if (relatieAdres == null)
            {
                throw new ArgumentNullException(nameof(relatieAdres));
            }

            // Ids 1 to 4 map to registered (vestiging), postal, invoice and statutory; any other
            // id, including a new type, becomes NotSet.
            switch (relatieAdres.AdresTypeID)
            {
                case 1:
                    address.AddressType = AddressType.Registered;
                    break;
                case 2:
                    address.AddressType = AddressType.Postal;
                    break;
                case 3:
                    address.AddressType = AddressType.Invoice;
                    break;
                case 4:
                    address.AddressType = AddressType.Statutory;
                    break;
                default:
                    address.AddressType = AddressType.NotSet;
                    break;
            }
        }
    }
}
