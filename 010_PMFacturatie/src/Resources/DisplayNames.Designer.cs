namespace PM_Facturatie.Resources {
    /// <summary>
    ///   Strongly-typed and parameterized string resources.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    public class DisplayNames {
        
        private static global::System.Resources.ResourceManager        resourceMan = null;
        
        private static global::System.Globalization.CultureInfo        resourceCulture = null;
        
        internal DisplayNames() {
        }

        /// <summary>
        ///   Returns the cached ResourceManager instance used by this class.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("PM_Facturatie.Resources.DisplayNames", typeof(DisplayNames).Assembly);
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
        public static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to Create account.
        /// </summary>
        public static string CreatePaymentProviderAccount {
            get {
                return ResourceManager.GetString("CreatePaymentProviderAccount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Edit account.
        /// </summary>
        public static string EditPaymentProviderAccount {
            get {
                return ResourceManager.GetString("EditPaymentProviderAccount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Einddatum factuurafspraak.
        /// </summary>
        public static string EinddatumFactuurafspraak {
            get {
                return ResourceManager.GetString("EinddatumFactuurafspraak", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Einddatum factuurafspraken.
        /// </summary>
        public static string EinddatumFactuurafspraken {
            get {
                return ResourceManager.GetString("EinddatumFactuurafspraken", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Einddatum periodieke facturen.
        /// </summary>
        public static string EinddatumPeriodiekeFacturen {
            get {
                return ResourceManager.GetString("EinddatumPeriodiekeFacturen", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Factuurafspraaknaam.
        /// </summary>
        public static string Factuurafspraaknaam {
            get {
                return ResourceManager.GetString("Factuurafspraaknaam", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Jaarcode.
        /// </summary>
        public static string Jaarcode {
            get {
                return ResourceManager.GetString("Jaarcode", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Manage payment providers.
        /// </summary>
        public static string ManagePaymentProviders {
            get {
                return ResourceManager.GetString("ManagePaymentProviders", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Selecteer een andere entiteit om te selecteren..
        /// </summary>
        public static string SelectEntiteitPaymentProviderAccount {
            get {
                return ResourceManager.GetString("SelectEntiteitPaymentProviderAccount", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Startdatum facturatie.
        /// </summary>
        public static string StartdatumFacturatie {
            get {
                return ResourceManager.GetString("StartdatumFacturatie", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Startdatum factuurafspraken.
        /// </summary>
        public static string StartdatumFactuurafspraken {
            get {
                return ResourceManager.GetString("StartdatumFactuurafspraken", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized string similar to Startdatum periodieke facturen.
        /// </summary>
        public static string StartdatumPeriodiekeFacturen {
            get {
                return ResourceManager.GetString("StartdatumPeriodiekeFacturen", resourceCulture);
            }
        }
    }
}
