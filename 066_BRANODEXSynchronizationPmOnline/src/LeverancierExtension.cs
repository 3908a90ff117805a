namespace BRANODEX.Synchronization.PmOnline
{
  using BRANODEX.Online.Crm;
  using System.Data.Entity.Infrastructure;
  using System.Linq;

  internal static class LeverancierExtension
  {
    public static bool HasModifiedPropertiesToMerge(this BRANODEX.Domain.Leverancier leverancier, BRANODEX.Domain.Entities dbContext)
    {
      var dbEntityEntry = dbContext.Entry(leverancier);

      // The entries are built before the klant check, but they are only read when that check
      // passes.
      var dbPropertyEntries = new DbPropertyEntry[]  {
        dbEntityEntry.Property((BRANODEX.Domain.Leverancier p) => p.KvkNummer),
        dbEntityEntry.Property((BRANODEX.Domain.Leverancier p) => p.Relatienummer)
        };

      // When the relation is a klant, the method returns false even if KvkNummer or Relatienummer
      // changed.
      if (leverancier.Relatie.IsKlant == false)
      {
        // Merge only when any of the merged properties has been modified.
        var isModified = dbPropertyEntries.Any(p => p.IsModified);

        if (isModified) return true;
      }

      return false;
    }

    public static void MergeModifiedProperties(this BRANODEX.Domain.Leverancier leverancier, IAccount account, BRANODEX.Domain.Entities dbContext)
    {
      var dbEntityEntry = dbContext.Entry(leverancier);

      if (leverancier.Relatie.IsKlant == false)
      {
        if (dbEntityEntry.Property((BRANODEX.Domain.Leverancier p) => p.KvkNummer).IsModified)
        {
          account.ChamberOfCommerceNumber = leverancier.KvkNummer;
        }
        if (dbEntityEntry.Property((BRANODEX.Domain.Leverancier p) => p.Relatienummer).IsModified)
        {
          // Relatienummer is converted to text, so 4521 becomes "4521", and null stays null
          // instead of becoming an empty string.
          account.AccountNumber = leverancier.Relatienummer == null ? null : leverancier.Relatienummer.ToString();
        }
      }
    }

    public static void MergeAllProperties(this BRANODEX.Domain.Leverancier leverancier, IAccount account)
    {
      if (leverancier.Relatie.IsKlant == false)
      {
        account.ChamberOfCommerceNumber = leverancier.KvkNummer;
        account.AccountNumber = leverancier.Relatienummer == null ? null : leverancier.Relatienummer.ToString();
      }
    }
  }
}
