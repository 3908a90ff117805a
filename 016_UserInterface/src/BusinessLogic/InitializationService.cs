/*
 * Brings an installation into line with its configuration and licences: UpdateApplication runs
 * four steps in a fixed order, updating the Systeem table, writing connection and user settings to
 * the registry, a desktop step, and then the chain of database migrations. Most of the
 * configuration comes from ConfigService.Current and licence checks from LicentieService.Current.
 * Each migration in UpdateDatabase is guarded by a flag setting read and written through
 * InstellingenService. A step whose flag was written is skipped on later runs. A step that throws
 * leaves its flag unwritten and is tried again next time.
 */
using System;
using System.Data.Entity;
using System.Linq;
using Microsoft.Win32;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Services;
using BRANODEX.Synchronization;
using BRANODEX.File.Registration;
using System.IO;
using BRANODEX.File.RecordFile;

namespace BusinessLogic
{
    public partial class InitializationService
    {
        UserInterface.Windows.ProgressWindow progressWindow;

        /// <summary>
        /// There is no exception handling here, so a failure in any step propagates to the caller
        /// and the steps after it do not run on that call.
        /// </summary>
        public void UpdateApplication()
        {
            UpdateSysteemTabel();

            WriteRegistry();

            UpdateDesktopForPMReport10();
            UpdateDatabase();
        }

