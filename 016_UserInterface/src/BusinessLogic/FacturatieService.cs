/*
 * Reads invoice lists, yearly totals, the year range and invoice PDFs for the billing screens.
 * CreateService returns this class when the facturatie database version is above 0, and
 * ClassicFacturatieService otherwise. The list and total queries skip invoices with
 * FactuurstatusID 1 or lower or equal to 5. PDFs come from tblFacturen, or from files under
 * FactuurdossierPath when that setting has a value.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using BRANODEX.Domain;
using BRANODEX.Services;

namespace BusinessLogic
{
    public class FacturatieService : IFacturatieService
    {
        private Entities dbContext;
        /// <summary>
        /// Read once in the constructor, so a later change to the setting is not seen by an
        /// existing instance.
        /// </summary>
        public string FactuurdossierPath { get; private set; }
        public bool IsFactuurdossier { get { return !string.IsNullOrEmpty(FactuurdossierPath); } }

        /// <summary>
        /// Protected, so outside code gets instances through CreateService.
        /// </summary>
        protected FacturatieService(Entities dbContext)
        {
            this.dbContext = dbContext;
            FactuurdossierPath = InstellingenService.Current.GetInstelling("FactuurdossierPath");
        }

        public static IFacturatieService CreateService(Entities dbContext)
        {
            var facturatieVersie = InstellingenService.Current.GetFacturatieDatabaseversie();
            if (facturatieVersie > 0)
            {
                return new FacturatieService(dbContext);
            }

            return new ClassicFacturatieService(dbContext);
        }

        /// <summary>
        /// A null relatie, a null entiteit or a null jaar becomes 0, which disables that filter.
        /// IsBetaald is true only for FactuurstatusID 4. The INNER JOINs drop invoices whose
        /// relation or entity row is missing.
        /// </summary>
        public List<Factuur> GetFacturen(Relatie relatie, Entiteit entiteit, int? jaar)
        {
            var sql = string.Format(@"
SELECT 
tblFacturen.ID, 
Factuurnummer, 
Datum, 
BedragExBtw AS Bedrag, 
CASE WHEN FactuurstatusID = 4 
	THEN CAST(1 AS bit)
	ELSE CAST(0 AS bit)
END AS IsBetaald, 
ClassicFactuurID, 
tblNAW.RelatieID, 
tblNAW.BedrijfsNaam AS RelatieNaam, 
tblEntiteiten.ID AS EntiteitID, 
tblEntiteiten.Entiteit AS EntiteitNaam
FROM tblFacturen 
INNER JOIN tblNAW ON tblNAW.RelatieID = tblFacturen.RelatieID
INNER JOIN tblEntiteiten ON tblEntiteiten.ID = tblFacturen.EntiteitID
WHERE FactuurstatusID > 1 AND NOT FactuurstatusID = 5 AND 
({0} = 0 OR tblNAW.RelatieID = {0}) AND 
({1} = 0 OR EntiteitID = {1}) AND 
({2} = 0 OR DATEPART(year, Datum) = {2})
ORDER BY Datum DESC", relatie != null ? relatie.ID : 0, entiteit != null ? entiteit.ID : 0, jaar.HasValue ? jaar.Value : 0);

            return dbContext.Database.SqlQuery<Factuur>(sql).ToList();
        }

        public void LoadPrintData(Factuur factuur)
        {
            if (factuur == null) return;
            // Classic invoices get no print data here, and their Data is left unchanged.
            if (factuur.IsClassicFactuur) return;

            if (!IsFactuurdossier)
            {
                var sql = string.Format(
                    @"
SELECT 
PdfData, 
SpecificatiePdfData 
FROM tblFacturen 
WHERE ID = {0}", factuur.ID);

                // Null when no row has this ID.
                factuur.Data = dbContext.Database.SqlQuery<Factuurdata>(sql).SingleOrDefault();
            }
            else
            {
                // Each file is read separately; a missing file leaves its property null.
                factuur.Data = new Factuurdata();

                var fileName = string.Format("Factuur {0}.pdf", factuur.Factuurnummer);
                factuur.Data.PdfData = ReadFactuurdossierFile(factuur.RelatieID, fileName);

                fileName = string.Format("Factuurspecificatie {0}.pdf", factuur.Factuurnummer);
                factuur.Data.SpecificatiePdfData = ReadFactuurdossierFile(factuur.RelatieID, fileName);
            }
        }

        private byte[] ReadFactuurdossierFile(int relatieID, string fileName)
        {
            // For example, relation 42 and invoice F100 give FactuurdossierPath\42\Factuur
            // F100.pdf.
            var filePath = Path.Combine(FactuurdossierPath, relatieID.ToString(), fileName);
            if (!File.Exists(filePath)) return null;

            return File.ReadAllBytes(filePath);
        }

        /// <summary>
        /// Sums BedragExBtw per calendar year in ascending order. ISNULL turns an all-null sum into
        /// 0.
        /// </summary>
        public List<Jaarfacturatie> GetJaarfacturaties(Relatie relatie)
        {
            var sql = string.Format(
                @"
SELECT 
DATEPART(year, Datum) AS Jaar, 
CAST(ISNULL(SUM(BedragExBtw), 0) AS decimal(10,2)) AS Bedrag 
FROM tblFacturen 
WHERE FactuurstatusID > 1 AND NOT FactuurstatusID = 5 AND 
({0} = 0 OR RelatieID = {0}) 
GROUP BY DATEPART(year, Datum)
ORDER BY DATEPART (year, Datum)", relatie != null ? relatie.ID : 0);

            return dbContext.Database.SqlQuery<Jaarfacturatie>(sql).ToList();
        }

        /// <summary>
        /// Returns every year from the earliest invoice year to the later of the latest invoice
        /// year and next year. For example, with invoices from three years ago to last year, the
        /// list runs from three years ago to next year.
        /// </summary>
        public List<int> GetJaren()
        {
            var jaarInfo = dbContext.Database.SqlQuery<JaarInfo>(@"
SELECT MIN(Jaar) AS MinJaar, MAX(Jaar) AS MaxJaar FROM (
	SELECT DATEPART(year, Datum) AS Jaar FROM tblFacturen) AS Jaren").SingleOrDefault();

            // MIN and MAX over an empty table return one row of nulls, so with no invoices the
            // range starts at the current year.
            if (jaarInfo == null || !jaarInfo.MinJaar.HasValue || !jaarInfo.MaxJaar.HasValue)
            {
                jaarInfo = new JaarInfo() { MinJaar = DateTime.Today.Year, MaxJaar = DateTime.Today.Year };
            }

            jaarInfo.MaxJaar = Math.Max(jaarInfo.MaxJaar.Value, DateTime.Today.Year + 1);
            return Enumerable.Range(jaarInfo.MinJaar.Value, jaarInfo.MaxJaar.Value - jaarInfo.MinJaar.Value + 1).ToList();
        }

        /// <summary>
        /// Mapping target for the MIN/MAX query; both values are nullable because the aggregates
        /// are NULL when the table is empty.
        /// </summary>
        private class JaarInfo
        {
            public int? MinJaar { get; set; }
            public int? MaxJaar { get; set; }
        }
    }
}
