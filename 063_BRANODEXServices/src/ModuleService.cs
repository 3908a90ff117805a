/*
 * Builds, once per staff member, a registry that maps module identifiers to launchable
 * applications and command identifiers to commands that open them, and exposes it through one
 * process-wide instance. CreateInstance runs the constructor, which loads the staff record by ID
 * from the database, fills the module table and then the command table, because each command is
 * built around an entry taken from the module table. Callers then reach the instance through
 * Current and fetch commands with GetModuleCommand. ConfigService.Current and
 * InstellingenService.Current are both read during construction, so they must be ready before
 * CreateInstance is called.
 */
using Microsoft.Practices.EnterpriseLibrary.Logging;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Security;
using System;
using System.Collections.Generic;
using System.Linq;

namespace BRANODEX.Services
{
    /// <summary>
    /// Holds the per-user module and command tables; an instance can only be made through
    /// CreateInstance, since the constructor is private.
    /// </summary>
    public class ModuleService
    {
        /// <summary>
        /// Stays null until CreateInstance runs; Current relies on this to detect use before
        /// initialisation.
        /// </summary>
        private static ModuleService current;
        public static ModuleService Current
        {
            get
            {
                // Throwing here, rather than returning null, makes a missing CreateInstance call
                // fail at the first access instead of later at a null dereference.
                if (current == null)
                    throw new InvalidOperationException("Not initialized.");
                return current;
            }
        }
        /// <summary>
        /// Each call replaces the previous instance outright, so callers that stored the old object
        /// keep using the old user and old tables; code that reads Current afterwards gets the new
        /// ones.
        /// </summary>
        public static void CreateInstance(int gebruikerID, Action<string> userMessageFunction)
        {
            current = new ModuleService(gebruikerID, userMessageFunction);
        }
        /// <summary>
        /// Stays null when the ID is zero or negative or matches no record; otherwise it is handed
        /// to every command built below.
        /// </summary>
        private Personeelslid gebruiker;

        /// <summary>
        /// Filled only by CreateModules; CreateModuleCommands reads it by key, so any module a
        /// command uses must be added here first or the indexer throws KeyNotFoundException.
        /// </summary>
        private Dictionary<ModuleID, ModuleApp> modules = new Dictionary<ModuleID, ModuleApp>();
        /// <summary>
        /// The single source for GetModuleCommand; it stays empty when construction stops early,
        /// and each lookup returns the same stored command object rather than a new one.
        /// </summary>
        private Dictionary<ModuleCommandID, ModuleCommand> moduleCommands = new Dictionary<ModuleCommandID, ModuleCommand>();

        private ModuleService(int gebruikerID, Action<string> userMessageFunction)
        {
            // A non-positive ID skips the database call entirely and leaves both tables empty, so
            // every later GetModuleCommand call returns null.
            if (gebruikerID <= 0)
                return;

            // The context is created only for this one query and disposed right after it;
            // AsNoTracking returns the record without change tracking, so it remains usable as
            // plain data once the context is gone.
            using (Entities entities = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                // SingleOrDefault yields null when no row has this ID and throws if more than one
                // does.
                gebruiker = entities.Personeel.AsNoTracking().SingleOrDefault(p => p.ID == gebruikerID);
            }

            // An unknown user ends construction the same way as an invalid ID: both tables stay
            // empty.
            if (gebruiker == null)
                return;

            // Must run before CreateModuleCommands, whose constructors index into the module
            // table; swapping the two calls would throw on the first command.
            CreateModules();

            CreateModuleCommands(userMessageFunction);
        }