        private void UpdateSysteemTabel()
        {
            // The context is built from the configured connection string and disposed when the
            // using block ends.
            using (Entities DbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                // Looks in the SQL Server catalog for a table named Systeem and returns without
                // changes when the count is 0, so a database without that table is left as it is.
                if (DbContext.Database.SqlQuery<int>(@"
SELECT COUNT(*) FROM sys.tables WHERE Name = 'Systeem'").Single() == 0)
                {
                    return;
                }

                // string.Format fills each placeholder with "J" or "N" from one licence check, and
                // one licence can drive several columns: {0} sets three CRM columns and {3} sets
                // three File columns. For example, if only PMTime is licensed, Time and Invoice
                // get 'J' and every other column gets 'N'. The dossier paths are not formatted in
                // but are bound as @p0 and @p1. The UPDATE has no WHERE clause, so it writes every
                // row of Systeem.
                string sql = string.Format(@"
UPDATE Systeem SET 
-- CRM
[BRANODEX-Progress] = '{0}', 
[BRANODEX-ProgressNieuw] = '{0}', 
[BRANODEX-Perf] = '{0}', 
-- HRM
[BRANODEX-Employee] = '{1}', 
-- Planning
[BRANODEX-Planning] = '{2}', 
[BRANODEX-ProgressAdvanced] = '{2}', 
-- File
[BRANODEX-Record] = '{3}', 
[BRANODEX-Post] = '{3}', 
[BRANODEX-Docmaker] = '{3}', 
-- Time & Invoice
[BRANODEX-Time] = '{4}', 
[BRANODEX-Invoice] = '{4}', 
[DirDos] = @p0, 
[PersDos] = @p1",
        LicentieService.Current.HeeftGeldigeLicentie(LicentieID.PMProgress) ? "J" : "N",
        LicentieService.Current.HeeftGeldigeLicentie(LicentieID.PMEmployee) ? "J" : "N",
        LicentieService.Current.HeeftGeldigeLicentie(LicentieID.PMPlanning) ? "J" : "N",
        LicentieService.Current.HeeftGeldigeLicentie(LicentieID.PMRecord) ? "J" : "N",
        LicentieService.Current.HeeftGeldigeLicentie(LicentieID.PMTime) ? "J" : "N");

                // The two extra arguments bind to @p0 and @p1 in order, and a null path is stored
                // as an empty string.
                DbContext.Database.ExecuteSqlCommand(sql,
                    ConfigService.Current.DigitaalDossier ?? "",
                    ConfigService.Current.PersoneelsDossier ?? "");
            }
        }

        private void WriteRegistry()
        {
            // Every value below is written under the key that RegistryService.GetDataKey returns.
            RegistryKey Data_key = RegistryService.GetDataKey();

            // Database details are copied as strings. Null becomes an empty string and the trusted
            // flag becomes "yes" or "no".
            Data_key.SetValue("Server", ConfigService.Current.DataBaseDetails.ServerNaam ?? "");
            Data_key.SetValue("Database", ConfigService.Current.DataBaseDetails.DataBaseNaam ?? "");
            Data_key.SetValue("Trusted", ConfigService.Current.DataBaseDetails.IsTrusted ? "yes" : "no");
            Data_key.SetValue("Type", ConfigService.Current.DataBaseDetails.Type ?? "");
            Data_key.SetValue("UID", ConfigService.Current.DataBaseDetails.GebruikersNaam ?? "");
            Data_key.SetValue("PWD", ConfigService.Current.DataBaseDetails.Wachtwoord ?? "");
            // ClassicPath is written under both PadPMRecord and DataPad, next to a fixed file
            // name.
            Data_key.SetValue("PadPMRecord", ConfigService.Current.ClassicPath ?? "");
            Data_key.SetValue("BestandPMRecord", @"BRANODEX-Record.mde");
            Data_key.SetValue("DataPad", ConfigService.Current.ClassicPath ?? "");

            DateTime dteNu = DateTime.Now;
            // The date is written as day-month-year with no zero padding. Day 5 of month 3 gives
            // "5-3-" followed by the four-digit year.
            string strDateLogin = dteNu.Day.ToString() + "-" + dteNu.Month.ToString() + "-" + dteNu.Year.ToString();
            Data_key.SetValue("DocMakerDatumLogIn", strDateLogin);

            // The person id is written in its string form, and the personeel id is written with
            // null replaced by an empty string.
            Data_key.SetValue("RecordUserPersoonID", ConfigService.Current.Credentials.PersoonId.ToString() ?? "");
            Data_key.SetValue("RecordUserName", ConfigService.Current.Credentials.PersoneelsId ?? "");

            // RecordVersie is created as an empty string only when it is absent, so an existing
            // value is kept.
            if (Data_key.GetValue("RecordVersie") == null)
                Data_key.SetValue("RecordVersie", "");
            if (Data_key.GetValue("RecordUserName") == null)
                Data_key.SetValue("RecordUserName", "");

            RegistryKey Report_Key = null;
            // The report key is touched only when a report path is configured. With a null or
            // empty path it is not created or changed.
            if (!string.IsNullOrEmpty(ConfigService.Current.ReportPath))
            {
                // Any exception from GetReportKey is treated as a missing key. The bare catch
                // swallows every exception type.
                try
                {
                    Report_Key = RegistryService.GetReportKey();
                }
                catch
                {
                    // Creates the BRANODEX-Report subkey under the key from GetWelraLorKey, seeds
                    // RegKeyLevel and Locatie, and then fetches it again through GetReportKey. An
                    // exception from that second fetch is not caught.
                    Report_Key = RegistryService.GetWelraLorKey().CreateSubKey("BRANODEX-Report");
                    Report_Key.SetValue("RegKeyLevel", "HKEY_CURRENT_USER");
                    Report_Key.SetValue("Locatie", ConfigService.Current.ReportPath);
                    Report_Key = RegistryService.GetReportKey();
                }
                // Locatie is written on both paths, so an existing key is always updated to the
                // current ReportPath.
                Report_Key.SetValue("Locatie", ConfigService.Current.ReportPath);
            }
        }

        private void UpdateDatabase()
        {
            // The database-owner check runs once, before any migration, and its result is kept in
            // BlnIsDBOwner.
            BlnIsDBOwner = BGetDBOwner();

            // A step runs unless its flag reads exactly "1". A missing, empty or any other value
            // counts as not yet run.
            string SettingName = "IsDatabaseversie2ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_2();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            // One flag covers versions 3 to 6. If any of the four throws, the flag stays unset and
            // all four run again on the next start, including those that had already finished.
            SettingName = "IsDatabaseversie6ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_3();
                UpdateToDatabaseversie_4();
                UpdateToDatabaseversie_5();
                UpdateToDatabaseversie_6();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            SettingName = "IsDatabaseversie7ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_7();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            SettingName = "IsDatabaseversie8ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_8();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            SettingName = "IsDatabaseversie9ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_9();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            SettingName = "IsDatabaseversie10ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_10();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            // Removing the views also depends on IsFacturatieDataconversie being "1". Until that
            // setting is "1", this step stays pending and is checked again on every call.
            SettingName = "IsDatabaseScript_VerwijderViews_Uitgevoerd";
            string strIsVerwijderViewsUitgevoerd = InstellingenService.Current.GetInstelling(SettingName);
            string strIsFacturatieDataconversie = InstellingenService.Current.GetInstelling("IsFacturatieDataconversie");
            if (strIsVerwijderViewsUitgevoerd != "1" && strIsFacturatieDataconversie == "1")
            {
                UpdateDatabase_VerwijderViews();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            // Versions 11 and 12 share the version-12 flag, so both run together and are repeated
            // together after a failure.
            SettingName = "IsDatabaseversie12ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDabaseversie_11();

                UpdateToDatabaseversie_12();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            SettingName = "IsDatabaseversie13ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_13();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            SettingName = "IsDatabaseversie14ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_14();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            SettingName = "IsDatabaseversie15ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_15();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            SettingName = "IsDatabaseversie16ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_16();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            SettingName = "IsDatabaseversie17ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_17();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }
            
            SettingName = "IsDatabaseversie18ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_18();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            SettingName = "IsDatabaseversie19ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_19();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            SettingName = "IsDatabaseversie20ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_20();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            SettingName = "IsDatabaseversie21ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_21();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update");
            }

            SettingName = "IsDatabaseversie22ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_22();
                // From here on the third argument holds a text for each step instead of the shared
                // "Database update".
                InstellingenService.Current.SetInstelling(SettingName, "1", "Post uit afhandelen");
            }

            // This migration has no flag, so it runs on every call to UpdateDatabase, after step
            // 22 and before step 24.
            UpdateToDatabaseversie_23();

            SettingName = "IsDatabaseversie24ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_24();
                InstellingenService.Current.SetInstelling(SettingName, "1", "tblDocs naar UNC");
            }

            SettingName = "IsDatabaseversie25ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_25();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Docregistraties: ReservedPoststuknummer");
            }

