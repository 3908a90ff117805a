/*
 * Serves staff lookups from an Entity Framework context: active or former staff lists,
 * role-filtered lists, a count of active non-admin users, birthdays in a date range, other
 * logged-in users, and a day-by-day leave schedule. Each method uses the context given to the
 * constructor. The leave schedule runs two raw SQL queries. One turns the configured work codes
 * into category labels; the other returns weekly planning rows, which are expanded into one entry
 * per day.
 */
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Data.Entity.SqlServer;
using System.Linq;
using System.Linq.Expressions;
using System.Windows;
using BRANODEX.Services;

namespace BusinessLogic
{
    public class PersoneelService
    {
      
        /// <summary>
        /// Supplied by the caller and used by every query; this class never creates or disposes it.
        /// </summary>
        private BRANODEX.Domain.Entities dbContext;
        public PersoneelService(BRANODEX.Domain.Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        #region Static properties
        /// <summary>
        /// An expression tree, so Entity Framework can translate it into SQL. TruncateTime drops
        /// the time of day, so someone whose leave date is today at 17:00 already counts as
        /// inactive today. Anyone with a date of death is excluded.
        /// </summary>
        public static Expression<Func<Personeelslid, bool>> IsActiefPersoneelslidFilter =
            p => (p.DatumUitDienst == null || DateTime.Today < DbFunctions.TruncateTime(p.DatumUitDienst)) && p.Overlijdensdatum == null;
        #endregion

        #region Methods
        /// <summary>
        /// Returns an unexecuted query sorted by full name; nothing hits the database until the
        /// caller enumerates it.
        /// </summary>
        public IQueryable<Personeelslid> GetPersoneel(bool isActief)
        {
            var actievePersoneel = dbContext.Personeel.Where(IsActiefPersoneelslidFilter);

            // The inactive set is everyone minus the active set, so it also holds deceased staff
            // and anyone else the filter rejects.
            var personeelslid = isActief ?
                actievePersoneel.OrderBy(p => p.VolledigeNaam) :
                dbContext.Personeel.Except(actievePersoneel).OrderBy(p => p.VolledigeNaam);

            return personeelslid;
        }

        /// <summary>
        /// A null type means no role filter, and the call goes straight to the overload above.
        /// </summary>
        public IQueryable<Personeelslid> GetPersoneel(PersoneelslidType? personeelslidType, bool isActief)
        {
            if (!personeelslidType.HasValue)
            {
                return this.GetPersoneel(isActief);
            }

            Expression<Func<Personeelslid, bool>> personeelslidTypeFilter = null;

            if (personeelslidType.HasValue)
            {
                // Each case selects one boolean role flag on the member; the flag is then applied
                // on top of the active or inactive query.
                switch (personeelslidType.Value)
                {
                    case PersoneelslidType.Accountant:
                        personeelslidTypeFilter = p => p.IsAccountant;
                        break;
                    case PersoneelslidType.Klantbegeleider:
                        personeelslidTypeFilter = p => p.IsClientbegeleider;
                        break;
                    case PersoneelslidType.Declarant:
                        personeelslidTypeFilter = p => p.IsDeclarant;
                        break;
                    case PersoneelslidType.FiscaalAdviseur:
                        personeelslidTypeFilter = p => p.IsFiscaalAdviseur;
                        break;
                    case PersoneelslidType.Kwaliteitsbeoordelaar:
                        personeelslidTypeFilter = p => p.IsKwaliteitsbeoordelaar;
                        break;
                }
            }

            // Selecteer het correcte personeelslid type.
            return this.GetPersoneel(isActief).Where(personeelslidTypeFilter);
        }

        /// <summary>
        /// Uses the authentication service's filters rather than IsActiefPersoneelslidFilter, so
        /// this count can differ from the size of GetPersoneel(true).
        /// </summary>
        public int GetAantalActievePersoneelsleden()
        {
            var actievePersoneelsleden = this.dbContext.Personeel
                .Where(AuthenticationService.IsActieveGebruikerFilter)
                .Where(AuthenticationService.IsNotAdminFilter);

            return actievePersoneelsleden.Count();
        }

        /// <summary>
        /// Returns active staff whose birthday anniversary falls between startdatum and einddatum,
        /// inclusive, ordered by month and day.
        /// </summary>
        public List<Personeelslid> GetJarigen(DateTime startdatum, DateTime einddatum)
        {
            // Database pre-filter. The birth date is shifted into the start year and into the end
            // year, and a member is kept if either anniversary lies in the range. This is what
            // makes ranges across New Year work: for a late-December to early-January range, a
            // January birthday only matches through the end-year anniversary.
            var personeel = this.GetPersoneel(true).AsNoTracking().Where(p => 
                (p.VolledigeNaam != null) &&
                ((DbFunctions.AddYears(p.Geboortedatum.Value, startdatum.Year - p.Geboortedatum.Value.Year) >= startdatum && DbFunctions.AddYears(p.Geboortedatum.Value, startdatum.Year - p.Geboortedatum.Value.Year) <= einddatum) ||
                (DbFunctions.AddYears(p.Geboortedatum.Value, einddatum.Year - p.Geboortedatum.Value.Year) >= startdatum && DbFunctions.AddYears(p.Geboortedatum.Value, einddatum.Year - p.Geboortedatum.Value.Year) <= einddatum))).ToList();

            // Repeats the same two tests in memory and keeps their results apart, each sorted by
            // month and day. Start-year matches come first, so December birthdays precede January
            // ones. Union drops a member matched by both years, keeping the first occurrence.
            var jarigen = personeel.Where(p => p.Geboortedatum.Value.AddYears(startdatum.Year - p.Geboortedatum.Value.Year) >= startdatum && p.Geboortedatum.Value.AddYears(startdatum.Year - p.Geboortedatum.Value.Year) <= einddatum)
                .OrderBy(p => p.Geboortedatum.Value.Month)
                .ThenBy(p => p.Geboortedatum.Value.Day)
                .Union(personeel.Where(p => p.Geboortedatum.Value.AddYears(einddatum.Year - p.Geboortedatum.Value.Year) >= startdatum && p.Geboortedatum.Value.AddYears(einddatum.Year - p.Geboortedatum.Value.Year) <= einddatum)
                .OrderBy(p => p.Geboortedatum.Value.Month)
                .ThenBy(p => p.Geboortedatum.Value.Day))
                .ToList();

            return jarigen;
        }

        /// <summary>
        /// Anyone with a login timestamp counts, except the current user; active status is not
        /// checked here.
        /// </summary>
        public List<Personeelslid> GetActieveGebruikers(int currentGebruikerID)
        {
            return this.dbContext.Personeel.Where(p => p.DatumAangemeld.HasValue && p.ID != currentGebruikerID).ToList();
        }

        /// <summary>
        /// Returns null when Systeem has no row; otherwise it returns the per-day entries inside
        /// the range, sorted by date.
        /// </summary>
        public List<PersoneelDagVerlof> GetVerlofplanning(DateTime startdatum, DateTime einddatum)
        {
            // Reads the configured code for each leave category; only the first row returned is
            // used.
            var werkcodesInfoView = dbContext.Database.SqlQuery<VerlofWerkcodesView>(
@"
SELECT TOP 1 ATVCode AS ATV, BijzonderCode AS Bijzonder, StudieCode AS Studie, VakantieCode AS Vakantie, ZiekteCode AS Ziekgemeld FROM Systeem")
                .ToList()
                .FirstOrDefault();

            if (werkcodesInfoView == null)
            {
                return null;
            }

            // Maps a work code to its category label. Blank codes are skipped. If two categories
            // share one code, the later assignment wins, so for example Ziekgemeld overwrites
            // Vakantie.
            var werkcodesInfo = new Dictionary<string, string>();

            if (!String.IsNullOrWhiteSpace(werkcodesInfoView.ATV))
            {
                werkcodesInfo[werkcodesInfoView.ATV] = "ATV";
            }

            if (!String.IsNullOrWhiteSpace(werkcodesInfoView.Bijzonder))
            {
                werkcodesInfo[werkcodesInfoView.Bijzonder] = "Bijzonder";
            }

            if (!String.IsNullOrWhiteSpace(werkcodesInfoView.Studie))
            {
                werkcodesInfo[werkcodesInfoView.Studie] = "Studie";
            }

            if (!String.IsNullOrWhiteSpace(werkcodesInfoView.Vakantie))
            {
                werkcodesInfo[werkcodesInfoView.Vakantie] = "Vakantie";
            }

            if (!String.IsNullOrWhiteSpace(werkcodesInfoView.Ziekgemeld))
            {
                werkcodesInfo[werkcodesInfoView.Ziekgemeld] = "Ziekgemeld";
            }

            // Selects every planning week that overlaps the range (week end on or after the start,
            // week start on or before the end) whose work code appears in any Systeem code column.
            // Rows are ordered by year, week and name.
            var query =
@"
SELECT 
Planning.Jaar, Planning.[Week], DatumTabel13.Van AS Startdatum, DatumTabel13.TM AS Einddatum, 
Personeelslid.PersoonID AS PersoneelID, Personeelslid.NaamPersoneel AS PersoneelNaam, Planning.Werkcode, 
Planning.Plan1 AS Dag1, Planning.Plan2 AS Dag2, Planning.Plan3 AS Dag3, Planning.Plan4 AS Dag4, 
Planning.Plan5 AS Dag5, Planning.Plan6 AS Dag6, Planning.Plan7 AS Dag7
FROM tblUrenPlanningPerDag AS Planning
INNER JOIN DatumTabel13 ON DatumTabel13.jaar = Planning.Jaar AND DatumTabel13.[Week] = Planning.[Week]
INNER JOIN tblPersoneelEigen AS Personeelslid ON Personeelslid.PersoonID = Planning.PersoonID 
Where DatumTabel13.TM >= {0} AND DatumTabel13.Van <= {1} AND 
Werkcode in 
	(SELECT ATVCode FROM Systeem 
	UNION SELECT BijzonderCode FROM Systeem 
	UNION SELECT StudieCode FROM Systeem 
	UNION SELECT VakantieCode FROM Systeem 
	UNION SELECT ZiekteCode FROM Systeem) 
ORDER BY Planning.Jaar, Planning.[Week], Personeelslid.NaamPersoneel";
            
            // The dates are passed as yyyyMMdd strings and fill the positional {0} and {1}
            // placeholders as SQL parameters.
            var verlofPlanning = dbContext.Database.SqlQuery<PersoneelWeekView>(query, startdatum.ToString("yyyyMMdd"), einddatum.ToString("yyyyMMdd")).ToList();
            var personeelDagVerlof = new List<PersoneelDagVerlof>();

            // Each weekly row holds seven day slots. Slot n falls on Startdatum plus n−1 days, and
            // a slot is only emitted when its value is above zero. Every returned Werkcode must be
            // a key in werkcodesInfo; a missing code throws KeyNotFoundException.
            foreach (var personeel in verlofPlanning)
            {
                if (personeel.Dag1 > 0.0)
                {
                    // A new, untracked Personeelslid that carries only the ID and name from the
                    // row.
                    personeelDagVerlof.Add(new PersoneelDagVerlof(personeel.Startdatum, new Personeelslid { ID = personeel.PersoneelID, VolledigeNaam = personeel.PersoneelNaam }, werkcodesInfo[personeel.Werkcode], personeel.Dag1));
                }

                if (personeel.Dag2 > 0.0)
                {
                    personeelDagVerlof.Add(new PersoneelDagVerlof(personeel.Startdatum.AddDays(1), new Personeelslid { ID = personeel.PersoneelID, VolledigeNaam = personeel.PersoneelNaam }, werkcodesInfo[personeel.Werkcode], personeel.Dag2));
                }

                if (personeel.Dag3 > 0.0)
                {
                    personeelDagVerlof.Add(new PersoneelDagVerlof(personeel.Startdatum.AddDays(2), new Personeelslid { ID = personeel.PersoneelID, VolledigeNaam = personeel.PersoneelNaam }, werkcodesInfo[personeel.Werkcode], personeel.Dag3));
                }

                if (personeel.Dag4 > 0.0)
                {
                    personeelDagVerlof.Add(new PersoneelDagVerlof(personeel.Startdatum.AddDays(3), new Personeelslid { ID = personeel.PersoneelID, VolledigeNaam = personeel.PersoneelNaam }, werkcodesInfo[personeel.Werkcode], personeel.Dag4));
                }

                if (personeel.Dag5 > 0.0)
                {
                    personeelDagVerlof.Add(new PersoneelDagVerlof(personeel.Startdatum.AddDays(4), new Personeelslid { ID = personeel.PersoneelID, VolledigeNaam = personeel.PersoneelNaam }, werkcodesInfo[personeel.Werkcode], personeel.Dag5));
                }

                if (personeel.Dag6 > 0.0)
                {
                    personeelDagVerlof.Add(new PersoneelDagVerlof(personeel.Startdatum.AddDays(5), new Personeelslid { ID = personeel.PersoneelID, VolledigeNaam = personeel.PersoneelNaam }, werkcodesInfo[personeel.Werkcode], personeel.Dag6));
                }

                if (personeel.Dag7 > 0.0)
                {
                    personeelDagVerlof.Add(new PersoneelDagVerlof(personeel.Startdatum.AddDays(6), new Personeelslid { ID = personeel.PersoneelID, VolledigeNaam = personeel.PersoneelNaam }, werkcodesInfo[personeel.Werkcode], personeel.Dag7));
                }
            }

            // Whole overlapping weeks were fetched, so days outside the range are cut here. For a
            // Wednesday-to-Friday range and a week starting on Monday, only slots 3 to 5 survive.
            return personeelDagVerlof.Where(p => p.Datum >=  startdatum && p.Datum <= einddatum).OrderBy(v => v.Datum).ToList();
        }
        #endregion

        #region Local classes

        /// <summary>
        /// The property names match the column aliases of the first raw query; SqlQuery maps
        /// columns to properties by name.
        /// </summary>
        public class VerlofWerkcodesView
        {
            #region Properties
            public string ATV { get; set; }

            public string Bijzonder { get; set; }

            public string Studie { get; set; }

            public string Vakantie { get; set; }

            public string Ziekgemeld { get; set; }
            #endregion
        }

        /// <summary>
        /// Shaped to the aliases of the weekly planning query. Startdatum and Einddatum are the
        /// week boundaries, and Dag1 to Dag7 are the per-day amounts.
        /// </summary>
        public class PersoneelWeekView
        {
            #region Properties
            public int Jaar { get; set; }

            public int Week { get; set; }

            public DateTime Startdatum { get; set; }

            public DateTime Einddatum { get; set; }

            public int PersoneelID { get; set; }

            public string PersoneelNaam { get; set; }

            public string Werkcode { get; set; }

            public double Dag1 { get; set; }

            public double Dag2 { get; set; }

            public double Dag3 { get; set; }

            public double Dag4 { get; set; }

            public double Dag5 { get; set; }

            public double Dag6 { get; set; }

            public double Dag7 { get; set; }
            #endregion
        }
        #endregion
    }
}
