using System;
using System.Data.SqlClient;
using System.Collections.Generic;
using BRANODEX;
using System.Data.SqlTypes;
using System.Windows;
using BRANODEX.File.DigiRecord;
using BRANODEX.Configuration;
using BRANODEX.Base;

namespace BusinessLogic
{
    /// <summary>
    /// De managerklasse van DbManager.
    /// </summary>
    public class DbManager : ObservableObject
    {
        #region initializer spulletjes
        private bool isInitializing;
        private string initializationLog;
        private string currentScript;
        private int totalScripts;
        private int totalSteps;
        private int currentStep;
        private string progressText;

        /// <summary>
        /// Als deze eigenschap true is, dan wordt WelcomeWindow geopend met de voortgangsbalk.
        /// </summary>
        public bool IsInitializing
        {
            get { return isInitializing; }
            set { SetProperty(ref isInitializing, value, nameof(IsInitializing)); }
        }

        /// <summary>
        /// Bij het opstarten met IsInitializing = true kan hier extra tekst aan de gebruiker gemeld worden.
        /// </summary>
        public string InitializationLog
        {
            get { return initializationLog; }
            set { SetProperty(ref initializationLog, value, nameof(InitializationLog)); }
        }

        /// <summary>
        /// De naam van het databasescript dat op dit moment wordt uitgevoerd.
        /// </summary>
        public string CurrentScript
        {
            get { return currentScript; }
            set { SetProperty(ref currentScript, value, nameof(CurrentScript)); }
        }

        /// <summary>
        /// Het totaal aan uit te voeren databasescripts, zodat een voortgangsbalk kan worden ingesteld.
        /// </summary>
        public int TotalScripts
        {
            get { return totalScripts; }
            set { SetProperty(ref totalScripts, value, nameof(TotalScripts)); }
        }

        /// <summary>
        /// Het totaal aantal stappen dat de initializer wil zetten.
        /// </summary>
        public int TotalSteps
        {
            get { return totalSteps; }
            set { SetProperty(ref totalSteps, value, nameof(TotalSteps)); }
        }

        /// <summary>
        /// De huidige stap die de initializer op dit moment uitvoert.
        /// </summary>
        public int CurrentStep
        {
            get { return currentStep; }
            set { SetProperty(ref currentStep, value, nameof(CurrentStep)); }
        }

        /// <summary>
        /// Een korte omschrijving van de huidige activiteit, bijvoorbeeld "Script x van y", of
        /// "Klantarmgegevens importeren".
        /// </summary>
        public string ProgressText
        {
            get { return progressText; }
            set { SetProperty(ref progressText, value, nameof(ProgressText)); }
        }

        private Miscelaneous misc {
            get;
            set;
            }

        public DbManager()
        {
            misc = new Miscelaneous();
        }

        #endregion

        #region Database serverconversie

        /// <summary>
        /// Voert alle databasescripts uit met een versienummer tussen het opgegeven minima en maximum.
        /// </summary>
        /// <param name="minVersion">Om veiligheidsredenen is dit normaal 0 gezet, in verband met het testen
        /// en ontwikkelen van nieuwe scripts. In andere gevallen moet dit de versie zijn waarvan men verwacht
        /// dat de database op dit moment op staat. Dat wil zeggen, alle scripts met versienummers lager of
        /// gelijk hieraan worden overgeslagen.
        /// </param>
        /// <param name="maxVersion">Versienummer van de nieuwe databaseversie (of int.MaxValue om alle scripts tot het
        /// allerlaatste uit te voeren).</param>
        /// <exception cref="Exception"/>
        public void UpdateDatabase(int minVersion, int maxVersion = int.MaxValue)
        {
            // Start de voortgangsbalk van het welkomstscherm
            IsInitializing = true;

            // Stap 1: Maak een lijst van alle scripts die moeten worden uitgevoerd, dus alleen
            // die met versienummer tussen minVersion en maxVersion.
            DbScriptManager manager = new DbScriptManager();
            // Only scripts whose version lies between minVersion and maxVersion come back, already
            // in the order they must run.
            List<DbScript> scripts = manager.GetScripts(minVersion, maxVersion);

            // Als er geen scripts zijn, kan er niets meer worden gedaan. Als er nog updates moeten worden gedaan
            // en de lijst is leeg, is de update-DLL waarschijnlijk niet toegevoegd aan het project.
            if (scripts == null || scripts.Count == 0)
            {
                // Nothing needs to run, so the progress screen is closed again on this early return.
                IsInitializing = false;
                return;
            }

            // Voer alle scripts uit (totdat er een fout optreedt):
            RunScripts(scripts);

            // Stop het voortgangsscherm
            IsInitializing = false;
        }

