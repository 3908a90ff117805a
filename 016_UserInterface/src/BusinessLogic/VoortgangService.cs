/*
 * Reads work-code progress data for a dashboard and for one relation's history through raw SQL on
 * a single database context. GetWerkzaamheden joins the relation's own work codes
 * (GetVoortgangWerkcodes) with the years each was recorded in a five-year window. GetVoortgang
 * picks dashboard work codes from user settings, or else from the first codes with Periodes = 1,
 * and has FillVoortgang count total and completed records for last year and the year before. The
 * chosen codes are written back to user settings, so later calls reuse them.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX.Configuration;
using BRANODEX.Domain;

namespace BusinessLogic
{
    public class VoortgangService
    {
        /// <summary>
        /// Created once per service instance from the configured connection string; every query in
        /// this class runs through it.
        /// </summary>
        private Entities dbContext;

        public VoortgangService()
        {
            dbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString);
        }

        public Werkzaamhedenoverzicht GetWerkzaamheden(Relatie relatie)
        {
            if (relatie == null)
            {
                return null;
            }

            // The window starts three years back, so for current year N the columns Jaar1..Jaar5
            // cover N-3 through N+1.
            var startjaar = DateTime.Today.Year - 3;

            var result = new Werkzaamhedenoverzicht(startjaar, 5);

            var query = $@"
SELECT DISTINCT 
tblProgress.Werkzaamheid AS Werkcode, 
tblProgress.Jaar 
FROM tblProgress 
INNER JOIN tblWerkcodes ON tblWerkcodes.Werkcode = tblProgress.Werkzaamheid 
WHERE 
tblProgress.RelatieID = {relatie?.ID ?? 0} AND 
tblProgress.Jaar >= {result.Startjaar} AND tblProgress.Jaar <= {result.Eindjaar}";

            // Groups the distinct (code, year) rows by code, giving each code its list of years;
            // because of DISTINCT each year appears at most once.
            var werkzaamheden = (from werkzaamheid in dbContext.Database.SqlQuery<WerkzaamheidView>(query).ToList()
                group werkzaamheid by werkzaamheid.Werkcode into werkzaamheidGroup
                select new
                {
                    Werkcode = werkzaamheidGroup.Key,
                    JarenUitgevoerd = (from w in werkzaamheidGroup
                        select w.Jaar).ToList()
                }).ToList();

            // Rows come from every code the relation has in tblProgress in any year, so a code
            // with no record inside the window still gets a row, with its Jaar flags left unset.
            foreach (var werkcode in GetVoortgangWerkcodes(relatie))
            {
                var werkzaamheid = new Werkzaamheid()
                {
                    Werkcode = werkcode.Code,
                    Omschrijving = werkcode.Omschrijving
                };
                result.Werkzaamheden.Add(werkzaamheid);

                // Grouping makes each code key unique, so SingleOrDefault finds at most one match.
                var werkzaamheidByRelatie = werkzaamheden.SingleOrDefault(w => w.Werkcode == werkcode.Code);
                if (werkzaamheidByRelatie != null)
                {
                    werkzaamheid.Jaar1 = (werkzaamheidByRelatie.JarenUitgevoerd.Exists(j => j == startjaar));
                    werkzaamheid.Jaar2 = (werkzaamheidByRelatie.JarenUitgevoerd.Exists(j => j == startjaar + 1));
                    werkzaamheid.Jaar3 = (werkzaamheidByRelatie.JarenUitgevoerd.Exists(j => j == startjaar + 2));
                    werkzaamheid.Jaar4 = (werkzaamheidByRelatie.JarenUitgevoerd.Exists(j => j == startjaar + 3));
                    werkzaamheid.Jaar5 = (werkzaamheidByRelatie.JarenUitgevoerd.Exists(j => j == startjaar + 4));
                }
            }

            return result;
        }

        public List<Werkcode> GetVoortgangWerkcodes(Relatie relatie)
        {
            // A null relation gives 0, which makes the WHERE clause "0 = 0" true and returns codes
            // for all relations.
            var relatieId = relatie?.ID ?? 0;

            var query = $@"
SELECT DISTINCT 
tblProgress.Werkzaamheid AS Code, 
tblWerkcodes.Omschrijving
FROM tblProgress 
INNER JOIN tblWerkcodes ON tblProgress.Werkzaamheid = tblWerkcodes.Werkcode 
WHERE {relatieId} = 0 OR tblProgress.RelatieID = {relatieId}";

            return dbContext.Database.SqlQuery<Werkcode>(query).ToList();
        }

        public List<Werkcode> GetWerkcodes()
        {
            // Only codes marked Periodes = 1 in tblVoortgangsControle qualify, sorted by code so
            // Take in GetVoortgang picks the lowest codes.
            return dbContext.Database.SqlQuery<Werkcode>(@"
SELECT tblWerkcodes.Werkcode AS Code, tblWerkcodes.Omschrijving 
FROM tblWerkcodes
INNER JOIN tblVoortgangsControle ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode 
WHERE 
tblVoortgangsControle.Periodes = 1
ORDER BY tblWerkcodes.Werkcode, tblWerkcodes.Omschrijving").ToList();
        }

        /// <summary>
        /// Returns a list aligned by position with codes: empty or null entries, and codes with no
        /// qualifying row, become null slots; a null or empty array returns null instead.
        /// </summary>
        public List<Werkcode> GetWerkcodes(string[] codes)
        {
            if (codes == null || codes.Length == 0)
            {
                return null;
            }

            var filledCodes = codes.Where(c => !string.IsNullOrEmpty(c)).Cast<object>().ToArray();
            if (filledCodes.Length == 0)
            {
                // With no non-empty code nothing is queried, and the list holds one null per input
                // entry.
                return new Werkcode[codes.Length].ToList();
            }
            // Builds "{0}, {1}, ..." so that SqlQuery binds each non-empty code from filledCodes
            // as its own parameter.
            var placeholders = String.Join(", ", filledCodes.Select((c, index) => "{" + index + "}"));

            var query = $@"
SELECT tblWerkcodes.Werkcode AS Code, tblWerkcodes.Omschrijving 
FROM tblWerkcodes
INNER JOIN tblVoortgangsControle ON tblVoortgangsControle.Werkcode = tblWerkcodes.Werkcode 
WHERE tblWerkcodes.Werkcode IN ({placeholders}) AND 
tblVoortgangsControle.Periodes = 1";

            var werkcodes = dbContext.Database.SqlQuery<Werkcode>(query, filledCodes);

            var result = new Werkcode[codes.Length];
            for (int i = 0; i < codes.Length; i++)
            {
                if (!string.IsNullOrEmpty(codes[i]))
                {
                    // If the query yields two rows for the same code, SingleOrDefault throws;
                    // duplicate input codes each receive the same match.
                    result[i] = werkcodes.SingleOrDefault(w => w.Code == codes[i]);
                }
            }

            return result.ToList();
        }

        private IEnumerable<Werkcode> LoadWerkcodes()
        {
            // A null from settings means no saved choice, which GetVoortgang treats as the cue to
            // pick defaults.
            var werkcodes = UserSettingsService.Current.GetDashboardWerkcodes();
            if (werkcodes == null)
            {
                return null;
            }

            return GetWerkcodes(werkcodes);
        }

        public Voortgang GetVoortgang(int aantalWerkcodes)
        {
            var werkcodes = LoadWerkcodes();
            if (werkcodes == null)
            {
                // Defaults are the first aantalWerkcodes qualifying codes, saved at once so the
                // next call loads them from settings.
                werkcodes = GetWerkcodes().Take(aantalWerkcodes);
                UserSettingsService.Current.SaveDashboardWerkcodes(werkcodes);
            }

            if (werkcodes == null)
            {
                return null;
            }

            // The dashboard reports on last year; FillVoortgang also compares against the year
            // before it.
            var result = new Voortgang(DateTime.Today.Year - 1);
            foreach (var werkcode in werkcodes)
            {
                var werkzaamheidVoortgang = new Werkcodevoortgang()
                {
                    Werkcode = werkcode
                };
                result.Add(werkzaamheidVoortgang);

                // Slots whose Werkcode is null are added but left uncounted by FillVoortgang.
                FillVoortgang(werkzaamheidVoortgang, result.Jaar);
            }

            // Pads with empty entries up to aantalWerkcodes; a longer saved list is not trimmed.
            while (result.Count < aantalWerkcodes)
            {
                var werkzaamheidVoortgang = new Werkcodevoortgang();
                result.Add(werkzaamheidVoortgang);
            }

            return result;
        }

        public void GetVoortgang(Voortgang voortgang)
        {
            // Only entries reporting IsEmpty are recounted, and afterwards the full code
            // selection, including null slots, is saved.
            foreach (var werkzaamheidVoortgang in voortgang.Where(w => w.IsEmpty))
            {
                FillVoortgang(werkzaamheidVoortgang, voortgang.Jaar);
            }

            UserSettingsService.Current.SaveDashboardWerkcodes(voortgang.Select(w => w.Werkcode));
        }

        private void FillVoortgang(Werkcodevoortgang werkcodevoortgang, int jaar)
        {
            if (werkcodevoortgang.Werkcode == null)
            {
                return;
            }

            // In the interpolated string "{{0}}" becomes a literal {0}, which SqlQuery binds to
            // the work code, while the year is written into the text; only customers with
            // Vervallen = 0 are counted.
            var query = $@"
SELECT COUNT(*) AS TotaalAantal
FROM tblProgress 
INNER JOIN Klanten ON Klanten.RelatieID = tblProgress.RelatieID 
WHERE Werkzaamheid = {{0}} AND Jaar = {jaar} AND Klanten.Vervallen = 0";

            werkcodevoortgang.TotaalAantal = dbContext.Database.SqlQuery<int>(query, werkcodevoortgang.Werkcode.Code).SingleOrDefault();

            // A record counts as completed when, for each of the four stages, the stage's limit
            // flag is 0 or its Per1 date column is filled.
            query = $@"
SELECT COUNT(*) AS AantalAfgerond
FROM tblProgress 
INNER JOIN tblVoortgangsControle ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid 
INNER JOIN Klanten ON Klanten.RelatieID = tblProgress.RelatieID 
WHERE Werkzaamheid = {{0}} AND Jaar = {jaar} AND Klanten.Vervallen = 0 
AND (LimietDatumOntvangen = 0 or Per1Ontv IS NOT NULL)
AND (LimietDatumBespreken = 0 or Per1Bespreken IS NOT NULL)
AND (LimietDatumBehandelen = 0 or Per1Ger IS NOT NULL)
AND (LimietDatumVerzenden = 0 or Per1Ver IS NOT NULL)";

            werkcodevoortgang.AantalAfgerond = dbContext.Database.SqlQuery<int>(query, werkcodevoortgang.Werkcode.Code).SingleOrDefault();

            // Same total and completed counts as above, repeated for the year before jaar.
            query = $@"
SELECT COUNT(*) AS TotaalAantal
FROM tblProgress 
INNER JOIN Klanten ON Klanten.RelatieID = tblProgress.RelatieID 
WHERE Werkzaamheid = {{0}} AND Jaar = {jaar - 1} AND Klanten.Vervallen = 0";

            werkcodevoortgang.TotaalAantalPreviousYear = dbContext.Database.SqlQuery<int>(query, werkcodevoortgang.Werkcode.Code).SingleOrDefault();

            query = $@"
SELECT COUNT(*) AS AantalAfgerond
FROM tblProgress 
INNER JOIN tblVoortgangsControle ON tblVoortgangsControle.Werkcode = tblProgress.Werkzaamheid 
INNER JOIN Klanten ON Klanten.RelatieID = tblProgress.RelatieID 
WHERE Werkzaamheid = {{0}} AND Jaar = {jaar - 1} AND Klanten.Vervallen = 0 
AND (LimietDatumOntvangen = 0 or Per1Ontv IS NOT NULL)
AND (LimietDatumBespreken = 0 or Per1Bespreken IS NOT NULL)
AND (LimietDatumBehandelen = 0 or Per1Ger IS NOT NULL)
AND (LimietDatumVerzenden = 0 or Per1Ver IS NOT NULL)";

            werkcodevoortgang.AantalAfgerondPreviousYear = dbContext.Database.SqlQuery<int>(query, werkcodevoortgang.Werkcode.Code).SingleOrDefault();
        }

        /// <summary>
        /// Row shape for the query in GetWerkzaamheden; SqlQuery fills properties by matching
        /// column names, hence the "AS Werkcode" alias.
        /// </summary>
        private class WerkzaamheidView
        {
            public string Werkcode { get; set; }

            public int Jaar { get; set; }

            public bool IsUitgevoerd { get; set; }
        }
    }
}
