/*
 * Reads ledger balances from the database for one relation, year, period, real/budget/estimate
 * kind and language, and totals them either as a profit-and-loss result or as the balance of
 * bridge codes. The constructor checks the connection and loads the bridge-code hierarchy into
 * dtScheme. Every public GetResultaat or GetSaldo overload passes its selection through private
 * property setters, which set Requery only when a value changes, so FillBalance re-runs the
 * grouped query into dtBalance only when the selection differs from the previous call. GetSaldo
 * walks the hierarchy recursively through Sum down to leaf codes, copying the matched rows into
 * Details and counting them in AantalRekeningen. Both methods throw NoDataException when nothing
 * matches.
 */
namespace BRANODEX
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Linq;
    using System.Text;

    /// <summary>
    /// Klasse ter ontsluiting van Accountancy informatie.
    /// In eerste instantie gericht op het verkrijgen van het
    /// resultaat
    /// </summary>
    public class Accountancy
    {
        /// <summary>
        /// Chooses which totals GetSaldo keeps: NVT keeps every total, the Individueel values
        /// filter each leaf bridge code's total inside Sum, and the Groep values filter the whole
        /// total of each requested subcode.
        /// </summary>
        public enum SoortTelling
        {
            NVT,
            PositiefIndividueel,
            NegatiefIndividueel,
            PositiefGroep,
            NegatiefGroep
        }

        /// <summary>
        /// Builds a new list each time: the whole-group codes followed by the individual codes,
        /// twelve entries in total.
        /// </summary>
        public static List<String> AfwijkendeSubcodes
        {
            get
            {
                List<String> subcodes = new List<String>(AfwijkendeSubcodesHeleGroepDebetOfCredit.Count + AfwijkendeSubcodesIndividueleSubcodeDebetOfCredit.Count);
                subcodes.AddRange(AfwijkendeSubcodesHeleGroepDebetOfCredit);
                subcodes.AddRange(AfwijkendeSubcodesIndividueleSubcodeDebetOfCredit);
                return subcodes;
            }
        }

        /// <summary>
        /// Returns a fresh list on every get, so a caller that changes it does not affect other
        /// callers.
        /// </summary>
        public static List<String> AfwijkendeSubcodesHeleGroepDebetOfCredit
        {
            get
            {
                return new List<String>()
                {
                    "20910",
                    "20920",
                    "20930",
                    "20940",
                    "20950",
                    "20960",
                };
            }
        }

        // attributen die indireect worden gevuld
        private string _sRBE { get; set; }

        /// <summary>
        /// SQL fragment inserted verbatim into the WHERE clause of FillBalance; SetFiscaal sets it
        /// on every call.
        /// </summary>
        private string _sFiscaal { get; set; }

        /// <summary>
        /// Connection kept from the constructor and used by FillScheme and FillBalance.
        /// </summary>
        private DataBase db { get; set; }

        /// <summary>
        /// Rows from the last GetSaldo that passed every filter; it has the same columns as
        /// dtBalance because it is created with Clone.
        /// </summary>
        public System.Data.DataTable dtDetails;

        /// <summary>
        /// Scratch table that Sum fills with the leaf rows of a single requested subcode, so
        /// GetSaldo can copy them to dtDetails only if the group filter accepts that subcode.
        /// </summary>
        private System.Data.DataTable dtGroup;

        /// <summary>
        /// Bridge-code hierarchy (BridgeCode, Parent, LastLevel, PLB); Sum descends through it via
        /// the Parent column.
        /// </summary>
        private System.Data.DataTable dtScheme;

        /// <summary>
        /// Cached query result for the current selection: one row per journal and bridge code, with
        /// a summed Amount and the PLB flag.
        /// </summary>
        private System.Data.DataTable dtBalance = new System.Data.DataTable();

        #region Properties

        /// <summary>
        /// Returns a fresh list on every get.
        /// </summary>
        public static List<String> AfwijkendeSubcodesIndividueleSubcodeDebetOfCredit
        {
            get
            {
                return new List<String>()
                {
                    "20410",
                    "20420",
                    "300510",
                    "20510",
                    "300370",
                    "20370",
                };
            }
        }

        /// <summary>
        /// Relatienummer
        /// </summary>
        public int Relatie
        {
            get
            {
                return this._Company;
            }

            // Goes through SetCompany so that a changed relation marks the cached balance as
            // stale.
            private set
            {
                this.SetCompany(value);
            }
        }

        /// <summary>
        /// Jaar dat wordt geselecteerd
        /// </summary>
        public int Jaar
        {
            get
            {
                return this._Year;
            }

            private set
            {
                this.SetYear(value);
            }
        }

        /// <summary>
        /// Periode waarover accountancy wordt geselecteerd
        /// </summary>
        public int Periode
        {
            get { return this._Period; }

            private set
            {
                this.SetPeriod(value);
            }
        }

        /// <summary>
        /// Taal waarmee wordt gewerkt. Hiermee wordt de omschrijving opgehaald
        /// van de grootboeken
        /// </summary>
        public string Language
        {
            get
            {
                return this._Language;
            }

            private set
            {
                this.SetLanguage(value);
            }
        }

        /// <summary>
        /// RealBudInv
        /// </summary>
        public RBE RealBudgetEstimated
        {
            get { return this._RBE; }

            private set
            {
                this.SetRBE(value);
            }
        }

        /// <summary>
        /// Fiscaal true or false
        /// </summary>
        public bool Fiscaal
        {
            get { return this._Fiscaal; }

            private set
            {
                this.SetFiscaal(value);
            }
        }

        /// <summary>
        /// DataTable met de details van de selectie. Het betreft alle subcodes
        /// die een selectie opleveren.
        /// Het opvragen hiervan levert echter alleen zinnige informatie op
        /// indien de methode GetSaldo(int relatie, int jaar, int periode, string subcode)
        /// is gebruikt
        /// </summary>
        public DataTable Details
        {
            get { return this.dtDetails; }
        }
        #endregion

        /// <summary>
        /// Totaal aantal rekeningen die de selectie hebben opgeleverd
        /// </summary>
        public int AantalRekeningen;

        // attributen
        private int _Company = -1;
        private int _Year = -1;
        private int _Period = -1;
        /// <summary>
        /// Starts as Unknown, which no caller normally passes, so the first SetRBE call always
        /// differs and fills _sRBE.
        /// </summary>
        private RBE _RBE = RBE.Unknown;
        private bool _Fiscaal;

        private string _Language = "NL";
        /// <summary>
        /// Set by any setter whose value changes; GetResultaat and GetSaldo clear it first and
        /// reload dtBalance only if it is true afterwards.
        /// </summary>
        private bool Requery = false;

        // ctor
        public Accountancy(DataBase databaseConnection)
        {
            bool result = true;
            try
            {
                // The presence of the "systeem" table is taken as proof that the connection points
                // at the expected database.
                result = databaseConnection.TableExists("systeem");
            }
            catch (System.Data.Odbc.OdbcException odbcEx)
            {
                // ODBC failures and any other failure are both wrapped in DataBaseException, with
                // different messages.
                throw new Accountancy.DataBaseException("Databasefout", odbcEx);
            }
            catch (Exception ex)
            {
                throw new Accountancy.DataBaseException("Systeemfout", ex);
            }

            // The wrapper may report errors through DbError rather than by throwing, so this is
            // checked separately.
            if (databaseConnection.DbError())
            {
                throw new Accountancy.DataBaseException(databaseConnection.GetErrorMessages());
            }

            if (!result)
            {
                throw new Accountancy.DataBaseException("Gegevensfout");
            }

            // The connection is stored only after every check passes, so an object is never
            // created with a database that failed the checks.
            this.db = databaseConnection;

            // in het geval van active driver views wordt van alle grootboeken
            // de schema bezien waarvan één is geselecteerd.
            this.FillScheme();
        }

        /// <summary>
        /// Compares before assigning so that repeating the same relation keeps the cached
        /// dtBalance.
        /// </summary>
        private void SetCompany(int company)
        {
            if (this._Company != company)
            {
                this.Requery = true;
                this._Company = company;
            }
        }

        private void SetYear(int year)
        {
            if (this._Year != year)
            {
                this.Requery = true;
                this._Year = year;
            }
        }

        private void SetPeriod(int period)
        {
            if (this._Period != period)
            {
                this.Requery = true;
                this._Period = period;
            }
        }

        private void SetLanguage(string lang)
        {
            if (this._Language != lang)
            {
                this.Requery = true;
                this._Language = lang;
            }
        }

        /// <summary>
        /// Translates the enum into the single letter that FillBalance puts in the s.RBE filter:
        /// Estimated "E", Budget "B", anything else "R".
        /// </summary>
        private void SetRBE(RBE rbe)
        {
            if (this._RBE != rbe)
            {
                this.Requery = true;
                this._RBE = rbe;
                switch (rbe)
                {
                    case RBE.Estimated: this._sRBE = "E"; break;
                    case RBE.Budget: this._sRBE = "B"; break;
                    default: this._sRBE = "R"; break;
                }
            }
        }

        /// <summary>
        /// Unlike the other setters, it assigns the SQL fragment even when the value is unchanged,
        /// because _sFiscaal starts null while _Fiscaal starts false.
        /// </summary>
        private void SetFiscaal(bool fiscaal)
        {
            if (this._Fiscaal != fiscaal)
            {
                this.Requery = true;
            }

            this._Fiscaal = fiscaal;
            if (this._Fiscaal)
            {
                // alles wordt getoond
                this._sFiscaal = "";
            }
            else
            {
                // alleen fiscale verhuring wordt niet getoond
                this._sFiscaal = "AND Recat <> 'F' ";
            }
        }

        /// <summary>
        /// Each shorter overload fills in defaults of non-fiscal, zero decimals and real figures.
        /// </summary>
        public double GetResultaat(int relatie, int jaar, int periode)
        {
            return this.GetResultaat(relatie, jaar, periode, false, 0, RBE.Real);
        }

        public double GetResultaat(int relatie, int jaar, int periode, bool fiscaal)
        {
            return this.GetResultaat(relatie, jaar, periode, fiscaal, 0, RBE.Real);
        }

        public double GetResultaat(int relatie, int jaar, int periode, bool fiscaal, int afrondenop)
        {
            return this.GetResultaat(relatie, jaar, periode, fiscaal, afrondenop, RBE.Real);
        }

        /// <summary>
        /// Bepalen resultaat bestaande uit de subcodes die "plb = p" hebben
        /// </summary>
        /// <param name="relatie">
        /// Relatie waarvan het resultaat wordt gevraagd
        /// </param>
        /// <param name="jaar">jaar</param>
        /// <param name="periode">periode</param>
        /// <returns>Saldo</returns>
        public double GetResultaat(int relatie, int jaar, int periode, bool fiscaal, int afrondenop, RBE rbe)
        {
            // zie het GetSaldo
            double resultaat = 0;
            // Cleared before the setters run, so afterwards it reflects only differences from the
            // previous selection.
            this.Requery = false;
            this.Relatie = relatie;
            this.Jaar = jaar;
            this.Periode = periode;
            this.RealBudgetEstimated = rbe;
            this.Fiscaal = fiscaal;

            // Guard in case the scheme table is missing; the constructor normally fills it.
            if (this.dtScheme == null)
            {
                this.FillScheme();
            }

            // With an unchanged selection, the previous query result is reused without a database
            // round trip.
            if (this.Requery)
            {
                this.FillBalance();
            }

            int records = 0;

            // Only bridge codes whose PLB is 'P' count toward the result.
            foreach (DataRow row in this.dtBalance.Select("PLB = 'P'"))
            {
                resultaat += this.Null2Double(row["Amount"]);
                records++;
            }

            // Throws instead of returning 0, so callers can tell "no P&L codes" apart from a true
            // zero result.
            if (records == 0)
            {
                throw new NoDataException("Geen winst-en-verliesrekening subcodes");
            }

            // The sign is flipped, so amounts of -1500 and 400 add up to -1100 and give a result
            // of 1100; afrondenop is the number of decimals passed to Math.Round.
            return Math.Round((resultaat * -1), afrondenop);
        }

        public double GetSaldo(int relatie, int jaar, int periode, string[] subcodes, bool fiscaal)
        {
            return this.GetSaldo(relatie, jaar, periode, subcodes, RBE.Real, fiscaal, 0, SoortTelling.NVT);
        }

        public double GetSaldo(int relatie, int jaar, int periode, string subcode, bool fiscaal)
        {
            string[] subcodes = { subcode };
            return this.GetSaldo(relatie, jaar, periode, subcodes, RBE.Real, fiscaal, 0, SoortTelling.NVT);
        }

        public double GetSaldo(int relatie, int jaar, int periode, string[] subcodes)
        {
            return this.GetSaldo(relatie, jaar, periode, subcodes, RBE.Real, false, 0, SoortTelling.NVT);
        }

        public double GetSaldo(int relatie, int jaar, int periode, string subcode)
        {
            string[] subcodes = { subcode };
            return this.GetSaldo(relatie, jaar, periode, subcodes, RBE.Real, false, 0, SoortTelling.NVT);
        }

        public double GetSaldo(int relatie, int jaar, int periode, string[] subcodes, RBE rbe)
        {
            return this.GetSaldo(relatie, jaar, periode, subcodes, rbe, false, 0, Accountancy.SoortTelling.NVT);
        }

        public double GetSaldo(int relatie, int jaar, int periode, string subcode, RBE rbe)
        {
            string[] subcodes = { subcode };
            return this.GetSaldo(relatie, jaar, periode, subcodes, rbe, false, 0, SoortTelling.NVT);
        }

        public double GetSaldo(int relatie, int jaar, int periode, string subcode, RBE rbe, bool fiscaal, int afrondenop)
        {
            string[] subcodes = { subcode };
            return this.GetSaldo(relatie, jaar, periode, subcodes, null, rbe, fiscaal, afrondenop, SoortTelling.NVT, false);
        }

        public double GetSaldo(int relatie, int jaar, int periode, string[] subcodes, RBE rbe, bool fiscaal, int afrondenop, SoortTelling soortTelling)
        {
            return this.GetSaldo(relatie, jaar, periode, subcodes, null, rbe, fiscaal, afrondenop, soortTelling, false);
        }

        /// <summary>
        /// Haal een saldo op van de aangegeven subcode over de aangegeven periode
        /// </summary>
        /// <param name="relatie">Het relatienummer waarvan het saldo moet worden opgehaald</param>
        /// <param name="jaar">Het jaar waarvan het saldo moet worden opgehaald</param>
        /// <param name="periode">De periode waarvan het saldo moet worden opgehaald</param>
        /// <param name="subcodes">Een array met de subcodes waarvan het saldo moet worden opgehaald</param>
        /// <param name="negeren">Een array met de subcodes die buiten de berekening van het saldo moeten blijven</param>
        /// <param name="fiscaal">Of fiscale boekingen moeten meetellen</param>
        /// <param name="afrondenop">Op wat voor aantal cijfers er moet worden afgerond bij terugkomst</param>
        /// <param name="keepDetails">Of eventuele aanwezige details met subcode gegevens behouden gebleven moeten worden</param>
        public double GetSaldo(int relatie, int jaar, int periode, string[] subcodes, string[] negeren, RBE rbe, bool fiscaal, int afrondenop, SoortTelling soortTelling, bool keepDetails)
        {
            double saldo = 0;

            // nul rekeningen bij de start van deze routine
            this.AantalRekeningen = 0;

            // om te zorgen dat de juiste sql wordt gegenereerd na de onderstaande selectie wijzigingen worden
            // gedaan
            this.Requery = false;
            // Each assignment below goes through a setter that may set Requery.
            this.Relatie = relatie;

            // sql geschikt maken
            this.Jaar = jaar;
            this.Periode = periode;

            // bepalen of real, budget, estimated wordt gevraagd
            this.RealBudgetEstimated = rbe;

            // wel of niet fiscale boekingen als resultaat laten meetellen
            this.Fiscaal = fiscaal;

            if (this.dtScheme == null)
            {
                this.FillScheme();
            }

            if (this.Requery)
            {
                this.FillBalance();
            }

            // Without keepDetails, details from an earlier call are thrown away; with it, rows
            // from successive calls build up in the same table.
            if (!keepDetails)
            {
                if (this.dtDetails != null)
                {
                    this.dtDetails.Dispose();
                }

                this.dtDetails = null;
            }

            // Clone copies only the columns, giving an empty table with the dtBalance layout.
            if (this.dtDetails == null)
            {
                this.dtDetails = this.dtBalance.Clone();
            }

            // Subcodes are handled one at a time so that the group filters can judge each
            // subcode's total on its own.
            foreach (string subcode in subcodes)
            {
                if (this.dtGroup != null)
                {
                    this.dtGroup.Dispose();
                }

                // A new empty dtGroup for each subcode stops leaf rows of one subcode from leaking
                // into the next.
                this.dtGroup = this.dtBalance.Clone();

                // Sum also adds to AantalRekeningen, even for subcodes that the group filter below
                // rejects.
                double som = this.Sum(subcode, negeren, soortTelling);

                // Example with PositiefGroep: totals of 250 and -80 for two subcodes give a saldo
                // of 250, and only the rows of the first go into Details.
                switch (soortTelling)
                {
                    case SoortTelling.PositiefGroep:
                        if (som > 0)
                        {
                            foreach (DataRow row in this.dtGroup.Rows)
                            {
                                this.dtDetails.ImportRow(row);
                            }
                            saldo += som;
                        }

                        break;

                    case SoortTelling.NegatiefGroep:
                        if (som < 0)
                        {
                            foreach (DataRow row in this.dtGroup.Rows)
                            {
                                this.dtDetails.ImportRow(row);
                            }
                            saldo += som;
                        }

                        break;

                    default:
                        foreach (DataRow row in this.dtGroup.Rows)
                        {
                            this.dtDetails.ImportRow(row);
                        }
                        saldo += som;

                        break;
                }
            }

            // The count comes from Sum, so the exception is raised only when no leaf rows were
            // found at all, not when the filters rejected every total.
            if (this.AantalRekeningen == 0)
            {
                if (!keepDetails)
                {
                    this.dtDetails.Dispose();
                    this.dtDetails = null;
                }

                throw new NoDataException("Geen subcodes");
            }

            // afrondenop sets the decimals of the returned value, while Details keeps the
            // unrounded amounts.
            return Math.Round(saldo, afrondenop);
        }

        /// <summary>
        /// Recursive total of a bridge code: a code with children in dtScheme is the sum of its
        /// children that are not in subcodesNegeren, and a code without children is the sum of its
        /// own dtBalance rows.
        /// </summary>
        private double Sum(string subcode, string[] subcodesNegeren, SoortTelling soortTelling)
        {
            // als een combinatie van tabellen wordt gebruikt is het van belang om de goede geaggregeerde
            // posten te tonen. Een en ander is afhankelijk van hoe de methode wordt gebruikt
            // meer algemene methode is die waar een string array wordt direct wordt gegeven
            double reval = 0;
            // A null code becomes an empty string, and single quotes are doubled so that the code
            // can sit inside a DataTable.Select string literal.
            string filterCode = (subcode ?? string.Empty).Replace("'", "''");
            // Child rows are those whose Parent equals this code.
            DataRow[] subs = this.dtScheme.Select("[Parent]= '" + filterCode + "'");
            if (subs.Length != 0)
            {
                foreach (DataRow row in subs)
                {
                    string newcode = row["BridgeCode"].ToString();
                    // An excluded child is skipped together with its whole subtree.
                    if (subcodesNegeren == null || !subcodesNegeren.Contains(newcode))
                    {
                        double r = this.Sum(newcode, subcodesNegeren, soortTelling);
                        reval += r;
                    }
                }
            }
            else
            {
                // A leaf can also be excluded directly when it is the code passed in.
                if (subcodesNegeren != null && subcodesNegeren.Contains(subcode))
                {
                    return 0;
                }
                // A leaf with no balance rows adds nothing and adds nothing to the count.
                DataRow[] rows = this.dtBalance.Select("BridgeCode = '" + filterCode + "'");
                if (rows.Length == 0)
                {
                    return 0;
                }

                double grandTotal = 0;
                foreach (DataRow row in rows)
                {
                    grandTotal += this.Null2Double(row["Amount"]);
                }

                // Example: leaf rows of 100 and -30 give 70, which PositiefIndividueel keeps and
                // NegatiefIndividueel discards; a total of exactly 0 counts as positive.
                switch (soortTelling)
                {
                    case SoortTelling.PositiefIndividueel:
                        if (grandTotal < 0)
                        {
                            return 0;
                        }

                        break;

                    case SoortTelling.NegatiefIndividueel:
                        if (grandTotal >= 0)
                        {
                            return 0;
                        }

                        break;
                }

                // Only leaves that pass the filter reach dtGroup and add to AantalRekeningen.
                foreach (DataRow row in rows)
                {
                    double r = this.Null2Double(row["Amount"]);
                    reval += r;
                    this.dtGroup.ImportRow(row);
                    this.AantalRekeningen++;
                }
            }

            return reval;
        }

        /// <summary>
        /// Turns a cell value into a double: null, DBNull and text that double.TryParse cannot read
        /// under the current culture all become 0.
        /// </summary>
        private double Null2Double(object obj)
        {
            if (obj == null || obj == DBNull.Value)
            {
                return 0;
            }

            double value = 0;
            if (double.TryParse(obj.ToString(), out value))
            {
                return value;
            }

            return 0;
        }

        // selectie uitvoeren
        private void FillBalance()
        {
            StringBuilder sql = new StringBuilder();
            // Empties the cached rows before refilling, so the table holds only the new selection.
            this.dtBalance.Clear();

            // Company, year, period, RBE letter and language are placed through format
            // placeholders, and the fiscal fragment is joined into the format string itself; the
            // amounts are summed per journal and bridge code.
            sql.AppendFormat("SELECT distinct a.JournalCode as RekNr, a.Description as RekOms, b.BridgeCode as BridgeCode, bs.Description as SubcodeOms, bs.PLB, sum( s.Amount ) as Amount " +
                " FROM bb_bridge b, bb_balance s, bb_accountscheme a, bb_bridgescheme bs " +
                "WHERE b.CompanyID = s.CompanyID AND s.CompanyID = {0} AND a.CompanyID = s.CompanyID " +
                "AND s.Year = {1} AND s.Period = {2} " +

                 // fiscaal of niet
                 this._sFiscaal +

                "AND s.RBE = '{3}' AND b.JournalCode = s.JournalCode " +
                "AND a.JournalCode = s.JournalCode AND bs.BridgeCode = b.BridgeCode " +
                "AND a.LanguageID = '{4}' AND bs.LanguageID = a.LanguageID " +
                "GROUP BY a.JournalCode, a.Description, b.BridgeCode, bs.Description, bs.PLB", this._Company, this._Year, this._Period, this._sRBE, this._Language);

            // Resetting _Company to -1 makes the next call with any real relation look like a
            // change, which forces a reload.
            try
            {
                this.db.GetData(sql.ToString(), this.dtBalance);
            }
            catch
            {
                // Selection no longer matches the table, so the next call must reload.
                this._Company = -1;
                throw;
            }

            // Errors reported by the wrapper without an exception get the same reset, then surface
            // as DataBaseException.
            if (this.db.DbError())
            {
                this._Company = -1;
                throw new Accountancy.DataBaseException(this.db.GetErrorMessages());
            }
        }

        // eenmalig vullen, tenzij sprake is van een wijziging binnen active driver
        private void FillScheme()
        {
            // A new table replaces any previous scheme instead of adding to it.
            this.dtScheme = new DataTable();

            this.db.GetData("SELECT distinct BridgeCode, Parent, LastLevel, PLB FROM bb_bridgescheme", this.dtScheme);
        }

        /// <summary>
        /// Unknown is used only as the starting state and is treated as real when mapped to a query
        /// letter.
        /// </summary>
        public enum RBE
        {
            Real,
            Budget,
            Estimated,
            Unknown
        }

        /// <summary>
        /// Raised for connection checks or queries that fail.
        /// </summary>
        public class DataBaseException : Exception
        {
            public DataBaseException() : base() { }
            public DataBaseException(string message) : base(message) { }
            public DataBaseException(string message, Exception inner) : base(message, inner) { }
        }

        /// <summary>
        /// Raised when a selection returns no matching rows.
        /// </summary>
        public class NoDataException : Exception
        {
            public NoDataException() : base() { }
            public NoDataException(string message) : base(message) { }
            public NoDataException(string message, Exception inner) : base(message, inner) { }
        }
    }
}
