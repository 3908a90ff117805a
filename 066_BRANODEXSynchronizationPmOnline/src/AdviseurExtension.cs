namespace BRANODEX.Synchronization.PmOnline
{
  using BRANODEX.Online.Crm;
  using System.Data.Entity.Infrastructure;

  internal static class AdviseurExtension
  {
    public static bool HasModifiedPropertiesToMerge(this BRANODEX.Domain.Adviseur adviseur, BRANODEX.Domain.Entities dbContext)
    {
      var dbEntityEntry = dbContext.Entry(adviseur);

      // Relatie must be loaded and non-null. For a klant or leverancier relation this returns
      // false, so the adviseur extension never reports a change for them.
      if (adviseur.Relatie.IsKlant == false && adviseur.Relatie.IsLeverancier == false)
      {
        // Merge only when the merged property has been modified.
        var isModified = dbEntityEntry.Property((BRANODEX.Domain.Adviseur p) => p.Relatienummer).IsModified;

        if (isModified) return true;
      }

      return false;
    }

    public static void MergeModifiedProperties(this BRANODEX.Domain.Adviseur adviseur, IAccount account, BRANODEX.Domain.Entities dbContext)
    {
      var dbEntityEntry = dbContext.Entry(adviseur);

      if (adviseur.Relatie.IsKlant == false && adviseur.Relatie.IsLeverancier == false)
      {
        // Only a tracked change to Relatienummer is copied, which leaves other account fields
        // untouched.
        if (dbEntityEntry.Property((BRANODEX.Domain.Adviseur p) => p.Relatienummer).IsModified)
        {
          account.AccountNumber = adviseur.Relatienummer;
        }
      }
    }

    public static void MergeAllProperties(this BRANODEX.Domain.Adviseur adviseur, IAccount account)
    {
      if (adviseur.Relatie.IsKlant == false && adviseur.Relatie.IsLeverancier == false)
      {
        account.AccountNumber = adviseur.Relatienummer;
      }
    }
  }
}
