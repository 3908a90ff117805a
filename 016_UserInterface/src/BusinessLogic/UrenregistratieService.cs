/*
 * Computes hour totals for relations and staff members with raw SQL run through the injected
 * Entities context. CreateService chooses between this class and ClassicUrenregistratieService
 * from the billing database version, so callers get an IUrenregistratieService either way.
 * GetUrenbestedingen builds one planned-versus-spent total per year. GetTeRegistrerenUren
 * subtracts a member's registered hours for one week from that week's contract hours, which
 * GetAantalContractUren adds up day by day from the contract rows that overlap the week.
 */
using System.Collections.Generic;
using System.Linq;
using BRANODEX.Domain;
using BRANODEX.Services;

namespace BusinessLogic
{
    public class UrenregistratieService : IUrenregistratieService
    {
        private Entities dbContext;

        protected UrenregistratieService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        public static IUrenregistratieService CreateService(Entities dbContext)
        {
            // A version above zero selects this class; zero or a negative value selects
            // ClassicUrenregistratieService.
            if (InstellingenService.Current.GetFacturatieDatabaseversie() > 0)
            {
                return new UrenregistratieService(dbContext);
            }
            else
            {
                return new ClassicUrenregistratieService(dbContext);
            }
        }

        /// <summary>
        /// Returns exactly three entries, oldest first: for current year Y it queries Y-2, then
        /// Y-1, then Y.
        /// </summary>
        public List<KlantUrenbesteding> GetUrenbestedingen(Relatie relatie)
        {
            List<KlantUrenbesteding> urenbestedingen = new List<KlantUrenbesteding>();
            int year = System.DateTime.Today.Year;
            for (int jaar = year - 2;jaar <= year;jaar++)
            {
                KlantUrenbesteding urenbesteding = GetUrenbesteding(relatie, jaar);
                urenbestedingen.Add(urenbesteding);
            }
            return urenbestedingen;
        }

        private KlantUrenbesteding GetUrenbesteding(Relatie relatie, int jaar)
        {
            KlantUrenbesteding result = new KlantUrenbesteding(relatie, jaar);
            // A null relation becomes ID 0, and the '{0} = 0 OR' test then matches every row,
            // giving a total over all relations. Planned hours add the seven Plan columns of each
            // row and sum them over the year, and ISNULL turns an empty set into 0.
            string sql = string.Format("\r\nSELECT CAST(ISNULL(SUM(Plan1 + Plan2 + Plan3 + Plan4 + Plan5 + Plan6 + Plan7), 0) AS decimal(10,2)) AS Aantal\r\nFROM tblUrenPlanningPerDag\r\nWHERE \r\n({0} = 0 OR RelatieID = {0}) AND \r\nJaar = {1}", relatie?.ID ?? 0, jaar);
            result.AantalUrenGepland = this.dbContext.Database.SqlQuery<decimal?>(sql).SingleOrDefault().Value;
            // Spent hours count only registrations that carry a WerkcodeID, filtered on the
            // calendar year of Datum.
            sql = string.Format("\r\nSELECT CAST(ISNULL(SUM([Aantal]), 0) AS decimal(10,2)) AS Aantal\r\nFROM tblDagregistraties\r\nWHERE ({0} = 0 OR RelatieID = {0}) AND \r\nWerkcodeID IS NOT NULL AND \r\nYEAR(Datum) = {1}", relatie?.ID ?? 0, jaar);
            result.AantalUrenBesteed = this.dbContext.Database.SqlQuery<decimal?>(sql).SingleOrDefault().Value;
            return result;
        }

        /// <summary>
        /// Returns contract hours minus registered hours for the seven-day window starting at the
        /// week start of datum, both ends inclusive, with no lower bound: 40 contract hours and
        /// 42.5 registered give -2.5. A null member yields 0 without querying.
        /// </summary>
        public decimal GetTeRegistrerenUren(Personeelslid personeelslid, System.DateTime datum)
        {
            if (personeelslid == null)
            {
                return 0;
            }
            System.DateTime weekStartDate = DateService.GetWeekStartDate(datum);
            System.DateTime dateTime = weekStartDate.AddDays(6.0);
            decimal aantalContractUren = GetAantalContractUren(personeelslid, weekStartDate, dateTime);
            string sql = string.Format("\r\nSELECT CAST(ISNULL(Sum([Aantal]), 0) AS decimal(10,2)) AS Aantal\r\nFROM tblDagregistraties\r\nWHERE PersoonID = {0} AND \r\nWerkcodeID IS NOT NULL AND \r\nDatum >= '{1}' AND Datum <= '{2}'", personeelslid.ID, weekStartDate.ToString("yyyyMMdd"), dateTime.ToString("yyyyMMdd"));
            return aantalContractUren - this.dbContext.Database.SqlQuery<decimal>(sql).Single();
        }

