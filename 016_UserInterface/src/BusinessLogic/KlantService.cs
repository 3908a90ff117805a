/*
 * Checks, before the EF context saves, that every added or changed customer has a customer number
 * no other saved customer uses, and otherwise throws a ServiceException naming the number. It
 * reads the pending changes from the injected context's change tracker.
 */
using System.Data.Entity;
using BRANODEX;
using BRANODEX.Security.Cryptography;
using BRANODEX.Services;
using System.Data;
using System.Linq;
using BRANODEX.Domain;

namespace BusinessLogic
{
    public class KlantService
    {
        BRANODEX.Domain.Entities dbContext;
        public KlantService(BRANODEX.Domain.Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        public void ValidateSave()
        {
            var CheckEntities = (from e in this.dbContext.ChangeTracker.Entries()
                                 where e.Entity is BRANODEX.Domain.Klant &&
                                       (e.State == EntityState.Modified ||
                                        e.State == EntityState.Added)
                                 select e);

            foreach (var o in CheckEntities)
            {
                var klant = (BRANODEX.Domain.Klant)o.Entity;

                // Existing customers are checked only when Klantnummer itself was changed; added
                // ones (by tracker state or IsAdded) are always checked.
                if (!klant.IsAdded && o.State != EntityState.Added)
                {
                    if (!this.dbContext.Entry(klant).Property(p => p.Klantnummer).IsModified)
                        continue;
                }

                // One database query per checked customer; excluding its own ID keeps it from
                // matching itself. Pending new customers are not compared with each other, only
                // with saved rows.
                var IsAlreadyUsed = (from k in this.dbContext.Klanten
                                     where k.ID != klant.ID &&
                                          k.Klantnummer == klant.Klantnummer
                                     select k).Any();
                if (IsAlreadyUsed)
                    throw new BRANODEX.ServiceException("Het opgegeven klantnummer " + klant.Klantnummer + " is al in gebruik.");
            }

        }
    }
}
