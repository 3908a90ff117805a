namespace PM_Facturatie.Resources {
    /// <summary>
    ///   Strongly-typed and parameterized string resources.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class ErrorMessages {
        
        private static global::System.Resources.ResourceManager        resourceMan = null;
        
        private static global::System.Globalization.CultureInfo        resourceCulture = null;
        
        internal ErrorMessages() {
        }

        /// <summary>
        ///   Returns the cached ResourceManager instance used by this class.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("PM_Facturatie.Resources.ErrorMessages", typeof(ErrorMessages).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   Overrides the current thread's CurrentUICulture property for all
        ///   resource lookups using this strongly typed resource class.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to De factuur heeft al een actuele payment link..
        /// </summary>
        internal static string AlreadyHasPaymentLinks {
            get {
                return ResourceManager.GetString("AlreadyHasPaymentLinks", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to Dit veld is verplicht..
        /// </summary>
        internal static string ArgumentNullOrEmpty {
            get {
                return ResourceManager.GetString("ArgumentNullOrEmpty", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Het bestand van de bijlage kon niet gevonden worden: &apos;{0}&apos;..
        /// </summary>
        internal static string AttachmentFileNotFound {
            get {
                return ResourceManager.GetString("AttachmentFileNotFound", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Einddatum mag niet voor de periode van het vervolgfactuuruitstuur liggen. De standaardeinddatum volgt op {0:d} (startdatum + {1:d} dagen)..
        /// </summary>
        internal static string CompareToMinimaleEinddatumValue {
            get {
                return ResourceManager.GetString("CompareToMinimaleEinddatumValue", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Het factuurdossier kon niet gevonden worden in de naam van der map: &apos;{0}&apos;..
        /// </summary>
        internal static string FactuurdossierDirectoryNotFound {
            get {
                return ResourceManager.GetString("FactuurdossierDirectoryNotFound", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to De factuur is niet gekoppeld aan een entiteit..
        /// </summary>
        internal static string FactuurEntiteitMissing {
            get {
                return ResourceManager.GetString("FactuurEntiteitMissing", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Het factuurbestand kon niet gevonden worden: &apos;{0}&apos;..
        /// </summary>
        internal static string FactuurFileNotFound {
            get {
                return ResourceManager.GetString("FactuurFileNotFound", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to Er is geen factuurspecificatie aanwezig om te versturen..
        /// </summary>
        internal static string FactuurHeeftGeenSpecificatie {
            get {
                return ResourceManager.GetString("FactuurHeeftGeenSpecificatie", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to De factuur heeft geen UBL..
        /// </summary>
        internal static string FactuurHeeftGeenUbl {
            get {
                return ResourceManager.GetString("FactuurHeeftGeenUbl", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to De factuur is niet gekoppeld aan een klant..
        /// </summary>
        internal static string FactuurKlantMissing {
            get {
                return ResourceManager.GetString("FactuurKlantMissing", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to De factuur “{0}” is nog niet definitief.\n\nDefinitieve facturen kunnen als UBL-factuur en eventueel als PDF worden gedownload via het pakket &apos;Pm facturatie&apos;..
        /// </summary>
        internal static string FactuurNietDefinitief {
            get {
                return ResourceManager.GetString("FactuurNietDefinitief", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to De factuur is niet gekoppeld aan een relatie..
        /// </summary>
        internal static string FactuurRelatieMissing {
            get {
                return ResourceManager.GetString("FactuurRelatieMissing", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Het bestand van het factuursjabloon kon niet gevonden worden: &apos;{0}&apos;..
        /// </summary>
        internal static string FactuursjabloonFileNotFound {
            get {
                return ResourceManager.GetString("FactuursjabloonFileNotFound", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Het bestand van de factuurspecificatie kon niet gevonden worden: &apos;{0}&apos;..
        /// </summary>
        internal static string SpecificationFileNotFound {
            get {
                return ResourceManager.GetString("SpecificationFileNotFound", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Er is geen factuurspecificatie beschikbaar: &apos;{0}&apos;..
        /// </summary>
        internal static string SpecificationMissing {
            get {
                return ResourceManager.GetString("SpecificationMissing", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Het UBL-bestand kon niet gevonden worden: &apos;{0}&apos;..
        /// </summary>
        internal static string UblFileNotFound {
            get {
                return ResourceManager.GetString("UblFileNotFound", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to De factuur bevat geen UBL..
        /// </summary>
        internal static string UblMissing {
            get {
                return ResourceManager.GetString("UblMissing", resourceCulture);
            }
        }
    }
}
