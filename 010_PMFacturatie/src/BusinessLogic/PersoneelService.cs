/*
 * Queries staff members from the Entities context, split into active and inactive and optionally
 * narrowed to one role. The active filter is an expression tree so that Entity Framework can
 * translate it, including DbFunctions.TruncateTime, into the database query. Results stay
 * IQueryable, ordered by full name, so callers can compose further before execution.
 */
using BRANODEX.Facturatie.Domain;
using System;
using System.Linq;
using System.Linq.Expressions;

namespace PM_Facturatie.BusinessLogic
{
    public class PersoneelService
    {
        private Entities dbContext;
        /// <summary>
        /// Active means no death date, and either no out-of-service date or one whose date part is
        /// after today; someone leaving today already counts as inactive.
        /// </summary>
        public static Expression<Func<Personeelslid, bool>> IsActiefPersoneelslidFilter = p => (p.DatumUitDienst == null ||
           System.Data.Entity.DbFunctions.TruncateTime(p.DatumUitDienst) > DateTime.Today) && p.Overlijdensdatum == null;

        public PersoneelService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        public IQueryable<Personeelslid> GetPersoneel(bool isActief)
        {
            var actiefPersoneel = dbContext.Personeel.Where(IsActiefPersoneelslidFilter);
            if (isActief)
            {
                return actiefPersoneel.OrderBy(p => p.VolledigeNaam);
            }
            else
            {
                // Inactive staff are everyone not in the active query, rather than the result of a
                // negated filter.
                var nietActiefPersoneel = dbContext.Personeel.Except(actiefPersoneel);
                return nietActiefPersoneel.OrderBy(p => p.VolledigeNaam);
            }
        }

        /// <summary>
        /// A null type returns the plain active or inactive list; otherwise that role's flag is
        /// applied on top of the ordered query.
        /// </summary>
        public IQueryable<Personeelslid> GetPersoneel(PersoneelslidType? personeelslidType, bool isActief)
        {
            if (personeelslidType == null)
            {
                return GetPersoneel(isActief);
            }

            Expression<Func<Personeelslid, bool>> filter = null;
            switch (personeelslidType)
            {
                case PersoneelslidType.Accountant:
                    filter = p => p.IsAccountant;
                    break;

                case PersoneelslidType.Clientbegeleider:
                    filter = p => p.IsClientbegeleider;
                    break;

                case PersoneelslidType.Declarant:
                    filter = p => p.IsDeclarant;
                    break;

                case PersoneelslidType.FiscaalAdviseur:
                    filter = p => p.IsFiscaalAdviseur;
                    break;

                case PersoneelslidType.Kwaliteitsbeoordelaar:
                    filter = p => p.IsKwaliteitsbeoordelaar;
                    break;
            }

            return GetPersoneel(isActief).Where(filter);
        }
    }
}