        /// <summary>
        /// Entries are assigned through the indexer, so a repeated key silently overwrites the
        /// earlier entry instead of throwing. Several entries share one executable but differ in
        /// licence. For example, FlameUren and Flame_Uren both point to FenriRaUren.exe, with
        /// PM_Uren_Urenregistratie and PM_Uren_Planning respectively.
        /// </summary>
        private void CreateModules()
        {
            // This entry and the name-only entries further down pass no path or executable, and
            // their commands are built from dedicated command types rather than ExeModuleCommand.
            modules[ModuleID.Report] = new ModuleApp("Report", LicentieID.PM_Report_Base, LicentieID.PM_Report_FLAME);
            modules[ModuleID.Balance] = new ModuleApp("TordeLix", ConfigService.Current.ProgPath, "PM_TordeLix.exe", LicentieID.PM_Balance);
            modules[ModuleID.Tallano] = new ModuleApp("Tallano", ConfigService.Current.ProgPath, "GaldaRio.exe", null);
            modules[ModuleID.TransactiePoortViewer] = new ModuleApp("Transactiepoort Viewer", ConfigService.Current.ProgPath, "BRANODEX-TransactiePoortManager.exe", LicentieID.PM_Report_TransactePoort);
            modules[ModuleID.Dossier] = new ModuleApp("Dossier", ConfigService.Current.ProgPath, "GalmeRen.exe", LicentieID.PM_Report_Dossier);
            modules[ModuleID.WerkprogrammaAuditPlan] = new ModuleApp("Werkprogramma Audit Plan", ConfigService.Current.ProgPath, "EvvoZa.exe", LicentieID.PM_Report_WerkprogrammaAudit);
            modules[ModuleID.CalnoTec] = new ModuleApp("SBR Kredietrapportage", ConfigService.Current.ProgPath, "BRANODEX-CalnoTec.exe", LicentieID.PM_Report_XBRLKredietRapportage);
            modules[ModuleID.FlameOmzetbelasting] = new ModuleApp("SBR Aangifte omzetbelasting", ConfigService.Current.ProgPath, "BRANODEX-FlameOmzetbelasting.exe", LicentieID.PM_Report_XBRLBtw);
            // FenriRaRelaties.exe is also registered under FlameRelatieBeheer, which is given no
            // licence argument at all, so the two commands on this executable run under different
            // licence settings.
            modules[ModuleID.FlameRelaties] = new ModuleApp("SBR Aanmeldingen", ConfigService.Current.ProgPath, "FenriRaRelaties.exe", LicentieID.PM_Report_TransactePoort);
            modules[ModuleID.FlameVwiA2009] = new ModuleApp("Verkorte winstaangifte", ConfigService.Current.ProgPath, "BRANODEX-FlameVWIA2009.exe", LicentieID.PM_Report_XBRLVWI);
            modules[ModuleID.FlameMailModule] = new ModuleApp("Bestandsregistraties", ConfigService.Current.ProgPath, "FenriRaMailModule.exe", LicentieID.PM_Report_Dossier);
            modules[ModuleID.FlameScan] = new ModuleApp("Scan & Organize", ConfigService.Current.ProgPath, "FenriRaScan.exe", LicentieID.FENRIRA_ScanOrganize);
            modules[ModuleID.DallaLia] = new ModuleApp("Voortgangscontrole", ConfigService.Current.ProgPath, "FenriRaVoortgang.exe", LicentieID.PM_Report_XBRLBtw);
            modules[ModuleID.FlameDagRegistratie] = new ModuleApp("Dagregistratie uren", ConfigService.Current.ProgPath, "FenriRaDagRegistratie.exe", LicentieID.PM_Uren_Urenregistratie);
            modules[ModuleID.FlameUren] = new ModuleApp("Planning en urenregistratie", ConfigService.Current.ProgPath, "FenriRaUren.exe", LicentieID.PM_Uren_Urenregistratie);
            modules[ModuleID.Flame_Uren] = new ModuleApp("Planning en urenregistratie", ConfigService.Current.ProgPath, "FenriRaUren.exe", LicentieID.PM_Uren_Planning);
            // ObviTra.exe backs two modules here: HRM with PM_Personeel and Gebruikersbeheer with
            // a null licence argument, so personnel forms and user management can be gated
            // differently.
            modules[ModuleID.SolneTor] = new ModuleApp("HRM", ConfigService.Current.ProgPath, "ObviTra.exe", LicentieID.PM_Personeel);
            modules[ModuleID.GebruikersBeheer] = new ModuleApp("Gebruikersbeheer", ConfigService.Current.ProgPath, "ObviTra.exe", null);
            modules[ModuleID.FlameRelatieBeheer] = new ModuleApp("Relaties", ConfigService.Current.ProgPath, "FenriRaRelaties.exe");
            modules[ModuleID.FlameSdzaak] = new ModuleApp("SpecOps", ConfigService.Current.ProgPath, "FenriRaSpecOps.exe", LicentieID.PM_Report_XBRLBtw);
            // These four modules share the same BRANODEX-Record.mde under ClassicPath and differ
            // only in name and licence. Their commands use dedicated command types rather than
            // ExeModuleCommand.
            modules[ModuleID.Facturatie] = new ModuleApp("Facturatie", ConfigService.Current.ClassicPath, "BRANODEX-Record.mde", LicentieID.PM_Uren_Urenregistratie);
            modules[ModuleID.Rapportagegegevens] = new ModuleApp("BRANODEX-Report gegevens", ConfigService.Current.ClassicPath, "BRANODEX-Record.mde", LicentieID.PM_Report_XBRLBtw);
            modules[ModuleID.Vennootschapsbelasting] = new ModuleApp("Vennootschapsbelasting", ConfigService.Current.ClassicPath, "BRANODEX-Record.mde", LicentieID.PM_Report_XBRLBtw);
            modules[ModuleID.Geleidestaten] = new ModuleApp("Geleidestaten", ConfigService.Current.ClassicPath, "BRANODEX-Record.mde", LicentieID.PM_Uren_Planning);
            // Name-only module; it is used by MijnDigiRecordModuleCommand, which supplies its own
            // behaviour instead of launching a file from ProgPath.
            modules[ModuleID.DigiRecord] = new ModuleApp("DigiRecord");
            // One name-only AOIC module backs two commands, MijnAOIC and RelatieAOIC, which differ
            // in command type and authorisation object.
            modules[ModuleID.AOIC] = new ModuleApp("AOIC");
            modules[ModuleID.FlameSbrManager] = new ModuleApp("SBR Manager", ConfigService.Current.ProgPath, "BRANODEX-SBRManager.exe", LicentieID.PM_Report_TransactePoort);
            modules[ModuleID.FlameFacturatie] = new ModuleApp("Facturatie", ConfigService.Current.ProgPath, "BRANODEX-Facturatie.exe", LicentieID.PM_Uren_Urenregistratie);
            // Eleven licences are passed for this one executable; how ModuleApp combines them is
            // decided inside ModuleApp, not here.
            modules[ModuleID.SbrRapportage] = new ModuleApp("SBR Rapportage", ConfigService.Current.ProgPath, "BRANODEX-SBRRapportage.exe", LicentieID.PM_Report_SbrBtw, LicentieID.PM_Report_SbrVWI, LicentieID.PM_Report_SbrKredietRapportage, LicentieID.PM_Report_Jaarrekening, LicentieID.PM_Report_Opstart, LicentieID.PM_Report_Tussentijds, LicentieID.PM_Report_Tussentijds_1, LicentieID.PM_Report_PreAudit, LicentieID.PM_Report_Concept, LicentieID.PM_Report_SbrTransactiePoort, LicentieID.PM_Report_SbrOverig);
            // Same executable as FlameFacturatie above but with two licences instead of one; only
            // the Werkcodes command uses this entry.
            modules[ModuleID.Facturatie_V2] = new ModuleApp("Facturatie", ConfigService.Current.ProgPath, "BRANODEX-Facturatie.exe", LicentieID.PM_Report_XBRLBtw, LicentieID.PM_Uren_Urenregistratie);
            modules[ModuleID.TokenManager] = new ModuleApp("Token Manager", ConfigService.Current.ProgPath, "BRANODEX-TokenManager.exe", null);
            // These three name-only modules are each used by their own dedicated command type near
            // the end of CreateModuleCommands.
            modules[ModuleID.PmOnline] = new ModuleApp("BRANODEX Online");
            modules[ModuleID.PmCrm] = new ModuleApp("BRANODEX CRM");
            modules[ModuleID.PmPortal] = new ModuleApp("BRANODEX Portal");
        }

