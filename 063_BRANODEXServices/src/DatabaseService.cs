using System;
using System.Collections.Generic;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using System.Data.Entity;

namespace BRANODEX.Services
{
    /// <summary>
    /// Service die de databaseversie bijhoudt en aangeeft welke modules ondersteund worden.
    /// </summary>
    public class DatabaseService
    {
        /// <summary>
        /// Cache filled on demand; it is not locked, so calls from several threads can collide.
        /// </summary>
        private readonly Dictionary<ModuleID, ModuleSupportResult> moduleSupport = new Dictionary<ModuleID, ModuleSupportResult>();

        /// <summary>
        /// Singleton instance.
        /// </summary>
        public static DatabaseService Current { get; private set; }

        /// <summary>
        /// Geef de versie van de database terug.
        /// </summary>
        public int DatabaseVersie { get; private set; }

        /// <summary>
        /// Geef de versie van een update terug.
        /// </summary>
        public Version DbUpdateVersie { get; private set; }

        /// <summary>
        /// Geif aan of er een update beschikbaar is die kan worden toegepast.
        /// </summary>
        public bool IsDbUpdateAvailable
        {
            get
            {
                // Only the major part of the update version is compared with the database version.
                // Example: update 12.3 against database 11 means an update is available.
                return DbUpdateVersie != null && DbUpdateVersie.Major > this.DatabaseVersie;
            }
        }

        /// <summary>
        /// Statische constructor
        /// </summary>
        static DatabaseService()
        {
            Current = new DatabaseService();
        }
        
        private DatabaseService()
        {
            // The version is read from configuration once when the type first loads and never
            // refreshed afterwards.
            this.DatabaseVersie = ConfigService.Current.Databaseversie;
        }

        /// <summary>
        /// Geeft aan of een bepaalde module ondersteund wordt
        /// </summary>
        /// <param name="moduleID">De module waarvoor de controle wordt uitgevoerd</param>
        /// <returns>True wanneer de module wordt ondersteund, anders false.</returns>
        public bool IsSupportedByModule(ModuleID moduleID)
        {
            var result = this.GetModuleSupport(moduleID);

            return result != null && result.IsSupported;
        }
        
        public ModuleSupportResult GetModuleSupport(ModuleID moduleID)
        {
            // Any module not in the cache is recorded as supported with status OK, so every module
            // is currently reported as supported.
            if (!this.moduleSupport.ContainsKey(moduleID))
            {
                this.moduleSupport[moduleID] = new ModuleSupportResult(true);
            } 

            return this.moduleSupport[moduleID];
        }
    }
}
