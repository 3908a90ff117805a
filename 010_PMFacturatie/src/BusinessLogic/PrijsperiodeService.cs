/*
 * Sets each price period's end date to the day before the next period starts, working in
 * start-date order. The latest period gets a null, open end.
 */
using System.Collections.Generic;
using System.Linq;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
    public class PrijsperiodeService
    {
        public void CalculateEinddatums(List<Prijsperiode> periodes)
        {
            if (periodes == null) return;

            // Sorting produces a new list, so the caller's list keeps its order, but the same
            // period objects are updated. Example: if the next period starts on the 10th, this one
            // ends on the 9th.
            periodes = periodes.OrderBy(b => b.Startdatum).ToList();
            for (int i = 0; i < periodes.Count; i++)
            {
                if (i == periodes.Count - 1)
                    periodes[i].Einddatum = null;
                else
                    periodes[i].Einddatum = periodes[i + 1].Startdatum.Value.AddDays(-1);
            }
        }
    }
}