        /// <summary>
        /// Several commands share one ModuleApp instance and differ in the form name passed last.
        /// For example, SolneTor backs the personnel card, the personnel list, my tasks and
        /// leave. A command therefore carries its own form, while the module carries the executable
        /// and licences.
        /// </summary>
        private void CreateModuleCommands(Action<string> userMessageFunction)
        {
            // Each command gets the module, an authorisation object, the user loaded by the
            // constructor and the message callback; several later calls pass null for the
            // authorisation object.
            moduleCommands[ModuleCommandID.Report] = new ReportModuleCommand(modules[ModuleID.Report], AutorisatieObjectID.Report_Report, gebruiker, userMessageFunction);
            moduleCommands[ModuleCommandID.Balance] = new ExeModuleCommand(modules[ModuleID.Balance], AutorisatieObjectID.Report_Balans, gebruiker, userMessageFunction, true);
            moduleCommands[ModuleCommandID.Tallano] = new ExeModuleCommand(modules[ModuleID.Tallano], AutorisatieObjectID.Report_Tallano, gebruiker, userMessageFunction, true);
            moduleCommands[ModuleCommandID.TransactiePoortViewer] = new ExeModuleCommand(modules[ModuleID.TransactiePoortViewer], AutorisatieObjectID.Report_TransactiePoortViewer, gebruiker, userMessageFunction, true);

            // Dossier is the one module whose command here passes false as the first flag and a
            // form name; the TokenManager command also passes false but without a form.
            moduleCommands[ModuleCommandID.FlameDossierBeheer] = new ExeModuleCommand(modules[ModuleID.Dossier], AutorisatieObjectID.Flame_DossierBeheer, gebruiker, userMessageFunction, false, "frmRelatieDossier");
            // Audit plan and selections share both the module and the authorisation object, so
            // they differ only in the form opened.
            moduleCommands[ModuleCommandID.BraroDorAuditPlan] = new ExeModuleCommand(modules[ModuleID.WerkprogrammaAuditPlan], AutorisatieObjectID.Flame_WerkprogrammaAuditPlan, gebruiker, userMessageFunction, true, "frmAuditPlan");
            moduleCommands[ModuleCommandID.BraroDorSelecties] = new ExeModuleCommand(modules[ModuleID.WerkprogrammaAuditPlan], AutorisatieObjectID.Flame_WerkprogrammaAuditPlan, gebruiker, userMessageFunction, true, "frmSelecties");
            moduleCommands[ModuleCommandID.CalnoTec] = new ExeModuleCommand(modules[ModuleID.CalnoTec], AutorisatieObjectID.Flame_XBRLKredietRapportages, gebruiker, userMessageFunction, true, "frmLeeg");
            moduleCommands[ModuleCommandID.FlameOmzetbelasting] = new ExeModuleCommand(modules[ModuleID.FlameOmzetbelasting], AutorisatieObjectID.Flame_XBRLOmzetbelasting, gebruiker, userMessageFunction, true, "frmOmzetbelasting");
            moduleCommands[ModuleCommandID.FlameVwiA2009] = new ExeModuleCommand(modules[ModuleID.FlameVwiA2009], AutorisatieObjectID.Flame_XBRLVerkorteWinstaangifte2010, gebruiker, userMessageFunction, true, "frmVWIA");
            moduleCommands[ModuleCommandID.FlameMailModule] = new ExeModuleCommand(modules[ModuleID.FlameMailModule], AutorisatieObjectID.Flame_Mail, gebruiker, userMessageFunction, true, "frmMyMail");
            // This overload takes a second boolean in place of a form name, so no specific form is
            // named for the scan module.
            moduleCommands[ModuleCommandID.FlameScan] = new ExeModuleCommand(modules[ModuleID.FlameScan], AutorisatieObjectID.Flame_Scan, gebruiker, userMessageFunction, true, false);
            // The three progress commands share the DallaLia module and the
            // Flame_VoortgangsControles object and open frmMijnVoortgang, frmOverzichten or
            // frmMain respectively.
            moduleCommands[ModuleCommandID.DallaLiaMijnVoortgang] = new ExeModuleCommand(modules[ModuleID.DallaLia], AutorisatieObjectID.Flame_VoortgangsControles, gebruiker, userMessageFunction, true, "frmMijnVoortgang");
            moduleCommands[ModuleCommandID.DallaLiaVoortgangsCheck] = new ExeModuleCommand(modules[ModuleID.DallaLia], AutorisatieObjectID.Flame_VoortgangsControles, gebruiker, userMessageFunction, true, "frmOverzichten");
            moduleCommands[ModuleCommandID.DallaLiaManagerCheck] = new ExeModuleCommand(modules[ModuleID.DallaLia], AutorisatieObjectID.Flame_VoortgangsControles, gebruiker, userMessageFunction, true, "frmMain");
            // The chosen module depends on a settings value read right now, so
            // InstellingenService.Current must already be usable when the constructor runs.
            moduleCommands[ModuleCommandID.FlameDagRegistratie] = CreateMijnDagregistratiesModuleCommand(userMessageFunction);
            // Registration and planning open the same FenriRaUren.exe but through different module
            // entries, FlameUren and Flame_Uren, so each form is checked against its own licence:
            // PM_Uren_Urenregistratie here and PM_Uren_Planning on the next line.
            moduleCommands[ModuleCommandID.FlameUrenMijnRegistratie] = new ExeModuleCommand(modules[ModuleID.FlameUren], AutorisatieObjectID.Flame_UrenRegistreren, gebruiker, userMessageFunction, true, "frmUrenRegistratie");
            moduleCommands[ModuleCommandID.FlameUrenMijnPlanning] = new ExeModuleCommand(modules[ModuleID.Flame_Uren], AutorisatieObjectID.Flame_MijnPlanning, gebruiker, userMessageFunction, true, "frmMijnPlanning");
            // Personnel card, personnel list and leave share the Flame_Personeelskaart object,
            // while my tasks uses Flame_MijnTaken, so task access is granted separately from the
            // other SolneTor forms.
            moduleCommands[ModuleCommandID.SolneTor] = new ExeModuleCommand(modules[ModuleID.SolneTor], AutorisatieObjectID.Flame_Personeelskaart, gebruiker, userMessageFunction, true, "frmPersoneelsKaart");
            moduleCommands[ModuleCommandID.SolneTorslijst] = new ExeModuleCommand(modules[ModuleID.SolneTor], AutorisatieObjectID.Flame_Personeelskaart, gebruiker, userMessageFunction, true, "frmPersoneelsLijst");
            moduleCommands[ModuleCommandID.SolneTorMijnTaken] = new ExeModuleCommand(modules[ModuleID.SolneTor], AutorisatieObjectID.Flame_MijnTaken, gebruiker, userMessageFunction, true, "frmToDo");
            moduleCommands[ModuleCommandID.SolneTorVerlof] = new ExeModuleCommand(modules[ModuleID.SolneTor], AutorisatieObjectID.Flame_Personeelskaart, gebruiker, userMessageFunction, true, "frmVerlof");
            moduleCommands[ModuleCommandID.GebruikersBeheer] = new ExeModuleCommand(modules[ModuleID.GebruikersBeheer], AutorisatieObjectID.Flame_Gebruikersbeheer, gebruiker, userMessageFunction, true, "frmGebruikers");
            moduleCommands[ModuleCommandID.FlameRelatieBeheer] = new ExeModuleCommand(modules[ModuleID.FlameRelatieBeheer], null, gebruiker, userMessageFunction, true, "frmRelatieReports");
            moduleCommands[ModuleCommandID.FlameRelatieKlantenXBRL] = new ExeModuleCommand(modules[ModuleID.FlameRelaties], AutorisatieObjectID.Flame_Klantbeheer, gebruiker, userMessageFunction, true, "frmKlantenXBRL");
            moduleCommands[ModuleCommandID.FlameSdzaak] = new ExeModuleCommand(modules[ModuleID.FlameSdzaak], AutorisatieObjectID.Flame_SpecOps, gebruiker, userMessageFunction, true, "frmMain");
            // These four dedicated command types take no flag or form argument; they are paired
            // with the four ClassicPath modules that share one file.
            moduleCommands[ModuleCommandID.Facturatie] = new FacturatieModuleCommand(modules[ModuleID.Facturatie], AutorisatieObjectID.Rapportages_Facturatie, gebruiker, userMessageFunction);
            moduleCommands[ModuleCommandID.Rapportagegegevens] = new RapportagegegevensModuleCommand(modules[ModuleID.Rapportagegegevens], AutorisatieObjectID.Rapportages_Rapportagegegevens, gebruiker, userMessageFunction);
            moduleCommands[ModuleCommandID.Vennootschapsbelasting] = new VpbModuleCommand(modules[ModuleID.Vennootschapsbelasting], AutorisatieObjectID.VPB_menu, gebruiker, userMessageFunction);
            moduleCommands[ModuleCommandID.Geleidestaten] = new GeleidestatenModuleCommand(modules[ModuleID.Geleidestaten], AutorisatieObjectID.Administratie_Geleidestaten, gebruiker, userMessageFunction);
            moduleCommands[ModuleCommandID.MijnDigiRecord] = new MijnDigiRecordModuleCommand(modules[ModuleID.DigiRecord], null, gebruiker, userMessageFunction);
            moduleCommands[ModuleCommandID.MijnAOIC] = new MijnAoicModuleCommand(modules[ModuleID.AOIC], null, gebruiker, userMessageFunction);
            moduleCommands[ModuleCommandID.RelatieAOIC] = new RelatieAoicModuleCommand(modules[ModuleID.AOIC], AutorisatieObjectID.Relaties_Relatie_AOIC, gebruiker, userMessageFunction);
            // SbrManagerModuleCommand takes a trailing boolean like ExeModuleCommand, unlike the
            // other dedicated command types built here.
            moduleCommands[ModuleCommandID.FlameSbrManager] = new SbrManagerModuleCommand(modules[ModuleID.FlameSbrManager], AutorisatieObjectID.Flame_SbrManager, gebruiker, userMessageFunction, true);
            moduleCommands[ModuleCommandID.FlameFacturatie] = new ExeModuleCommand(modules[ModuleID.FlameFacturatie], AutorisatieObjectID.Rapportages_Facturatie, gebruiker, userMessageFunction, true);
            moduleCommands[ModuleCommandID.SbrRapportage] = new ExeModuleCommand(modules[ModuleID.SbrRapportage], AutorisatieObjectID.Rapportages_SbrRapportage, gebruiker, userMessageFunction, true, "MainWindow");
            moduleCommands[ModuleCommandID.FlameFacturatieWerkcodes] = new ExeModuleCommand(modules[ModuleID.Facturatie_V2], null, gebruiker, userMessageFunction, true, "Werkcodes");
            moduleCommands[ModuleCommandID.TokenManager] = new ExeModuleCommand(modules[ModuleID.TokenManager], null, gebruiker, userMessageFunction, false);
            moduleCommands[ModuleCommandID.PmOnline] = new PmOnlineModuleCommand(modules[ModuleID.PmOnline], null, gebruiker, userMessageFunction);
            moduleCommands[ModuleCommandID.PmCrm] = new PmCrmModuleCommand(modules[ModuleID.PmCrm], null, gebruiker, userMessageFunction);
            moduleCommands[ModuleCommandID.PmPortal] = new PmPortalModuleCommand(modules[ModuleID.PmPortal], null, gebruiker, userMessageFunction);
        }