        /// <summary>
        /// Expects startdatum to be the week's first day, because Ma is paired with startdatum and
        /// each later column with one more day. The day hours of all overlapping rows are added
        /// together, so two rows both valid on a Monday contribute both Ma values.
        /// </summary>
        private decimal GetAantalContractUren(Personeelslid personeelslid, System.DateTime startdatum, System.DateTime einddatum)
        {
            DateService.GetWeekNumber(startdatum, out int year, out int _);
            // The first out value of GetWeekNumber picks the column set: odd selects the Oneven
            // columns and even selects the Even ones. Each set is aliased to Ma..Zo so that
            // DagenView maps either set.
            string dagkolommen = ((year % 2 != 0) ? "MaOneven AS Ma, DiOneven AS Di, WoOneven AS Wo, DoOneven AS Do, VrOneven AS Vr, ZaOneven AS Za, ZoOneven AS Zo" : "MaEven AS Ma, DiEven AS Di, WoEven AS Wo, DoEven AS Do, VrEven AS Vr, ZaEven AS Za, ZoEven AS Zo");
            // Keeps contract rows whose period overlaps the week: they begin on or before its end,
            // and either have no end date or end on or after its start.
            string sql = $"\r\nSELECT BeginDatum AS Startdatum, Einddatum, {dagkolommen} \r\nFROM tblPersoneelEigenFuncties\r\nWHERE PersoonID = {personeelslid.ID} AND \r\n'{einddatum.ToString("yyyyMMdd")}' >= BeginDatum AND \r\n(EindDatum IS NULL OR '{startdatum.ToString("yyyyMMdd")}' <= EindDatum)";
            IEnumerable<DagenView> contractregels = this.dbContext.Database.SqlQuery<DagenView>(sql);
            if (contractregels == null || !contractregels.Any())
            {
                return 0;
            }
            decimal aantalContractUren = 0;
            foreach (DagenView item in contractregels)
            {
                aantalContractUren += this.GetContracturen(startdatum, item.Ma, item);
                aantalContractUren += this.GetContracturen(startdatum.AddDays(1.0), item.Di, item);
                aantalContractUren += this.GetContracturen(startdatum.AddDays(2.0), item.Wo, item);
                aantalContractUren += this.GetContracturen(startdatum.AddDays(3.0), item.Do, item);
                aantalContractUren += this.GetContracturen(startdatum.AddDays(4.0), item.Vr, item);
                aantalContractUren += this.GetContracturen(startdatum.AddDays(5.0), item.Za, item);
                aantalContractUren += this.GetContracturen(startdatum.AddDays(6.0), item.Zo, item);
            }
            return aantalContractUren;
        }

        /// <summary>
        /// Counts a day's hours only when datum lies within the row's inclusive period, and a null
        /// Einddatum means the row never ends. Example: a row beginning on the week's Wednesday
        /// gives 0 for Ma and Di and its own values from Wo onward.
        /// </summary>
        private decimal GetContracturen(System.DateTime datum, decimal aantalUren, DagenView view)
        {
            if (view == null)
            {
                return 0;
            }
            if (datum >= view.Startdatum && (!view.Einddatum.HasValue || datum <= view.Einddatum.Value))
            {
                return aantalUren;
            }
            return 0;
        }

        /// <summary>
        /// SqlQuery fills these properties by column name, so the SQL aliases Startdatum, Einddatum
        /// and Ma..Zo must match them.
        /// </summary>
        private class DagenView
        {
            public System.DateTime Startdatum
            {
                get;
                set;
            }

            public System.DateTime? Einddatum
            {
                get;
                set;
            }

            public decimal Ma
            {
                get;
                set;
            }

            public decimal Di
            {
                get;
                set;
            }

            public decimal Wo
            {
                get;
                set;
            }

            public decimal Do
            {
                get;
                set;
            }

            public decimal Vr
            {
                get;
                set;
            }

            public decimal Za
            {
                get;
                set;
            }

            public decimal Zo
            {
                get;
                set;
            }
        }
    }
}
