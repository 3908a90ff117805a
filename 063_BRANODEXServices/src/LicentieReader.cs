/*
 * Loads the license XML named in the configuration into a typed data set. It rebuilds a
 * pipe-separated text from the client and module rows and accepts the file only if
 * EncryptionService.PM_Encrypt of that text equals the stored Key. On success, the holder details
 * are copied into Licentiehouder, and module lookups answer from the Modules table. A missing file
 * or a read error raises LicenseInitializationException, and a mismatch raises
 * LicenseInvalidKeyException. The module queries match names without regard to case or surrounding
 * whitespace.
 */
using System;
using System.IO;
using System.Text;
using BRANODEX.Domain;
using BRANODEX.Configuration;
using BRANODEX.Security.Cryptography;

namespace BRANODEX.Services
{
    public class LicentieReader
    {
        #region public class LicenseInitializationException
        public class LicenseInitializationException : Exception
        {
            public LicenseInitializationException() { }
            public LicenseInitializationException(string message) : base(message) { }
            public LicenseInitializationException(string message, Exception inner) : base(message, inner) { }
        }
        #endregion

        #region public class LicenseInvalidKeyException
        public class LicenseInvalidKeyException : Exception
        {
            public LicenseInvalidKeyException() { }
            public LicenseInvalidKeyException(string message) : base(message) { }
            public LicenseInvalidKeyException(string message, Exception inner) : base(message, inner) { }
        }
        #endregion

        #region public class SystemDateException
        public class SystemDateException : Exception
        {
            public SystemDateException() { }
            public SystemDateException(string message) : base(message) { }
            public SystemDateException(string message, Exception inner) : base(message, inner) { }
        }
        #endregion

        #region public class InvalidModuleException
        public class InvalidModuleException : Exception
        {
            public InvalidModuleException() { }
            public InvalidModuleException(string message) : base(message) { }
            public InvalidModuleException(string message, Exception inner) : base(message, inner) { }
        }

        /// <summary>
        /// Chooses which extra-seat modules GetExtra sums: names starting with "recxtra" for Record
        /// and "repxtra" for Report.
        /// </summary>
        enum ExtraType
        {
            Record = 0,
            Report = 1
        }
        #endregion

        /// <summary>
        /// Set in the constructor once the XML is read. The module queries return false,
        /// Int32.MinValue or 0 while it is false.
        /// </summary>
        private readonly bool InitOK;

        public Licentiehouder Licentiehouder = new Licentiehouder();
        readonly dsLicentie DL = new dsLicentie();


        public LicentieReader()
        {

            // The license path comes from the configuration. A missing file fails here, before
            // anything is parsed.
            string FileName = ConfigService.Current.LicenseFile;
            if (!File.Exists(FileName))
            {
                throw new LicenseInitializationException(
                    string.Format(
                        "Licentiebestand is niet gevonden op de aangegeven locatie:"
                        + "{0}{1}",
                        Environment.NewLine,
                        FileName));
            }
            else
            {
                try
                {
                    DL.ReadXml(FileName);
                    InitOK = true;
                }
                catch (Exception)
                {
                    throw new LicenseInitializationException(
                        string.Format(
                            "Er is een fout opgetreden tijdens het lezen van het licentiebestand:"
                            + "{0}{1}",
                            Environment.NewLine,
                            FileName));
                }
                string EncryptedValue = "";
                //e.g. 33333333-4|BRANODEX Performance-management Basis|11-2-2004|11-2-2005
                StringBuilder Value = new StringBuilder("");

                // The Key from the last client row is the one compared. The text is built in a
                // fixed field order, and every module row is appended after each client row.
                // Reordering or reformatting any field changes the text and makes the comparison
                // fail.
                foreach (dsLicentie.ClientRow Row in DL.Client.Rows)
                {
                    // Null place, postcode and house number become empty strings, so the text
                    // always has seven client fields, for example "...|11-2-2005|||".
                    if (Row.IsPlaatsNull()) { Row.Plaats = ""; }
                    if (Row.IsPostcodeNull()) { Row.Postcode = ""; }
                    if (Row.IsHuisnummerNull()) { Row.Huisnummer = ""; }
                    EncryptedValue = Row["Key"].ToString();
                    Value.AppendFormat("{0}|{1}|{2}|{3}|{4}|{5}|{6}",
                        Row.LicenseNumber,
                        Row.Name,
                        Date2String(Row.StartDate.ToUniversalTime()),
                        Date2String(Row.EndDate.ToUniversalTime()),
                        Row.Plaats,
                        Row.Postcode,
                        Row.Huisnummer);
                    // Each client row overwrites these holder fields, so the last row determines
                    // the reported holder.
                    Licentiehouder.LicentieNummer = Row.LicenseNumber;
                    Licentiehouder.Bedrijf = Row.Name;
                    Licentiehouder.Adres = Row.IsAdresNull() ? "" : Row.Adres;
                    Licentiehouder.PostCode = Row.IsPostcodeNull() ? "" : Row.Postcode;
                    Licentiehouder.Plaats = Row.IsPlaatsNull() ? "" : HelperService.CapitalizeAll(Row.Plaats);
                    Licentiehouder.HuisNummer = Row.IsHuisnummerNull() ? "" : Row.Huisnummer;
                    Licentiehouder.HuisnummerToevoeging = Row.IsExtensieNull() ? "" : Row.Extensie;
                   
                    foreach (dsLicentie.ModulesRow MRow in DL.Modules.Rows)
                    {
                        Value.AppendFormat("|{0}|{1}|{2}|{3}|{4}|{5}",
                            MRow.LicenseNumber,
                            MRow.Module.ToUpper(),
                            MRow.Name,
                            Date2String(MRow.StartDate),
                            Date2String(MRow.EndDate),
                            MRow.Seats
                            );
                    }
                }
                // The license is valid only when the recomputed value equals the stored key
                // character for character.
                if (EncryptionService.PM_Encrypt(Value.ToString()) == EncryptedValue)
                {
                    InitOK = true;
                }
                else
                {
                    throw new LicenseInvalidKeyException(
                        string.Format(
                            "Het licentiebestand is ongeldig. De inhoud wijkt af van het origineel. Een mogelijke oorzaak is dat het bestand handmatig aangepast is:"
                            + "{0}{1}",
                            Environment.NewLine,
                            FileName));

                }
            }
        }

