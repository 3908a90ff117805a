/*
 * Lists King DataDigger ODBC data sources through direct calls into odbc32.dll and holds a saldi
 * balance query template with the values it is formatted with. ListODBCsources allocates an ODBC
 * environment, walks the system DSNs and keeps the DataDigger ones. The enums give the numeric
 * codes the King queries expect for the kind of figures and the account type.
 */
using System;
using System.Text;
using System.Runtime.InteropServices;
using System.Data.Odbc;
using System.Collections.Generic;
using System.Linq;


namespace BRANODEX.Connect.King.AppLogic
{

    /// <summary>
    /// The integer value is sent to King queries, so the numbers 0, 1 and 2 must stay as they are.
    /// </summary>
    public enum GebaseerdOp
    {
        [System.ComponentModel.Description("Definitief")]
        Definitief = 0,
        [System.ComponentModel.Description("Voorlopig")]
        Voorlopig = 1,
        [System.ComponentModel.Description("Beide")]
        Beide = 2
    }


    /// <summary>
    /// These numbers match the DefaultSoort IN lists in sqlSaldiBalans: 3, 4 and 5 go to the result
    /// account, and 0, 1, 2, 6 and 7 go to the closing balance.
    /// </summary>
    public enum DefaultSoort
    {
        Balans = 0,
        Tallano = 1,
        Passiva = 2,
        Resultaten = 3,
        Kosten = 4, 
        Opbrengsten =5,
        Debiteur = 6,
        Crediteur = 7
    }
    
    public class OdbcService
    {
        /// <summary>
        /// ODBC return and direction codes used by ListODBCsources; the first-system direction
        /// starts the walk at the system data sources.
        /// </summary>
        private const int SQL_SUCCESS = 0;
        private const int SQL_FETCH_NEXT = 1;
        private const int SQL_FETCH_FIRST_SYSTEM = 32;

        public int BjGid { get; set; }
        public int ValutaNummer { get; set; }
        public int VanPeriodeNr { get; set; }
        public int TotPeriodeNr { get; set; }
        public int DecimalenValuta { get; set; }
        public GebaseerdOp OpBasisVan { get; set; }
        public int BasisValutaNr { get; set; }

        /// <summary>
        /// Placeholders: {0} year id, {1} currency number, {2} and {3} the first and last period,
        /// {4} currency decimals, {5} the GebaseerdOp number. CASE {5} sums definitive amounts,
        /// provisional amounts, or both with nulls as 0, converting through ValutaOmrekenen when
        /// the base currency differs from {1}. AfdrukZijde 0 puts the balance on the debit side, 1
        /// on the credit side, and 2 by its sign: a ProefSaldo of -150 gives debit 0 and credit
        /// 150. The LEFT OUTER JOIN keeps accounts without saldi, with null amounts.
        /// </summary>
        public readonly string sqlSaldiBalans =
@"
SELECT
    RksGid,
    RksInvoer,
    RksNaam,
    DefaultSoort,
    ProefBalansDebDitJaar,
    ProefBalansCredDitJaar,
    ProefSaldoDitJaar,
    SaldibalansDebDitJaar,
    SaldibalansCredDitJaar,
    ResultRekDebDitJaar,
    ResultRekCredDitJaar,
    EindbalansDebDitJaar,
    EindbalansCredDitJaar

