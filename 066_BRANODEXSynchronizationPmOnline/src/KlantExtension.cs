namespace BRANODEX.Synchronization.PmOnline
{
  using BRANODEX.Online.Crm;
  using System.Data.Entity.Infrastructure;
  using System.Linq;

  internal static class KlantExtension
  {
    public static bool HasModifiedPropertiesToMerge(this BRANODEX.Domain.Klant klant, BRANODEX.Domain.Entities dbContext)
    {
      var dbEntityEntry = dbContext.Entry(klant);

      // SbiCodeID, the foreign key, is tracked here rather than the SbiCode navigation, because
      // the change tracker reports scalar property changes.
      var dbPropertyEntries = new DbPropertyEntry[]  {
        dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.KvkNummer),
        dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.Klantnummer),
        dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.BtwIdentificatienummer),
        dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.RSIN),
        dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.Vestigingsnummer),
        dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.AantalWerknemersVastgelegdKvk),
        dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.SbiCodeID)
        };

      // Merge only when any of the merged properties has been modified.
      var isModified = dbPropertyEntries.Any(p => p.IsModified);

      if (isModified) return true;

      return false;
    }

    public static void MergeModifiedProperties(this BRANODEX.Domain.Klant klant, IAccount account, BRANODEX.Domain.Entities dbContext)
    {
      var dbEntityEntry = dbContext.Entry(klant);

      // Each check is independent, so editing only the VAT number updates only VatNumber on the
      // account.
      if (dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.KvkNummer).IsModified)
      {
        account.ChamberOfCommerceNumber = klant.KvkNummer;
      }
      if (dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.Klantnummer).IsModified)
      {
        account.AccountNumber = klant.Klantnummer;
      }
      if (dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.BtwIdentificatienummer).IsModified)
      {
        account.VatNumber = klant.BtwIdentificatienummer;
      }
      if (dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.Vestigingsnummer).IsModified)
      {
        account.BranchNumber = klant.Vestigingsnummer;
      }
      if (dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.RSIN).IsModified)
      {
        account.LegalEntityAndPartnershipNumber = klant.RSIN;
      }
      if (dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.AantalWerknemersVastgelegdKvk).IsModified)
      {
        account.NumberOfEmployees = klant.AantalWerknemersVastgelegdKvk;
      }
      // A change to the key is detected, but the value comes from the navigation. A null SbiCode
      // clears Sic on the account.
      if (dbEntityEntry.Property((BRANODEX.Domain.Klant p) => p.SbiCodeID).IsModified)
      {
        account.Sic = klant.SbiCode?.Code;
      }
    }

    /// <summary>
    /// Copies unconditionally, overwriting every mapped account field even where the domain value
    /// is null.
    /// </summary>
    public static void MergeAllProperties(this BRANODEX.Domain.Klant klant, IAccount account)
    {
      account.ChamberOfCommerceNumber = klant.KvkNummer;
      account.AccountNumber = klant.Klantnummer;
      account.VatNumber = klant.BtwIdentificatienummer;
      account.BranchNumber = klant.Vestigingsnummer;
      account.LegalEntityAndPartnershipNumber = klant.RSIN;
      account.NumberOfEmployees = klant.AantalWerknemersVastgelegdKvk;
      account.Sic = klant.SbiCode?.Code;
    }
  }
}
