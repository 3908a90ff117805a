namespace BRANODEX.Services
{
    /// <summary>
    /// Holds the outcome of a module version check: whether the module is supported, its version
    /// status and an optional message.
    /// </summary>
    public class ModuleSupportResult
    {
        #region Constructor
        public ModuleSupportResult(bool isSupported, ModuleVersionStatus status, string message)
        {
            this.IsSupported = isSupported;
            this.ModuleStatus = status;
            this.Message = message;
        }
        
        /// <summary>
        /// Shortcut that pairs any support flag with status OK and no message, even when
        /// isSupported is false.
        /// </summary>
        public ModuleSupportResult(bool isSupported)
            : this(isSupported, ModuleVersionStatus.OK, null)
        {
        }
        #endregion

        #region Properties
        /// <summary>
        /// Geef aan of een module ondersteund wordt
        /// </summary>
        public bool IsSupported { get; private set; }
        
        /// <summary>
        /// De precieze status van de module t.o.v. de geconfigureerde versie
        /// </summary>
        public ModuleVersionStatus ModuleStatus { get; private set; } 
        
        /// <summary>
        /// Eventuele boodschap indien de ondersteuning voor een module niet OK is
        /// </summary>
        public string Message { get; private set; }
        #endregion
    }
}
