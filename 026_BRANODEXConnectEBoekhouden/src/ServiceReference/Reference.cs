namespace BRANODEX.Connect.EBoekhouden.ServiceReference {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="cFactuur", Namespace="http://www.e-boekhouden.nl/soap")]
    [System.SerializableAttribute()]
    public class cFactuur : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        [System.NonSerialized()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string FactuurnummerField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string RelatiecodeField;

        private System.DateTime DatumField;

        private long BetalingstermijnField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string FactuursjabloonField;

        private bool PerEmailVerzendenField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string EmailOnderwerpField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string EmailBerichtField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string EmailVanAdresField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string EmailVanNaamField;

        private bool AutomatischeIncassoField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IncassoIBANField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IncassoMachtigingSoortField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IncassoMachtigingIDField;

        private System.DateTime IncassoMachtigingDatumOndertekeningField;

        private bool IncassoMachtigingFirstField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IncassoRekeningNummerField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IncassoTnvField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IncassoPlaatsField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IncassoOmschrijvingRegel1Field;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IncassoOmschrijvingRegel2Field;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IncassoOmschrijvingRegel3Field;

        private bool InBoekhoudingPlaatsenField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string BoekhoudmutatieOmschrijvingField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private ArrayOfCFactuurRegel RegelsField;

        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public string Factuurnummer {
            get {
                return this.FactuurnummerField;
            }
            set {
                if ((object.ReferenceEquals(this.FactuurnummerField, value) != true)) {
                    this.FactuurnummerField = value;
                    this.RaisePropertyChanged("Factuurnummer");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public string Relatiecode {
            get {
                return this.RelatiecodeField;
            }
            set {
                if ((object.ReferenceEquals(this.RelatiecodeField, value) != true)) {
                    this.RelatiecodeField = value;
                    this.RaisePropertyChanged("Relatiecode");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=2)]
        public System.DateTime Datum {
            get {
                return this.DatumField;
            }
            set {
                if ((this.DatumField.Equals(value) != true)) {
                    this.DatumField = value;
                    this.RaisePropertyChanged("Datum");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=3)]
        public long Betalingstermijn {
            get {
                return this.BetalingstermijnField;
            }
            set {
                if ((this.BetalingstermijnField.Equals(value) != true)) {
                    this.BetalingstermijnField = value;
                    this.RaisePropertyChanged("Betalingstermijn");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string Factuursjabloon {
            get {
                return this.FactuursjabloonField;
            }
            set {
                if ((object.ReferenceEquals(this.FactuursjabloonField, value) != true)) {
                    this.FactuursjabloonField = value;
                    this.RaisePropertyChanged("Factuursjabloon");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=5)]
        public bool PerEmailVerzenden {
            get {
                return this.PerEmailVerzendenField;
            }
            set {
                if ((this.PerEmailVerzendenField.Equals(value) != true)) {
                    this.PerEmailVerzendenField = value;
                    this.RaisePropertyChanged("PerEmailVerzenden");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string EmailOnderwerp {
            get {
                return this.EmailOnderwerpField;
            }
            set {
                if ((object.ReferenceEquals(this.EmailOnderwerpField, value) != true)) {
                    this.EmailOnderwerpField = value;
                    this.RaisePropertyChanged("EmailOnderwerp");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
        public string EmailBericht {
            get {
                return this.EmailBerichtField;
            }
            set {
                if ((object.ReferenceEquals(this.EmailBerichtField, value) != true)) {
                    this.EmailBerichtField = value;
                    this.RaisePropertyChanged("EmailBericht");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string EmailVanAdres {
            get {
                return this.EmailVanAdresField;
            }
            set {
                if ((object.ReferenceEquals(this.EmailVanAdresField, value) != true)) {
                    this.EmailVanAdresField = value;
                    this.RaisePropertyChanged("EmailVanAdres");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string EmailVanNaam {
            get {
                return this.EmailVanNaamField;
            }
            set {
                if ((object.ReferenceEquals(this.EmailVanNaamField, value) != true)) {
                    this.EmailVanNaamField = value;
                    this.RaisePropertyChanged("EmailVanNaam");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=10)]
        public bool AutomatischeIncasso {
            get {
                return this.AutomatischeIncassoField;
            }
            set {
                if ((this.AutomatischeIncassoField.Equals(value) != true)) {
                    this.AutomatischeIncassoField = value;
                    this.RaisePropertyChanged("AutomatischeIncasso");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public string IncassoIBAN {
            get {
                return this.IncassoIBANField;
            }
            set {
                if ((object.ReferenceEquals(this.IncassoIBANField, value) != true)) {
                    this.IncassoIBANField = value;
                    this.RaisePropertyChanged("IncassoIBAN");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=12)]
        public string IncassoMachtigingSoort {
            get {
                return this.IncassoMachtigingSoortField;
            }
            set {
                if ((object.ReferenceEquals(this.IncassoMachtigingSoortField, value) != true)) {
                    this.IncassoMachtigingSoortField = value;
                    this.RaisePropertyChanged("IncassoMachtigingSoort");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=13)]
        public string IncassoMachtigingID {
            get {
                return this.IncassoMachtigingIDField;
            }
            set {
                if ((object.ReferenceEquals(this.IncassoMachtigingIDField, value) != true)) {
                    this.IncassoMachtigingIDField = value;
                    this.RaisePropertyChanged("IncassoMachtigingID");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=14)]
        public System.DateTime IncassoMachtigingDatumOndertekening {
            get {
                return this.IncassoMachtigingDatumOndertekeningField;
            }
            set {
                if ((this.IncassoMachtigingDatumOndertekeningField.Equals(value) != true)) {
                    this.IncassoMachtigingDatumOndertekeningField = value;
                    this.RaisePropertyChanged("IncassoMachtigingDatumOndertekening");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=15)]
        public bool IncassoMachtigingFirst {
            get {
                return this.IncassoMachtigingFirstField;
            }
            set {
                if ((this.IncassoMachtigingFirstField.Equals(value) != true)) {
                    this.IncassoMachtigingFirstField = value;
                    this.RaisePropertyChanged("IncassoMachtigingFirst");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=16)]
        public string IncassoRekeningNummer {
            get {
                return this.IncassoRekeningNummerField;
            }
            set {
                if ((object.ReferenceEquals(this.IncassoRekeningNummerField, value) != true)) {
                    this.IncassoRekeningNummerField = value;
                    this.RaisePropertyChanged("IncassoRekeningNummer");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=17)]
        public string IncassoTnv {
            get {
                return this.IncassoTnvField;
            }
            set {
                if ((object.ReferenceEquals(this.IncassoTnvField, value) != true)) {
                    this.IncassoTnvField = value;
                    this.RaisePropertyChanged("IncassoTnv");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=18)]
        public string IncassoPlaats {
            get {
                return this.IncassoPlaatsField;
            }
            set {
                if ((object.ReferenceEquals(this.IncassoPlaatsField, value) != true)) {
                    this.IncassoPlaatsField = value;
                    this.RaisePropertyChanged("IncassoPlaats");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=19)]
        public string IncassoOmschrijvingRegel1 {
            get {
                return this.IncassoOmschrijvingRegel1Field;
            }
            set {
                if ((object.ReferenceEquals(this.IncassoOmschrijvingRegel1Field, value) != true)) {
                    this.IncassoOmschrijvingRegel1Field = value;
                    this.RaisePropertyChanged("IncassoOmschrijvingRegel1");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=20)]
        public string IncassoOmschrijvingRegel2 {
            get {
                return this.IncassoOmschrijvingRegel2Field;
            }
            set {
                if ((object.ReferenceEquals(this.IncassoOmschrijvingRegel2Field, value) != true)) {
                    this.IncassoOmschrijvingRegel2Field = value;
                    this.RaisePropertyChanged("IncassoOmschrijvingRegel2");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=21)]
        public string IncassoOmschrijvingRegel3 {
            get {
                return this.IncassoOmschrijvingRegel3Field;
            }
            set {
                if ((object.ReferenceEquals(this.IncassoOmschrijvingRegel3Field, value) != true)) {
                    this.IncassoOmschrijvingRegel3Field = value;
                    this.RaisePropertyChanged("IncassoOmschrijvingRegel3");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=22)]
        public bool InBoekhoudingPlaatsen {
            get {
                return this.InBoekhoudingPlaatsenField;
            }
            set {
                if ((this.InBoekhoudingPlaatsenField.Equals(value) != true)) {
                    this.InBoekhoudingPlaatsenField = value;
                    this.RaisePropertyChanged("InBoekhoudingPlaatsen");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=23)]
        public string BoekhoudmutatieOmschrijving {
            get {
                return this.BoekhoudmutatieOmschrijvingField;
            }
            set {
                if ((object.ReferenceEquals(this.BoekhoudmutatieOmschrijvingField, value) != true)) {
                    this.BoekhoudmutatieOmschrijvingField = value;
                    this.RaisePropertyChanged("BoekhoudmutatieOmschrijving");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=24)]
        public ArrayOfCFactuurRegel Regels {
            get {
                return this.RegelsField;
            }
            set {
                if ((object.ReferenceEquals(this.RegelsField, value) != true)) {
                    this.RegelsField = value;
                    this.RaisePropertyChanged("Regels");
                }
            }
        }

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.CollectionDataContractAttribute(Name="ArrayOfCFactuurRegel", Namespace="http://www.e-boekhouden.nl/soap", ItemName="cFactuurRegel")]
    [System.SerializableAttribute()]
    public class ArrayOfCFactuurRegel : System.Collections.Generic.List<BRANODEX.Connect.EBoekhouden.ServiceReference.cFactuurRegel> {
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="cFactuurRegel", Namespace="http://www.e-boekhouden.nl/soap")]
    [System.SerializableAttribute()]
    public class cFactuurRegel : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        [System.NonSerialized()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        private double AantalField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string EenheidField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CodeField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string OmschrijvingField;

        private double PrijsPerEenheidField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string BTWCodeField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string TegenrekeningCodeField;

        private long KostenplaatsIDField;

        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public double Aantal {
            get {
                return this.AantalField;
            }
            set {
                if ((this.AantalField.Equals(value) != true)) {
                    this.AantalField = value;
                    this.RaisePropertyChanged("Aantal");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public string Eenheid {
            get {
                return this.EenheidField;
            }
            set {
                if ((object.ReferenceEquals(this.EenheidField, value) != true)) {
                    this.EenheidField = value;
                    this.RaisePropertyChanged("Eenheid");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string Code {
            get {
                return this.CodeField;
            }
            set {
                if ((object.ReferenceEquals(this.CodeField, value) != true)) {
                    this.CodeField = value;
                    this.RaisePropertyChanged("Code");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Omschrijving {
            get {
                return this.OmschrijvingField;
            }
            set {
                if ((object.ReferenceEquals(this.OmschrijvingField, value) != true)) {
                    this.OmschrijvingField = value;
                    this.RaisePropertyChanged("Omschrijving");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=4)]
        public double PrijsPerEenheid {
            get {
                return this.PrijsPerEenheidField;
            }
            set {
                if ((this.PrijsPerEenheidField.Equals(value) != true)) {
                    this.PrijsPerEenheidField = value;
                    this.RaisePropertyChanged("PrijsPerEenheid");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string BTWCode {
            get {
                return this.BTWCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.BTWCodeField, value) != true)) {
                    this.BTWCodeField = value;
                    this.RaisePropertyChanged("BTWCode");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string TegenrekeningCode {
            get {
                return this.TegenrekeningCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.TegenrekeningCodeField, value) != true)) {
                    this.TegenrekeningCodeField = value;
                    this.RaisePropertyChanged("TegenrekeningCode");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=7)]
        public long KostenplaatsID {
            get {
                return this.KostenplaatsIDField;
            }
            set {
                if ((this.KostenplaatsIDField.Equals(value) != true)) {
                    this.KostenplaatsIDField = value;
                    this.RaisePropertyChanged("KostenplaatsID");
                }
            }
        }

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="cResultAddFactuur", Namespace="http://www.e-boekhouden.nl/soap")]
    [System.SerializableAttribute()]
    public class cResultAddFactuur : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        [System.NonSerialized()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private BRANODEX.Connect.EBoekhouden.ServiceReference.cError ErrorMsgField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string FactuurnummerField;

        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public BRANODEX.Connect.EBoekhouden.ServiceReference.cError ErrorMsg {
            get {
                return this.ErrorMsgField;
            }
            set {
                if ((object.ReferenceEquals(this.ErrorMsgField, value) != true)) {
                    this.ErrorMsgField = value;
                    this.RaisePropertyChanged("ErrorMsg");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public string Factuurnummer {
            get {
                return this.FactuurnummerField;
            }
            set {
                if ((object.ReferenceEquals(this.FactuurnummerField, value) != true)) {
                    this.FactuurnummerField = value;
                    this.RaisePropertyChanged("Factuurnummer");
                }
            }
        }

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="cFactuurFilter", Namespace="http://www.e-boekhouden.nl/soap")]
    [System.SerializableAttribute()]
    public class cFactuurFilter : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        [System.NonSerialized()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string FactuurnummerField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string RelatiecodeField;

        private System.DateTime DatumVanField;

        private System.DateTime DatumTmField;

        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public string Factuurnummer {
            get {
                return this.FactuurnummerField;
            }
            set {
                if ((object.ReferenceEquals(this.FactuurnummerField, value) != true)) {
                    this.FactuurnummerField = value;
                    this.RaisePropertyChanged("Factuurnummer");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public string Relatiecode {
            get {
                return this.RelatiecodeField;
            }
            set {
                if ((object.ReferenceEquals(this.RelatiecodeField, value) != true)) {
                    this.RelatiecodeField = value;
                    this.RaisePropertyChanged("Relatiecode");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=2)]
        public System.DateTime DatumVan {
            get {
                return this.DatumVanField;
            }
            set {
                if ((this.DatumVanField.Equals(value) != true)) {
                    this.DatumVanField = value;
                    this.RaisePropertyChanged("DatumVan");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=3)]
        public System.DateTime DatumTm {
            get {
                return this.DatumTmField;
            }
            set {
                if ((this.DatumTmField.Equals(value) != true)) {
                    this.DatumTmField = value;
                    this.RaisePropertyChanged("DatumTm");
                }
            }
        }

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="cResultGetFacturen", Namespace="http://www.e-boekhouden.nl/soap")]
    [System.SerializableAttribute()]
    public class cResultGetFacturen : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        [System.NonSerialized()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private BRANODEX.Connect.EBoekhouden.ServiceReference.cError ErrorMsgField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private ArrayOfCFactuurList FacturenField;

        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public BRANODEX.Connect.EBoekhouden.ServiceReference.cError ErrorMsg {
            get {
                return this.ErrorMsgField;
            }
            set {
                if ((object.ReferenceEquals(this.ErrorMsgField, value) != true)) {
                    this.ErrorMsgField = value;
                    this.RaisePropertyChanged("ErrorMsg");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false)]
        public ArrayOfCFactuurList Facturen {
            get {
                return this.FacturenField;
            }
            set {
                if ((object.ReferenceEquals(this.FacturenField, value) != true)) {
                    this.FacturenField = value;
                    this.RaisePropertyChanged("Facturen");
                }
            }
        }

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.CollectionDataContractAttribute(Name="ArrayOfCFactuurList", Namespace="http://www.e-boekhouden.nl/soap", ItemName="cFactuurList")]
    [System.SerializableAttribute()]
    public class ArrayOfCFactuurList : System.Collections.Generic.List<BRANODEX.Connect.EBoekhouden.ServiceReference.cFactuurList> {
    }
}
