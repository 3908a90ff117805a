/*
 * Maps a domain address onto a CRM account address and compares the two.
 * HasModifiedPropertiesToMerge asks the Entity Framework change tracker whether any of the seven
 * address properties that MergeAllProperties writes has changed. If one has, MergeAllProperties
 * copies the whole address. EqualsAddress matches addresses on postcode and house number only.
 */
namespace BRANODEX.Synchronization.PmOnline
{
  using BRANODEX.Online.Crm;
  using System;
  using System.Data.Entity.Infrastructure;
  using System.Linq;

  internal static class AdresExtension
  {
    public static bool HasModifiedPropertiesToMerge(this BRANODEX.Domain.Adres adres, BRANODEX.Domain.Entities dbContext)
    {
      var dbEntityEntry = dbContext.Entry(adres);

      // This list must name the same properties that MergeAllProperties reads; otherwise an edit
      // to an unlisted property never triggers a merge.
      var dbPropertyEntries = new DbPropertyEntry[]  {
        dbEntityEntry.Property((BRANODEX.Domain.Adres p) => p.IsPostbus),
        dbEntityEntry.Property((BRANODEX.Domain.Adres p) => p.Straat),
        dbEntityEntry.Property((BRANODEX.Domain.Adres p) => p.Huisnummer),
        dbEntityEntry.Property((BRANODEX.Domain.Adres p) => p.Huisnummertoevoeging),
        dbEntityEntry.Property((BRANODEX.Domain.Adres p) => p.Postcode),
        dbEntityEntry.Property((BRANODEX.Domain.Adres p) => p.Plaats),
        dbEntityEntry.Property((BRANODEX.Domain.Adres p) => p.LandID)
        };

      // Merge only when any of the merged properties has been modified.
      var isModified = dbPropertyEntries.Any(p => p.IsModified);

      if (isModified) return true;

      return false;
    }

    public static void MergeAllProperties(this BRANODEX.Domain.Adres adres, IAccountAddress address)
    {
      // Any value other than true takes the street path below.
      if (adres.IsPostbus == true)
      {
        // A PO box replaces the street with a fixed word chosen from the string form of Land. Land
        // must be non-null here and on the IsoCode2 line.
        address.Street = adres.Land.ToString() == "Nederland" ? "Postbus" : "PO Box";
        address.HouseNumberSuffix = null;
      }
      else
      {
        address.Street = adres.Straat;
        address.HouseNumberSuffix = adres.Huisnummertoevoeging;
      }
      address.HouseNumber = adres.Huisnummer;
      address.ZipCode = adres.Postcode;
      address.City = adres.Plaats;
      address.CountryCode = adres.Land.IsoCode2;
    }

    public static bool EqualsAddress(this BRANODEX.Domain.Adres adres, IAccountAddress address)
    {
      if (adres == null) throw new ArgumentNullException(nameof(adres));
      if (address == null) throw new ArgumentNullException(nameof(address));

      // Comparison is ordinal and ignores case, so "1234ab" equals "1234AB". A null ZipCode gives
      // false, but a null Postcode throws.
      if (adres.Postcode.Equals(address.ZipCode, StringComparison.OrdinalIgnoreCase) == false) return false;
      if (adres.Huisnummer.Equals(address.HouseNumber, StringComparison.OrdinalIgnoreCase) == false) return false;

      return true;
    }
  }
}