  FROM
    KingSystem.tabRekeningSchema
  LEFT OUTER JOIN
  (
  SELECT
    RksGid as RksGidDitJaar,
    CASE {5}
      WHEN 0 THEN if @@BasisValutaNummer <> {1} then KingSystem.ValutaOmrekenen(@@BasisValutaNummer, SUM(SaldoDebetBasisDefinitief), {1}, {0}, {3}, {4}) else SUM(SaldoDebetBasisDefinitief) endif
      WHEN 1 THEN if @@BasisValutaNummer <> {1} then KingSystem.ValutaOmrekenen(@@BasisValutaNummer, SUM(SaldoDebetBasisVoorlopig), {1}, {0}, {3}, {4}) else SUM(SaldoDebetBasisVoorlopig) endif
      WHEN 2 THEN if @@BasisValutaNummer <> {1} then KingSystem.ValutaOmrekenen(@@BasisValutaNummer, SUM(ISNULL(SaldoDebetBasisDefinitief,0) + ISNULL(SaldoDebetBasisVoorlopig,0)), {1}, {0}, {3}, {4}) else SUM(ISNULL(SaldoDebetBasisDefinitief,0) + ISNULL(SaldoDebetBasisVoorlopig,0)) endif
    END ProefBalansDebDitJaar,

    CASE {5}
      WHEN 0 THEN if @@BasisValutaNummer <> {1} then KingSystem.ValutaOmrekenen(@@BasisValutaNummer, SUM(SaldoCreditBasisDefinitief), {1}, {0}, {3}, {4}) else SUM(SaldoCreditBasisDefinitief) endif
      WHEN 1 THEN if @@BasisValutaNummer <> {1} then KingSystem.ValutaOmrekenen(@@BasisValutaNummer, SUM(SaldoCreditBasisVoorlopig), {1}, {0}, {3}, {4}) else SUM(SaldoCreditBasisVoorlopig) endif
      WHEN 2 THEN if @@BasisValutaNummer <> {1} then KingSystem.ValutaOmrekenen(@@BasisValutaNummer, SUM(ISNULL(SaldoCreditBasisDefinitief,0) + ISNULL(SaldoCreditBasisVoorlopig,0)), {1}, {0}, {3}, {4}) else SUM(ISNULL(SaldoCreditBasisDefinitief,0) + ISNULL(SaldoCreditBasisVoorlopig,0)) endif
    END ProefBalansCredDitJaar,

    CONVERT(NUMERIC(15, 2), ProefbalansDebDitJaar - ProefbalansCredDitJaar) as ProefSaldoDitJaar,

    // Saldibalans
    IF ((AfdrukZijde = 0) OR ((AfdrukZijde=2) AND (ProefSaldoDitJaar >= 0))) THEN  ProefSaldoDitJaar ELSE 0 ENDIF SaldibalansDebDitJaar,
    IF ((AfdrukZijde = 1) OR ((AfdrukZijde=2) AND (ProefSaldoDitJaar <  0))) THEN -ProefSaldoDitJaar ELSE 0 ENDIF SaldibalansCredDitJaar,

    // Resultatenrekening
    IF (DefaultSoort in (3,4,5)) AND ((AfdrukZijde = 0) OR ((AfdrukZijde=2) AND (ProefSaldoDitJaar >= 0))) THEN  ProefSaldoDitJaar ELSE 0 ENDIF as ResultRekDebDitJaar,
    IF (DefaultSoort in (3,4,5)) AND ((AfdrukZijde = 1) OR ((AfdrukZijde=2) AND (ProefSaldoDitJaar <  0))) THEN -ProefSaldoDitJaar ELSE 0 ENDIF as ResultRekCredDitJaar,

    // Eindbalans
    IF (DefaultSoort in (0,1,2,6,7)) AND ((AfdrukZijde = 0) OR ((AfdrukZijde=2) AND (ProefSaldoDitJaar >= 0))) THEN  ProefSaldoDitJaar ELSE 0 ENDIF as EindbalansDebDitJaar,
    IF (DefaultSoort in (0,1,2,6,7)) AND ((AfdrukZijde = 1) OR ((AfdrukZijde=2) AND (ProefSaldoDitJaar <  0))) THEN -ProefSaldoDitJaar ELSE 0 ENDIF as EindbalansCredDitJaar
  FROM
    KingSystem.tabRekeningSaldo
     INNER JOIN KingSystem.tabRekeningSchema ON (RksGid = RekSaldoRksGid)
  Where
     RekSaldoPerNr BETWEEN {2} AND {3} AND RekSaldoBjGid = {0}
  GROUP BY
    rksGidDitJaar,
    AfDrukZijde,
    DefaultSoort
  ) SaldiDitJaar ON (RksGidDitJaar = RksGid)
";
         private static readonly string DataDiggerPrefix = "KingDataDigger";

        /// <summary>
        /// server and driver only seed the buffers' initial text, which each call overwrites; if
        /// the environment cannot be allocated, an empty list comes back.
        /// </summary>
        public List<String> ListODBCsources(string server, string driver)
        {

            List<String> result = new List<string>();

            IntPtr pv = IntPtr.Zero;
            if (OdbcWrapper.SQLAllocEnv(ref pv) != -1)
            {
                int ret;
                // Datasource
                StringBuilder dsn = new StringBuilder(server.Substring(0, server.Length), 1024);
                // Beschrijving
                StringBuilder desc = new StringBuilder(driver.Substring(0, driver.Length), 1024);
                // lengte Ds
                int dsnLength = 0;
                // lengte desc
                int descLength = 0;

                ret = OdbcWrapper.SQLDataSources(pv, SQL_FETCH_FIRST_SYSTEM, dsn, dsn.Capacity, ref dsnLength, desc, desc.Capacity, ref descLength);

                // Stops at the first return other than success, which ends the walk once no more
                // data sources are left.
                while (ret == SQL_SUCCESS)
                {
                    // Only names containing the DataDigger prefix are kept.
                    if (dsn.ToString().Contains(DataDiggerPrefix))
                        result.Add(dsn.ToString());
                    ret = OdbcWrapper.SQLDataSources(pv, SQL_FETCH_NEXT, dsn, dsn.Capacity, ref dsnLength, desc, desc.Capacity, ref descLength);
                }
            }

            result = result.Distinct().ToList();

            return result;
        }

        /// <summary>
        /// Formats the template with fixed values: year id 2, periods 0 to 12, currency 0 with 2
        /// decimals, and both definitive and provisional amounts (CASE 2).
        /// </summary>
        public string parseSqlSaldiBalans()
        {
            BjGid = 2;
            ValutaNummer = 0;
            VanPeriodeNr = 0;
            TotPeriodeNr = 12;
            DecimalenValuta = 2;
            BasisValutaNr = 0;
            OpBasisVan = GebaseerdOp.Beide;

            return String.Format(this.sqlSaldiBalans, BjGid, ValutaNummer, VanPeriodeNr, TotPeriodeNr, DecimalenValuta, (int)OpBasisVan);
        }
    }

    /// <summary>
    /// Unmanaged external wrapper class for ODBC service routines
    /// </summary>
        public static class OdbcWrapper
        {
            // MSDN odbc32.dll: SQLDataSources 
        [DllImport("odbc32.dll")]
        public static extern int SQLDataSources(
                            IntPtr EnvHandle, int Direction, StringBuilder ServerName,
                            int ServerNameBufferLenIn, ref int ServerNameBufferLenOut,
                            StringBuilder Driver, int DriverBufferLenIn, ref int DriverBufferLenOut);

            // MSDN odbc32.dll: SQLAllocEnv
        [DllImport("odbc32.dll")]
        public static extern int SQLAllocEnv(ref IntPtr EnvHandle);

    }
}
