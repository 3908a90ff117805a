/*
 * Lists people whose birthday falls within a date range. Only people linked as an active
 * contactpersoon, with no date of death, and whose relatie's Klant is not vervallen are included.
 * Each birth date is shifted into both the start year and the end year of the range, so a range
 * that crosses New Year is still covered.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Domain;

namespace BusinessLogic
{
    partial class PersoonService
    {
        public List<Persoon> GetJarigen(DateTime startdatum, DateTime einddatum)
        {
            // The database filter keeps a person if the birthday, moved into either the start year
            // or the end year, lies in the range. A person with no Geboortedatum makes AddYears
            // yield NULL in SQL, so that person is left out. Distinct removes people linked to
            // several relaties.
            List<Persoon> jarigenActief = dbContext.RelatieContactpersonen.AsNoTracking()
                .Where(rc => !rc.IsVervallen && rc.Persoon.Overlijdensdatum == null && !rc.Relatie.Klant.IsVervallen)
                .Select(rc => rc.Persoon)
                .Where(p =>
                    (DbFunctions.AddYears(p.Geboortedatum.Value, (startdatum.Year - p.Geboortedatum.Value.Year)) >= startdatum)
                    && (DbFunctions.AddYears(p.Geboortedatum.Value, (startdatum.Year - p.Geboortedatum.Value.Year)) <= einddatum)
                    ||
                    (DbFunctions.AddYears(p.Geboortedatum.Value, (einddatum.Year - p.Geboortedatum.Value.Year)) >= startdatum)
                    && (DbFunctions.AddYears(p.Geboortedatum.Value, (einddatum.Year - p.Geboortedatum.Value.Year)) <= einddatum))
                .Distinct()
                .Include(p => p.RelatieContactpersonen.Select(r => r.Relatie))
                .ToList();

            // The list is split in memory into start-year hits and end-year hits, each sorted by
            // month and day, and Union keeps that order. For 2023-12-20 to 2024-01-10, a person
            // born 1980-01-05 shifts to 2023-01-05 (too early) and to 2024-01-05 (in range), so
            // they come after the December birthdays.
            return jarigenActief
                .Where(p => (p.Geboortedatum.Value.AddYears(startdatum.Year - p.Geboortedatum.Value.Year) >= startdatum) && (p.Geboortedatum.Value.AddYears(startdatum.Year - p.Geboortedatum.Value.Year) <= einddatum))
                .OrderBy(p => p.Geboortedatum.Value.Month)
                .ThenBy(p => p.Geboortedatum.Value.Day)
                .Union(jarigenActief
                    .Where(p => (p.Geboortedatum.Value.AddYears(einddatum.Year - p.Geboortedatum.Value.Year) >= startdatum) && (p.Geboortedatum.Value.AddYears(einddatum.Year - p.Geboortedatum.Value.Year) <= einddatum))
                    .OrderBy(p => p.Geboortedatum.Value.Month)
                    .ThenBy(p => p.Geboortedatum.Value.Day))
                .ToList();
        }
    }
}
