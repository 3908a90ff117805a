namespace BRANODEX.SbrReportsClient.SbrReportsService {
    using System.Runtime.Serialization;
    using System;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="XBRLParameters", Namespace="http://schemas.datacontract.org/2004/07/SbrReportsService.PmSbrService")]
    [System.SerializableAttribute()]
    public partial class XBRLParameters : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        
        private System.ComponentModel.PropertyChangedEventHandler PropertyChanged1Field;
        
        private int aangifteperiodeFieldField;
        
        private System.DateTime aanleverDatumFieldField;
        
        private int bestemmendeBankFieldField;
        
        private string betalingskenmerkFieldField;
        
        private int categorieFieldField;
        
        private string fiscaalnummerbedrijfFieldField;
        
        private bool isControleplichtigFieldField;
        
        private string omschrijvingFieldField;
        
        private string omzetbelastingnummerbedrijfFieldField;
        
        private System.DateTime periodeeinddatumFieldField;
        
        private System.DateTime periodestartdatumFieldField;
        
        private string taalFieldField;
        
        private int tijdvakFieldField;
        
        private int uitvragendePartijFieldField;
        
        private int verslagjaarFieldField;
        
        public static explicit operator XBRLParameters(BRANODEX.SBR.XBRLParameters v)
        {
            return new XBRLParameters
            {
                aangifteperiodeField = v.Aangifteperiode,
                aanleverDatumField = v.AanleverDatum,
                categorieField = v.Categorie,
                fiscaalnummerbedrijfField = v.Fiscaalnummerbedrijf,
                omschrijvingField = v.Omschrijving,
                omzetbelastingnummerbedrijfField = v.Omzetbelastingnummerbedrijf,
                periodeeinddatumField = v.Periodeeinddatum,
                periodestartdatumField = v.Periodestartdatum,
                taalField = v.Taal,
                tijdvakField = v.Tijdvak,
                verslagjaarField = v.Verslagjaar,
                isControleplichtigField = v.IsControleplichtig,
                uitvragendePartijField = v.UitvragendePartij,
                bestemmendeBankField = v.BestemmendeBank
            };
        }
        
        public static implicit operator BRANODEX.SBR.XBRLParameters(XBRLParameters v)
        {
            return new BRANODEX.SBR.XBRLParameters
            {
                Aangifteperiode = v.aangifteperiodeField,
                AanleverDatum = v.aanleverDatumField,
                Categorie = v.categorieField,
                Fiscaalnummerbedrijf = v.fiscaalnummerbedrijfField,
                Omschrijving = v.omschrijvingField,
                Omzetbelastingnummerbedrijf = v.omzetbelastingnummerbedrijfField,
                Periodeeinddatum = v.periodeeinddatumField,
                Periodestartdatum = v.periodestartdatumField,
                Taal = v.taalField,
                Tijdvak = v.tijdvakField,
                Verslagjaar = v.verslagjaarField,
                IsControleplichtig = v.isControleplichtigField,
                UitvragendePartij = v.uitvragendePartijField,
                BestemmendeBank = v.bestemmendeBankField
            };
        }

        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(Name="PropertyChanged", IsRequired=true)]
        public System.ComponentModel.PropertyChangedEventHandler PropertyChanged1 {
            get {
                return this.PropertyChanged1Field;
            }
            set {
                if ((object.ReferenceEquals(this.PropertyChanged1Field, value) != true)) {
                    this.PropertyChanged1Field = value;
                    this.RaisePropertyChanged("PropertyChanged1");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public int aangifteperiodeField {
            get {
                return this.aangifteperiodeFieldField;
            }
            set {
                if ((this.aangifteperiodeFieldField.Equals(value) != true)) {
                    this.aangifteperiodeFieldField = value;
                    this.RaisePropertyChanged("aangifteperiodeField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public System.DateTime aanleverDatumField {
            get {
                return this.aanleverDatumFieldField;
            }
            set {
                if ((this.aanleverDatumFieldField.Equals(value) != true)) {
                    this.aanleverDatumFieldField = value;
                    this.RaisePropertyChanged("aanleverDatumField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public int bestemmendeBankField {
            get {
                return this.bestemmendeBankFieldField;
            }
            set {
                if ((this.bestemmendeBankFieldField.Equals(value) != true)) {
                    this.bestemmendeBankFieldField = value;
                    this.RaisePropertyChanged("bestemmendeBankField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public string betalingskenmerkField {
            get {
                return this.betalingskenmerkFieldField;
            }
            set {
                if ((object.ReferenceEquals(this.betalingskenmerkFieldField, value) != true)) {
                    this.betalingskenmerkFieldField = value;
                    this.RaisePropertyChanged("betalingskenmerkField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public int categorieField {
            get {
                return this.categorieFieldField;
            }
            set {
                if ((this.categorieFieldField.Equals(value) != true)) {
                    this.categorieFieldField = value;
                    this.RaisePropertyChanged("categorieField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public string fiscaalnummerbedrijfField {
            get {
                return this.fiscaalnummerbedrijfFieldField;
            }
            set {
                if ((object.ReferenceEquals(this.fiscaalnummerbedrijfFieldField, value) != true)) {
                    this.fiscaalnummerbedrijfFieldField = value;
                    this.RaisePropertyChanged("fiscaalnummerbedrijfField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public bool isControleplichtigField {
            get {
                return this.isControleplichtigFieldField;
            }
            set {
                if ((this.isControleplichtigFieldField.Equals(value) != true)) {
                    this.isControleplichtigFieldField = value;
                    this.RaisePropertyChanged("isControleplichtigField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public string omschrijvingField {
            get {
                return this.omschrijvingFieldField;
            }
            set {
                if ((object.ReferenceEquals(this.omschrijvingFieldField, value) != true)) {
                    this.omschrijvingFieldField = value;
                    this.RaisePropertyChanged("omschrijvingField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public string omzetbelastingnummerbedrijfField {
            get {
                return this.omzetbelastingnummerbedrijfFieldField;
            }
            set {
                if ((object.ReferenceEquals(this.omzetbelastingnummerbedrijfFieldField, value) != true)) {
                    this.omzetbelastingnummerbedrijfFieldField = value;
                    this.RaisePropertyChanged("omzetbelastingnummerbedrijfField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public System.DateTime periodeeinddatumField {
            get {
                return this.periodeeinddatumFieldField;
            }
            set {
                if ((this.periodeeinddatumFieldField.Equals(value) != true)) {
                    this.periodeeinddatumFieldField = value;
                    this.RaisePropertyChanged("periodeeinddatumField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public System.DateTime periodestartdatumField {
            get {
                return this.periodestartdatumFieldField;
            }
            set {
                if ((this.periodestartdatumFieldField.Equals(value) != true)) {
                    this.periodestartdatumFieldField = value;
                    this.RaisePropertyChanged("periodestartdatumField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public string taalField {
            get {
                return this.taalFieldField;
            }
            set {
                if ((object.ReferenceEquals(this.taalFieldField, value) != true)) {
                    this.taalFieldField = value;
                    this.RaisePropertyChanged("taalField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public int tijdvakField {
            get {
                return this.tijdvakFieldField;
            }
            set {
                if ((this.tijdvakFieldField.Equals(value) != true)) {
                    this.tijdvakFieldField = value;
                    this.RaisePropertyChanged("tijdvakField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public int uitvragendePartijField {
            get {
                return this.uitvragendePartijFieldField;
            }
            set {
                if ((this.uitvragendePartijFieldField.Equals(value) != true)) {
                    this.uitvragendePartijFieldField = value;
                    this.RaisePropertyChanged("uitvragendePartijField");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public int verslagjaarField {
            get {
                return this.verslagjaarFieldField;
            }
            set {
                if ((this.verslagjaarFieldField.Equals(value) != true)) {
                    this.verslagjaarFieldField = value;
                    this.RaisePropertyChanged("verslagjaarField");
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

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="PMAuthenticate", Namespace="http://schemas.datacontract.org/2004/07/SbrReportsService")]
    [System.SerializableAttribute()]
    public partial class PMAuthenticate : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string LicentieField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string PMAccessPasswordField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string EmailAdresField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string PasswordField;

        public static implicit operator PMAuthenticate(BRANODEX.SBR.PMAuthenticate v)
        {
            return new PMAuthenticate
            {
                Licentie = v.Licentie,
                PMAccessPassword = v.PMAccessPassword,
                EmailAdres = v.EmailAdres,
                Password = v.Password
            };
        }
        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string Licentie {
            get {
                return this.LicentieField;
            }
            set {
                if ((object.ReferenceEquals(this.LicentieField, value) != true)) {
                    this.LicentieField = value;
                    this.RaisePropertyChanged("Licentie");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string PMAccessPassword {
            get {
                return this.PMAccessPasswordField;
            }
            set {
                if ((object.ReferenceEquals(this.PMAccessPasswordField, value) != true)) {
                    this.PMAccessPasswordField = value;
                    this.RaisePropertyChanged("PMAccessPassword");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=2)]
        public string EmailAdres {
            get {
                return this.EmailAdresField;
            }
            set {
                if ((object.ReferenceEquals(this.EmailAdresField, value) != true)) {
                    this.EmailAdresField = value;
                    this.RaisePropertyChanged("EmailAdres");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=3)]
        public string Password {
            get {
                return this.PasswordField;
            }
            set {
                if ((object.ReferenceEquals(this.PasswordField, value) != true)) {
                    this.PasswordField = value;
                    this.RaisePropertyChanged("Password");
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
}
