using System;
using System.IO;

namespace BusinessLogic
{
    /// <summary>
    /// Beschrijft een enkel databasescript. 
    /// </summary>
    public class DbScript
    {
        /// <summary>
        /// Resource names must start with this prefix; ParseScriptName rejects anything else.
        /// </summary>
        public static readonly string ScriptResourcePrefix = "UserInterface.InitializationScripts._";

        /// <summary>
        /// De versie van de databasestructuur waar dit script onder valt.
        /// </summary>
        public int DbVersion
        {
            get;
            private set;
        }

        /// <summary>
        /// Volgnummer op basis van de naam, ter sortering.
        /// </summary>
        public int ScriptVolgnummer
        {
            get;
            private set;
        }

        /// <summary>
        /// De naam van het databasescript.
        /// </summary>
        public string ScriptName
        {
            get;
            private set;
        }

        /// <summary>
        /// De programmatische naam van de gekoppelde resource.
        /// </summary>
        public string ResourceName
        {
            get;
            private set;
        }

        /// <summary>
        /// De uit te voeren SQL-commando's van dit script.
        /// </summary>
        public string[] SqlBatches
        {
            get;
            private set;
        }

        /// <summary>
        /// Constructor voor tests.
        /// </summary>
        /// <param name="dbVersion">De versie van de databasestructuur waar dit script onder valt.</param>
        /// <param name="volgnummer">Volgnummer op basis van de naam, ter sortering.</param>        
        /// <param name="name">De naam van het databasescript, bijvoorbeeld "1.sql".</param>
        public DbScript(int dbVersion, int volgnummer, string name) : this(dbVersion, volgnummer, name, null)
        {
        }

        /// <summary>
        /// Nieuwe constructor.
        /// </summary>
        /// <param name="dbVersion">De versie van de databasestructuur waar dit script onder valt.</param>
        /// <param name="volgnummer">Volgnummer op basis van de naam, ter sortering.</param>        
        /// <param name="name">De naam van het databasescript, bijvoorbeeld "1.sql".</param>
        /// <param name="resourceName">De naam van de resource.</param>
        public DbScript(int dbVersion, int volgnummer, string name, string resourceName)
        {
            this.DbVersion = dbVersion;
            this.ScriptVolgnummer = volgnummer;
            this.ScriptName = name;
            this.ResourceName = resourceName;
        }

        /// <summary>
        /// Laadt de uit te voeren commando's uit het meegegeven script.
        /// </summary>
        /// <param name="contents">De inhoud van het databasescript.</param>
        public void Load(string contents)
        {
            
            // De commando's zijn gesplitst door één regel met "GO", die eigenlijk geen onderdeel
            // van het commando moet zijn. Dit is ook dezelfde splitsing als in SQL Server Management Studio.
            try
            {
                // Only a GO alone on a line, with CRLF on both sides, splits the script. A GO on
                // the very first or last line, or a file with LF-only line endings, stays inside a
                // batch. Empty pieces are dropped.
                this.SqlBatches = contents.Split(new string[] { "\r\nGO\r\n" }, StringSplitOptions.RemoveEmptyEntries);
            }
            catch (Exception e)
            {
                // A null contents throws here and comes out with the script's version and name
                // attached.
                throw new DbConverterException(
                    "Er is een fout opgetreden tijdens het analyseren van" +
                    " een database update script:\r\nDatabase update versie: " +
                    this.DbVersion + ", script: " + this.ScriptName, e);
            }
        }

        /// <summary>
        /// Maakt een DataScript-object met gegeven bestandsnaam, inclusief prefix.
        /// Deze functie parsed enkel de filenaam.
        /// </summary>
        public static DbScript ParseScriptName(string resourceName)
        {
            // resourceName is: UserInterface.InitializationScripts._9512.902_UitbreidenInschrijfbasis.sql
            // We vinden enkel de substring "902_UitbreidenInschrijfbasis.sql" terug

            // Ten eerste: Het moet de prefix hebben
            if (resourceName == null || !resourceName.StartsWith(ScriptResourcePrefix))
            {
                // Null means "not a database script", so callers can ignore other embedded
                // resources.
                return null;
            }
            string scriptFile = resourceName.Substring(ScriptResourcePrefix.Length);

            // Ten tweede: Het bestand moet de extensie sql hebben
            if (Path.GetExtension(scriptFile).ToLower() != ".sql")
            {
                // The extension check ignores case, so ".SQL" is accepted too.
                return null;
            }

            // Ten derde: Het versienummer is vier tekens lang, gevolgd door een punt.
            int dot = scriptFile.IndexOf('.');
            // The first dot must sit at index 4, so the version is exactly four characters, for
            // example "9512" in "9512.902_UitbreidenInschrijfbasis.sql".
            if (dot != 4)
            {
                return null;
            }
            int dbVersion;
            // Four characters that are not a number, such as "abcd", reject the name.
            if(!int.TryParse(scriptFile.Substring(0, 4), out dbVersion))                 
            {
                return null;
            }

            // Nu kan het versienummer van de naam worden afgehaald.
            scriptFile = scriptFile.Substring(5);

            // Zoek in de naam zonder de extensie ".sql" het liggend streepje...
            dot = Path.GetFileNameWithoutExtension(scriptFile).IndexOf('_');
            // The underscore is looked for in the name without its extension, so an underscore
            // that appears only in the extension does not count.
            if (dot == -1)
            {
                return null;
            }

            // ... en het scriptnummer opslaat
            string scriptVolgnummer = scriptFile.Substring(0, dot);
            // The sequence number must be exactly three characters, for example "902"; "90_" or
            // "1000_" are rejected.
            if (scriptVolgnummer.Length != 3)
            {
                return null;
            }
            int iScriptVolgnummer;
            if (!int.TryParse(scriptVolgnummer, out iScriptVolgnummer))
            {
                return null;
            }

            // En hopla, hij bestaat uit de juiste drie stukken (al dan niet leeg)
            return new DbScript(dbVersion, iScriptVolgnummer, scriptFile, resourceName);
        }
    }
}
