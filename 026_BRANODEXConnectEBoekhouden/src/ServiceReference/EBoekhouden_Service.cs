namespace BRANODEX.Connect.EBoekhouden.ServiceReference {
    using System.Runtime.Serialization;
    using System;

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="cFactuurList", Namespace="http://www.e-boekhouden.nl/soap")]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultGetAdministraties))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cError))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ArrayOfCAdministratie))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cAdministratie))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cSaldoFilter))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultGetSaldo))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cFactuur))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ArrayOfCFactuurRegel))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cFactuurRegel))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultAddFactuur))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cFactuurFilter))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultGetFacturen))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ArrayOfCFactuurList))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cMutatie))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(enMutatieSoorten))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ArrayOfCMutatieRegel))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cMutatieRegel))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultAddMutatie))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cMutatieFilter))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultGetMutaties))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ArrayOfCMutatieList))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cMutatieList))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ArrayOfCMutatieListRegel))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cMutatieListRegel))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cGrootboekrekening))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultAddGrootboekrekening))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cGrootboekrekeningFilter))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultGetGrootboekrekeningen))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ArrayOfCGrootboekrekening))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cRelatie))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultAddRelatie))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cRelatieFilter))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultGetRelaties))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ArrayOfCRelatie))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(enOpenpostenSoort))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultGetOpenPosten))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ArrayOfCOpenPost))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cOpenPost))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultOpenSession))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultAutoLogin))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cKostenplaatsFilter))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultGetKostenplaatsen))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ArrayOfCKostenplaats))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cKostenplaats))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cArtikelFilter))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cResultGetArtikelen))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(ArrayOfCArtikel))]
    [System.Runtime.Serialization.KnownTypeAttribute(typeof(cArtikel))]
    public class cFactuurList : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string FactuurnummerField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private object RelatiecodeField;
        private System.DateTime DatumField;
        private long BetalingstermijnField;
        private double TotaalExclBTWField;
        private double TotaalBTWField;
        private double TotaalInclBTWField;
        private double TotaalOpenstaandField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string URLPDFBestandField;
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
        public object Relatiecode {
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

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=4)]
        public double TotaalExclBTW {
            get {
                return this.TotaalExclBTWField;
            }
            set {
                if ((this.TotaalExclBTWField.Equals(value) != true)) {
                    this.TotaalExclBTWField = value;
                    this.RaisePropertyChanged("TotaalExclBTW");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=5)]
        public double TotaalBTW {
            get {
                return this.TotaalBTWField;
            }
            set {
                if ((this.TotaalBTWField.Equals(value) != true)) {
                    this.TotaalBTWField = value;
                    this.RaisePropertyChanged("TotaalBTW");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=6)]
        public double TotaalInclBTW {
            get {
                return this.TotaalInclBTWField;
            }
            set {
                if ((this.TotaalInclBTWField.Equals(value) != true)) {
                    this.TotaalInclBTWField = value;
                    this.RaisePropertyChanged("TotaalInclBTW");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=7)]
        public double TotaalOpenstaand {
            get {
                return this.TotaalOpenstaandField;
            }
            set {
                if ((this.TotaalOpenstaandField.Equals(value) != true)) {
                    this.TotaalOpenstaandField = value;
                    this.RaisePropertyChanged("TotaalOpenstaand");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string URLPDFBestand {
            get {
                return this.URLPDFBestandField;
            }
            set {
                if ((object.ReferenceEquals(this.URLPDFBestandField, value) != true)) {
                    this.URLPDFBestandField = value;
                    this.RaisePropertyChanged("URLPDFBestand");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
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


    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="cMutatie", Namespace="http://www.e-boekhouden.nl/soap")]
    public class cMutatie : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        private long MutatieNrField;
        private enMutatieSoorten SoortField;
        private System.DateTime DatumField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string RekeningField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string RelatieCodeField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string FactuurnummerField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string BoekstukField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string OmschrijvingField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string BetalingstermijnField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string BetalingskenmerkField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string InExBTWField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private ArrayOfCMutatieRegel MutatieRegelsField;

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
        public long MutatieNr {
            get {
                return this.MutatieNrField;
            }
            set {
                if ((this.MutatieNrField.Equals(value) != true)) {
                    this.MutatieNrField = value;
                    this.RaisePropertyChanged("MutatieNr");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public enMutatieSoorten Soort {
            get {
                return this.SoortField;
            }
            set {
                if ((this.SoortField.Equals(value) != true)) {
                    this.SoortField = value;
                    this.RaisePropertyChanged("Soort");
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

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Rekening {
            get {
                return this.RekeningField;
            }
            set {
                if ((object.ReferenceEquals(this.RekeningField, value) != true)) {
                    this.RekeningField = value;
                    this.RaisePropertyChanged("Rekening");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string RelatieCode {
            get {
                return this.RelatieCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.RelatieCodeField, value) != true)) {
                    this.RelatieCodeField = value;
                    this.RaisePropertyChanged("RelatieCode");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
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

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string Boekstuk {
            get {
                return this.BoekstukField;
            }
            set {
                if ((object.ReferenceEquals(this.BoekstukField, value) != true)) {
                    this.BoekstukField = value;
                    this.RaisePropertyChanged("Boekstuk");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=7)]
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

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string Betalingstermijn {
            get {
                return this.BetalingstermijnField;
            }
            set {
                if ((object.ReferenceEquals(this.BetalingstermijnField, value) != true)) {
                    this.BetalingstermijnField = value;
                    this.RaisePropertyChanged("Betalingstermijn");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string Betalingskenmerk {
            get {
                return this.BetalingskenmerkField;
            }
            set {
                if ((object.ReferenceEquals(this.BetalingskenmerkField, value) != true)) {
                    this.BetalingskenmerkField = value;
                    this.RaisePropertyChanged("Betalingskenmerk");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=10)]
        public string InExBTW {
            get {
                return this.InExBTWField;
            }
            set {
                if ((object.ReferenceEquals(this.InExBTWField, value) != true)) {
                    this.InExBTWField = value;
                    this.RaisePropertyChanged("InExBTW");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=11)]
        public ArrayOfCMutatieRegel MutatieRegels {
            get {
                return this.MutatieRegelsField;
            }
            set {
                if ((object.ReferenceEquals(this.MutatieRegelsField, value) != true)) {
                    this.MutatieRegelsField = value;
                    this.RaisePropertyChanged("MutatieRegels");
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


    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.CollectionDataContractAttribute(Name="ArrayOfCMutatieRegel", Namespace="http://www.e-boekhouden.nl/soap", ItemName="cMutatieRegel")]
    public class ArrayOfCMutatieRegel : System.Collections.Generic.List<BRANODEX.Connect.EBoekhouden.ServiceReference.cMutatieRegel> {
    }


    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="cMutatieRegel", Namespace="http://www.e-boekhouden.nl/soap")]
    public class cMutatieRegel : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        private decimal BedragInvoerField;
        private decimal BedragExclBTWField;
        private decimal BedragBTWField;
        private decimal BedragInclBTWField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string BTWCodeField;
        private decimal BTWPercentageField;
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
        public decimal BedragInvoer {
            get {
                return this.BedragInvoerField;
            }
            set {
                if ((this.BedragInvoerField.Equals(value) != true)) {
                    this.BedragInvoerField = value;
                    this.RaisePropertyChanged("BedragInvoer");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=1)]
        public decimal BedragExclBTW {
            get {
                return this.BedragExclBTWField;
            }
            set {
                if ((this.BedragExclBTWField.Equals(value) != true)) {
                    this.BedragExclBTWField = value;
                    this.RaisePropertyChanged("BedragExclBTW");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=2)]
        public decimal BedragBTW {
            get {
                return this.BedragBTWField;
            }
            set {
                if ((this.BedragBTWField.Equals(value) != true)) {
                    this.BedragBTWField = value;
                    this.RaisePropertyChanged("BedragBTW");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=3)]
        public decimal BedragInclBTW {
            get {
                return this.BedragInclBTWField;
            }
            set {
                if ((this.BedragInclBTWField.Equals(value) != true)) {
                    this.BedragInclBTWField = value;
                    this.RaisePropertyChanged("BedragInclBTW");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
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

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=5)]
        public decimal BTWPercentage {
            get {
                return this.BTWPercentageField;
            }
            set {
                if ((this.BTWPercentageField.Equals(value) != true)) {
                    this.BTWPercentageField = value;
                    this.RaisePropertyChanged("BTWPercentage");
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


    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="cResultAddMutatie", Namespace="http://www.e-boekhouden.nl/soap")]
    public class cResultAddMutatie : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private BRANODEX.Connect.EBoekhouden.ServiceReference.cError ErrorMsgField;
        private long MutatienummerField;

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

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public long Mutatienummer {
            get {
                return this.MutatienummerField;
            }
            set {
                if ((this.MutatienummerField.Equals(value) != true)) {
                    this.MutatienummerField = value;
                    this.RaisePropertyChanged("Mutatienummer");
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


    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="cMutatieFilter", Namespace="http://www.e-boekhouden.nl/soap")]
    public class cMutatieFilter : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        private long MutatieNrField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private long MutatieNrVanField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private long MutatieNrTmField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string FactuurnummerField;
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

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public long MutatieNr {
            get {
                return this.MutatieNrField;
            }
            set {
                if ((this.MutatieNrField.Equals(value) != true)) {
                    this.MutatieNrField = value;
                    this.RaisePropertyChanged("MutatieNr");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public long MutatieNrVan {
            get {
                return this.MutatieNrVanField;
            }
            set {
                if ((this.MutatieNrVanField.Equals(value) != true)) {
                    this.MutatieNrVanField = value;
                    this.RaisePropertyChanged("MutatieNrVan");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(Order=2)]
        public long MutatieNrTm {
            get {
                return this.MutatieNrTmField;
            }
            set {
                if ((this.MutatieNrTmField.Equals(value) != true)) {
                    this.MutatieNrTmField = value;
                    this.RaisePropertyChanged("MutatieNrTm");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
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

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=4)]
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

        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, Order=5)]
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


    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="cResultGetMutaties", Namespace="http://www.e-boekhouden.nl/soap")]
    public class cResultGetMutaties : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private BRANODEX.Connect.EBoekhouden.ServiceReference.cError ErrorMsgField;
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private BRANODEX.Connect.EBoekhouden.ServiceReference.ArrayOfCMutatieList MutatiesField;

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
        public BRANODEX.Connect.EBoekhouden.ServiceReference.ArrayOfCMutatieList Mutaties {
            get {
                return this.MutatiesField;
            }
            set {
                if ((object.ReferenceEquals(this.MutatiesField, value) != true)) {
                    this.MutatiesField = value;
                    this.RaisePropertyChanged("Mutaties");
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


    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.CollectionDataContractAttribute(Name="ArrayOfCMutatieList", Namespace="http://www.e-boekhouden.nl/soap", ItemName="cMutatieList")]
    public class ArrayOfCMutatieList : System.Collections.Generic.List<BRANODEX.Connect.EBoekhouden.ServiceReference.cMutatieList> {
    }
}