        /// <summary>
        /// Voert een lijst met databasescripts uit in precies de gegeven volgorde en meldt daarbij de
        /// voortgang via de eigenschappen. Fouten worden opnieuw geraised.
        /// </summary>
        private void RunScripts(List<DbScript> scripts)
        {
            if (scripts == null || scripts.Count == 0)
                return;

            using (SqlConnection conn = new SqlConnection(ConfigService.Current.SqlConnectionString))
            {
                conn.Open();
                // All scripts share this one transaction, so the database either moves to the new
                // version completely or not at all.
                SqlTransaction trans = conn.BeginTransaction();

                using (SqlCommand cmd = conn.CreateCommand())
                {
                    cmd.Connection = conn;
                    // Every batch runs through this command, so each one joins the open
                    // transaction; a command without it would fail while the transaction is
                    // pending.
                    cmd.Transaction = trans;
                    // Set before the loop so the progress bar knows its maximum before the first
                    // step is reported.
                    TotalScripts = scripts.Count;

                    try
                    {
                        for (int i = 0; i < TotalScripts; i++)
                        {

                            CurrentScript = scripts[i].ScriptName;
                            // Steps are 1-based: with 5 scripts the bar runs from 1 to 5 and the
                            // text reads "Script 1 van 5" through "Script 5 van 5".
                            CurrentStep = i + 1;
                            ProgressText = $"Script {i + 1} van {TotalScripts}";

                            // Newest entries are put in front, so the log shows the latest script
                            // at the top.
                            InitializationLog = $@"{DateTime.Now} : Start script {scripts[i].ScriptName}. {Environment.NewLine}" + InitializationLog;

                            // Let de UI op 'processing' bezigheden
                            misc.DoEvents();

                            // Script uitvoeren
                            DbScript script = scripts[i];
                            // Any failing batch throws out of the loop; later scripts are never
                            // started and nothing is committed.
                            RunScript(cmd, script);

                        }

                        // Lukt het tot nu toe allemaal, dan 'committen'
                        trans.Commit();
                    }
                    catch (Exception e)
                    {
                        // Bij falen alles weer terugdraaien
                        try
                        {
                            // A failing rollback is swallowed so that the original script error,
                            // not the rollback error, reaches the caller.
                            trans.Rollback();
                        }
                        catch
                        {
                            // negeer rollbackfouten
                        }

                        // En de fout vervolgens doorgeven
                        throw new DbConverterException("Onherstelbare fout bij vullen van de database", e);
                    }
                }
            }
        }

        /// <summary>
        /// Voert een script uit. Fouten worden opnieuw geraised.
        /// </summary>
        /// <param name="command">SqlCommand waar CommandText een waarde aan wordt gegeven.</param>
        /// <param name="script">Het uit te voeren script.</param>
        private void RunScript(SqlCommand command, DbScript script)
        {
            // A script whose batches were never loaded is skipped silently instead of failing.
            if (script.SqlBatches == null)
                return;

            foreach (string sql in script.SqlBatches)
            {
                // The same command object is reused for every batch, so only the text changes
                // between executions.
                command.CommandText = sql;

                try
                {
                    command.ExecuteNonQuery();
                }
                catch (Exception e)
                {
                    // The version, script name and failing SQL go into the message so the exact
                    // batch can be found; the original error is kept as the inner exception.
                    throw new DbConverterException(
                        "Er is een fout opgetreden tijdens de uitvoering van een " +
                        "database update script:\r\nDatabase update versie: " +
                        script.DbVersion + ", script: " + script.ScriptName +
                        "\r\n\r\nSQL commando: \r\n" + sql,
                        e);
                }
            }
        }

        #endregion
    }
}