            SettingName = "IsDatabaseversie26ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_26();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Controle op default Dossierschema");
            }

            SettingName = "IsDatabaseversie27ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_27();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Nieuwe kolom Systeem-tabel");
            }

            SettingName = "IsDatabaseversie28ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_28();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update - tblPMReport.SoortValuta");
            }

            SettingName = "IsDatabaseversie29ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_29();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update - Brugschema omschrijvingen");
            }

            SettingName = "IsDatabaseversie30ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_30();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update - tblLeningen aanpassingen");
            }

            SettingName = "IsDatabaseversie31ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_31();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update - Add CrmPersonId to tblPersonen");
            }

            SettingName = "IsDatabaseversie32ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_32();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update - wijzigingen in tblAanhef");
            }

            SettingName = "IsDatabaseversie33ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_33();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update - herstellen standaard-data tblTitulatuur");
            }
            
            // This is the last flagged step. Steps run in source order, so each new step is placed
            // after it and gets a flag name of its own.
            SettingName = "IsDatabaseversie34ScriptUitgevoerd";
            if (InstellingenService.Current.GetInstelling(SettingName) != "1")
            {
                UpdateToDatabaseversie_34();
                InstellingenService.Current.SetInstelling(SettingName, "1", "Database update - uitbreiding autorisatie Record_Bericht");
            }

        }

    }

}