        /// <summary>
        /// Picks which module backs the day-registration command. When the billing database version
        /// is zero or below, it opens frmDagRegistratie in FenriRaDagRegistratie.exe. Otherwise
        /// the same form opens in FenriRaUren.exe, whose licence is PM_Uren_Urenregistratie. The
        /// version is read once, while the commands are built, so a later change takes effect only
        /// after CreateInstance runs again.
        /// </summary>
        private ModuleCommand CreateMijnDagregistratiesModuleCommand(Action<string> userMessageFunction)
        {
            if (InstellingenService.Current.GetFacturatieDatabaseversie() <= 0)
            {
                // The authorisation object and form are the same in both branches, so only the
                // module, and with it the executable and licence, changes; for example a version
                // of 0 selects FlameDagRegistratie, while a version of 3 selects FlameUren.
                return new ExeModuleCommand(modules[ModuleID.FlameDagRegistratie], AutorisatieObjectID.Flame_DagRegistratie, gebruiker, userMessageFunction, true, "frmDagRegistratie");
            }
            else
            {
                return new ExeModuleCommand(modules[ModuleID.FlameUren], AutorisatieObjectID.Flame_DagRegistratie, gebruiker, userMessageFunction, true, "frmDagRegistratie");
            }
        }

        /// <summary>
        /// Returns null both for an ID that was never registered and for every ID when the
        /// constructor stopped early, so callers must handle null rather than expect an exception.
        /// </summary>
        public ModuleCommand GetModuleCommand(ModuleCommandID commandID)
        {
            if (!moduleCommands.ContainsKey(commandID))
                return null;

            return moduleCommands[commandID];
        }
    }
}