        /// <summary>
        /// Formats the date as day-month-year without leading zeros. For example, 2004-02-10 22:00
        /// UTC plus 3 hours gives "11-2-2004".
        /// </summary>
        private string Date2String(DateTime dDatum)
        {
            DateTime temp = dDatum.ToUniversalTime();
            // timezone of the specific performancemanager is +2, so it has to be +3, otherwise it wil be one day labter

            temp = temp.AddHours(3);

            return temp.Day.ToString() + '-' + temp.Month.ToString() + '-' + temp.Year.ToString();
        }

        public bool HasModule(LicentieID Module)
        {
            return HasModule(Module.ToString());
        }

        /// <summary>
        /// The first module row whose name equals the trimmed name, ignoring case, makes this true.
        /// </summary>
        public bool HasModule(string Module)
        {
            if (InitOK)
            {
                Module = Module.Trim().ToLower();
                foreach (dsLicentie.ModulesRow row in DL.Modules.Rows)
                {
                    if (row.Module.ToLower() == Module)
                    {
                        return true;
                    }
                }
            }
            return false;
        }


        public int DaysLeft(LicentieID Module)
        {
            return DaysLeft(Module.ToString());
        }
        public int DaysLeft(string Module)
        {
            if (InitOK)
            {
                Module = Module.Trim().ToLower();
                foreach (dsLicentie.ModulesRow row in DL.Modules.Rows)
                {
                    if (row.Module.ToLower() == Module)
                    {
                        // A module that has not started yet gets Int32.MinValue, the same value as
                        // an unknown module.
                        if (DateTime.Today < row.StartDate) 
                        {
                            return Int32.MinValue;
                        }                       
                            
                        // Whole days from today to the end date, negative once expired. For
                        // example, an end date ten days ahead gives 10, and any time of day on the
                        // end date is truncated away by Days.
                        TimeSpan ts = row.EndDate.Subtract(DateTime.Today);
                        return ts.Days;                                             
                    }
                }
            }
            return Int32.MinValue;
        }
        public int Seats(LicentieID Module)
        {
            return Seats(Module.ToString());
        }

        /// <summary>
        /// haalt de aantal gebruikers op op basis van de Module
        /// voor rec- en rep-modules worden alle extra gebruikers meegerekend.
        /// </summary>
        /// <param name="Module"></param>
        /// <returns></returns>
        public int Seats(string Module)
        {
            if (!InitOK || !HasModule(Module)) return 0;
            Module = Module.Trim().ToLower();
            // The extra-seat modules themselves report no users. Their seats are counted only
            // through the base modules.
            if (Module.IndexOf("recxtra") == 0 || Module.IndexOf("repxtra") == 0) return 0;

            // reccrm en recbb zonder record-extra's tellen de report-extra's
            if (Module == "reccrm" || Module == "recbb")
            {
                // For reccrm and recbb without any record extras, the report extras are used. For
                // example, report extras of 2 and 3 give 5 + 1 = 6 users.
                if (GetExtra(ExtraType.Record) == 0)
                    return GetExtra(ExtraType.Report) + 1;   // plus 1 omdat de qty gelijk is aan 0 als het aantal gebruikers 1 is.
            }

            foreach (dsLicentie.ModulesRow row in DL.Modules.Rows)
            {
                if (row.Module.ToLower() == Module)
                {
                    // The first three letters of the name choose the source: "rec" and "rep"
                    // modules add their extras to a base of 1, and other modules return their own
                    // Seats value.
                    switch (row.Module.Substring(0, 3).ToLower())
                    {
                        case "rec":
                            return GetExtra(ExtraType.Record) + 1;
                        case "rep":
                            return GetExtra(ExtraType.Report) + 1;
                        default:
                            return (int)row.Seats;
                    }
                }
            }
            return 0;
        }

        public int NumberOfLicences(LicentieID Module)
        {
            return NumberOfLicences(Module.ToString());
        }
        /// <summary>
        /// haalt het aantal licenties van de Module op
        /// </summary>
        /// <param name="Module"></param>
        /// <returns></returns>
        public int NumberOfLicences(string Module)
        {
            if (!InitOK || !HasModule(Module)) return 0;
            Module = Module.Trim().ToLower();

            foreach (dsLicentie.ModulesRow row in DL.Modules.Rows)
            {
                if (row.Module.ToLower() == Module)
                {
                    // Returns the raw Seats column of the first matching row, without the extras
                    // or the +1 used by Seats.
                    return row.Seats;

                }
            }
            return 0;
        }

        private int GetExtra(ExtraType et)
        {
            // Sums Seats over every module whose lowercased name starts with the prefix. For
            // example, recxtra rows with 2 and 3 give 5.
            if (!InitOK) return 0;
            string source = (et == ExtraType.Record) ? "recxtra" : "repxtra";
            int result = 0;
            foreach (dsLicentie.ModulesRow row in DL.Modules.Rows)
            {
                if (row.Module.ToLower().IndexOf(source) == 0)
                {
                    result += row.Seats;
                }
            }
            return result;
        }
    }
}
