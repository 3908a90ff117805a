namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ResponseFiatteer : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private bool foutOpgetredenField;
		
		private bool fiatteringAfgerondField;
		
		private bool aanleveringVerzondenField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public bool FoutOpgetreden {
			get {
				return this.foutOpgetredenField;
			}
			set {
				this.foutOpgetredenField = value;
				this.RaisePropertyChanged("FoutOpgetreden");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public bool FiatteringAfgerond {
			get {
				return this.fiatteringAfgerondField;
			}
			set {
				this.fiatteringAfgerondField = value;
				this.RaisePropertyChanged("FiatteringAfgerond");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public bool AanleveringVerzonden {
			get {
				return this.aanleveringVerzondenField;
			}
			set {
				this.aanleveringVerzondenField = value;
				this.RaisePropertyChanged("AanleveringVerzonden");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class KlantCredentials : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private string kvKNummerIntermediairField;
		
		private string kvKNummerKlantField;
		
		private string eMailField;
		
		private string passwordField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public string KvKNummerIntermediair {
			get {
				return this.kvKNummerIntermediairField;
			}
			set {
				this.kvKNummerIntermediairField = value;
				this.RaisePropertyChanged("KvKNummerIntermediair");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public string KvKNummerKlant {
			get {
				return this.kvKNummerKlantField;
			}
			set {
				this.kvKNummerKlantField = value;
				this.RaisePropertyChanged("KvKNummerKlant");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string EMail {
			get {
				return this.eMailField;
			}
			set {
				this.eMailField = value;
				this.RaisePropertyChanged("EMail");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3)]
		public string Password {
			get {
				return this.passwordField;
			}
			set {
				this.passwordField = value;
				this.RaisePropertyChanged("Password");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ResponseCheckPasswordReset : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private bool validResetRequestField;
		
		private System.DateTime newPasswordField;
		
		private string iPAdresAanvraagField;
		
		private System.DateTime datumAanvraagField;
		
		private string foutmeldingField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public bool ValidResetRequest {
			get {
				return this.validResetRequestField;
			}
			set {
				this.validResetRequestField = value;
				this.RaisePropertyChanged("ValidResetRequest");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public System.DateTime NewPassword {
			get {
				return this.newPasswordField;
			}
			set {
				this.newPasswordField = value;
				this.RaisePropertyChanged("NewPassword");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string IPAdresAanvraag {
			get {
				return this.iPAdresAanvraagField;
			}
			set {
				this.iPAdresAanvraagField = value;
				this.RaisePropertyChanged("IPAdresAanvraag");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3)]
		public System.DateTime DatumAanvraag {
			get {
				return this.datumAanvraagField;
			}
			set {
				this.datumAanvraagField = value;
				this.RaisePropertyChanged("DatumAanvraag");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4)]
		public string Foutmelding {
			get {
				return this.foutmeldingField;
			}
			set {
				this.foutmeldingField = value;
				this.RaisePropertyChanged("Foutmelding");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServiceIntermediair : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private string licentieNummerField;
		
		private string bedrijfsNummerField;
		
		private System.DateTime aangemaaktOpField;
		
		private System.Nullable<System.DateTime> gewijzigdOpField;
		
		private string redenWijzigingField;
		
		private System.Nullable<System.DateTime> vervallenOpField;
		
		private string redenVervallenField;
		
		private System.Nullable<bool> disclaimerAkkoordField;
		
		private System.Nullable<int> akkoordDoorField;
		
		private System.Nullable<bool> fiatKlantField;
		
		private System.Nullable<bool> fiatIntermediairField;
		
		private System.Nullable<bool> fiatGelijkTijdigField;
		
		private System.Nullable<int> fiatHerinneringNaarKlantVanafDagField;
		
		private System.Nullable<int> fiatHerinneringNaarIntermediairVanafDagField;
		
		private System.Nullable<bool> fiatUsePmSettingsField;
		
		private System.Nullable<bool> fiatUitschakelenVoorAlleKlantenField;
		
		private System.Nullable<bool> verzendNaarDeloitteInschakelenField;
		
		private System.Nullable<System.DateTime> laatsteControleOpNieuweBerichtenBijBIVField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public string LicentieNummer {
			get {
				return this.licentieNummerField;
			}
			set {
				this.licentieNummerField = value;
				this.RaisePropertyChanged("LicentieNummer");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public string BedrijfsNummer {
			get {
				return this.bedrijfsNummerField;
			}
			set {
				this.bedrijfsNummerField = value;
				this.RaisePropertyChanged("BedrijfsNummer");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public System.DateTime AangemaaktOp {
			get {
				return this.aangemaaktOpField;
			}
			set {
				this.aangemaaktOpField = value;
				this.RaisePropertyChanged("AangemaaktOp");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=3)]
		public System.Nullable<System.DateTime> GewijzigdOp {
			get {
				return this.gewijzigdOpField;
			}
			set {
				this.gewijzigdOpField = value;
				this.RaisePropertyChanged("GewijzigdOp");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4)]
		public string RedenWijziging {
			get {
				return this.redenWijzigingField;
			}
			set {
				this.redenWijzigingField = value;
				this.RaisePropertyChanged("RedenWijziging");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=5)]
		public System.Nullable<System.DateTime> VervallenOp {
			get {
				return this.vervallenOpField;
			}
			set {
				this.vervallenOpField = value;
				this.RaisePropertyChanged("VervallenOp");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=6)]
		public string RedenVervallen {
			get {
				return this.redenVervallenField;
			}
			set {
				this.redenVervallenField = value;
				this.RaisePropertyChanged("RedenVervallen");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=7)]
		public System.Nullable<bool> DisclaimerAkkoord {
			get {
				return this.disclaimerAkkoordField;
			}
			set {
				this.disclaimerAkkoordField = value;
				this.RaisePropertyChanged("DisclaimerAkkoord");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=8)]
		public System.Nullable<int> AkkoordDoor {
			get {
				return this.akkoordDoorField;
			}
			set {
				this.akkoordDoorField = value;
				this.RaisePropertyChanged("AkkoordDoor");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=9)]
		public System.Nullable<bool> FiatKlant {
			get {
				return this.fiatKlantField;
			}
			set {
				this.fiatKlantField = value;
				this.RaisePropertyChanged("FiatKlant");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=10)]
		public System.Nullable<bool> FiatIntermediair {
			get {
				return this.fiatIntermediairField;
			}
			set {
				this.fiatIntermediairField = value;
				this.RaisePropertyChanged("FiatIntermediair");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=11)]
		public System.Nullable<bool> FiatGelijkTijdig {
			get {
				return this.fiatGelijkTijdigField;
			}
			set {
				this.fiatGelijkTijdigField = value;
				this.RaisePropertyChanged("FiatGelijkTijdig");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=12)]
		public System.Nullable<int> FiatHerinneringNaarKlantVanafDag {
			get {
				return this.fiatHerinneringNaarKlantVanafDagField;
			}
			set {
				this.fiatHerinneringNaarKlantVanafDagField = value;
				this.RaisePropertyChanged("FiatHerinneringNaarKlantVanafDag");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=13)]
		public System.Nullable<int> FiatHerinneringNaarIntermediairVanafDag {
			get {
				return this.fiatHerinneringNaarIntermediairVanafDagField;
			}
			set {
				this.fiatHerinneringNaarIntermediairVanafDagField = value;
				this.RaisePropertyChanged("FiatHerinneringNaarIntermediairVanafDag");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=14)]
		public System.Nullable<bool> FiatUsePmSettings {
			get {
				return this.fiatUsePmSettingsField;
			}
			set {
				this.fiatUsePmSettingsField = value;
				this.RaisePropertyChanged("FiatUsePmSettings");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=15)]
		public System.Nullable<bool> FiatUitschakelenVoorAlleKlanten {
			get {
				return this.fiatUitschakelenVoorAlleKlantenField;
			}
			set {
				this.fiatUitschakelenVoorAlleKlantenField = value;
				this.RaisePropertyChanged("FiatUitschakelenVoorAlleKlanten");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=16)]
		public System.Nullable<bool> VerzendNaarDeloitteInschakelen {
			get {
				return this.verzendNaarDeloitteInschakelenField;
			}
			set {
				this.verzendNaarDeloitteInschakelenField = value;
				this.RaisePropertyChanged("VerzendNaarDeloitteInschakelen");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=17)]
		public System.Nullable<System.DateTime> LaatsteControleOpNieuweBerichtenBijBIV {
			get {
				return this.laatsteControleOpNieuweBerichtenBijBIVField;
			}
			set {
				this.laatsteControleOpNieuweBerichtenBijBIVField = value;
				this.RaisePropertyChanged("LaatsteControleOpNieuweBerichtenBijBIV");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ResponseResetAanvraag : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private bool resetStartedField;
		
		private System.DateTime datumRegistratieField;
		
		private string foutmeldingField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public bool ResetStarted {
			get {
				return this.resetStartedField;
			}
			set {
				this.resetStartedField = value;
				this.RaisePropertyChanged("ResetStarted");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public System.DateTime DatumRegistratie {
			get {
				return this.datumRegistratieField;
			}
			set {
				this.datumRegistratieField = value;
				this.RaisePropertyChanged("DatumRegistratie");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string Foutmelding {
			get {
				return this.foutmeldingField;
			}
			set {
				this.foutmeldingField = value;
				this.RaisePropertyChanged("Foutmelding");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServiceCertificaat : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private string wachtWoordField;
		
		private string idBelanghebbendeField;
		
		private string naamField;
		
		private string berichtSoortField;
		
		private bool isDefaultField;
		
		private bool cancelledField;
		
		private string licentieNummerField;
		
		private byte[] certificateField;
		
		private byte[] tokenField;
		
		private string caIssuerField;
		
		private string serienummerField;
		
		private string subjectField;
		
		private System.DateTime notBeforeField;
		
		private System.DateTime notAfterField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public string WachtWoord {
			get {
				return this.wachtWoordField;
			}
			set {
				this.wachtWoordField = value;
				this.RaisePropertyChanged("WachtWoord");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public string IdBelanghebbende {
			get {
				return this.idBelanghebbendeField;
			}
			set {
				this.idBelanghebbendeField = value;
				this.RaisePropertyChanged("IdBelanghebbende");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string Naam {
			get {
				return this.naamField;
			}
			set {
				this.naamField = value;
				this.RaisePropertyChanged("Naam");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3)]
		public string BerichtSoort {
			get {
				return this.berichtSoortField;
			}
			set {
				this.berichtSoortField = value;
				this.RaisePropertyChanged("BerichtSoort");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4)]
		public bool IsDefault {
			get {
				return this.isDefaultField;
			}
			set {
				this.isDefaultField = value;
				this.RaisePropertyChanged("IsDefault");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=5)]
		public bool Cancelled {
			get {
				return this.cancelledField;
			}
			set {
				this.cancelledField = value;
				this.RaisePropertyChanged("Cancelled");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=6)]
		public string LicentieNummer {
			get {
				return this.licentieNummerField;
			}
			set {
				this.licentieNummerField = value;
				this.RaisePropertyChanged("LicentieNummer");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary", Order=7)]
		public byte[] Certificate {
			get {
				return this.certificateField;
			}
			set {
				this.certificateField = value;
				this.RaisePropertyChanged("Certificate");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary", Order=8)]
		public byte[] token {
			get {
				return this.tokenField;
			}
			set {
				this.tokenField = value;
				this.RaisePropertyChanged("token");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=9)]
		public string caIssuer {
			get {
				return this.caIssuerField;
			}
			set {
				this.caIssuerField = value;
				this.RaisePropertyChanged("caIssuer");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=10)]
		public string serienummer {
			get {
				return this.serienummerField;
			}
			set {
				this.serienummerField = value;
				this.RaisePropertyChanged("serienummer");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=11)]
		public string subject {
			get {
				return this.subjectField;
			}
			set {
				this.subjectField = value;
				this.RaisePropertyChanged("subject");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=12)]
		public System.DateTime notBefore {
			get {
				return this.notBeforeField;
			}
			set {
				this.notBeforeField = value;
				this.RaisePropertyChanged("notBefore");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=13)]
		public System.DateTime notAfter {
			get {
				return this.notAfterField;
			}
			set {
				this.notAfterField = value;
				this.RaisePropertyChanged("notAfter");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServiceBericht : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private int iDENTField;
		
		private string licentieNummerField;
		
		private string klantNummerField;
		
		private string berichtSoortField;
		
		private string kenMerkField;
		
		private System.DateTime datumTijdField;
		
		private string berichtField;
		
		private System.Nullable<int> aanleverIdField;
		
		private bool afgehandeldField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public int IDENT {
			get {
				return this.iDENTField;
			}
			set {
				this.iDENTField = value;
				this.RaisePropertyChanged("IDENT");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public string LicentieNummer {
			get {
				return this.licentieNummerField;
			}
			set {
				this.licentieNummerField = value;
				this.RaisePropertyChanged("LicentieNummer");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string KlantNummer {
			get {
				return this.klantNummerField;
			}
			set {
				this.klantNummerField = value;
				this.RaisePropertyChanged("KlantNummer");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3)]
		public string BerichtSoort {
			get {
				return this.berichtSoortField;
			}
			set {
				this.berichtSoortField = value;
				this.RaisePropertyChanged("BerichtSoort");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4)]
		public string KenMerk {
			get {
				return this.kenMerkField;
			}
			set {
				this.kenMerkField = value;
				this.RaisePropertyChanged("KenMerk");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=5)]
		public System.DateTime DatumTijd {
			get {
				return this.datumTijdField;
			}
			set {
				this.datumTijdField = value;
				this.RaisePropertyChanged("DatumTijd");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=6)]
		public string Bericht {
			get {
				return this.berichtField;
			}
			set {
				this.berichtField = value;
				this.RaisePropertyChanged("Bericht");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=7)]
		public System.Nullable<int> AanleverId {
			get {
				return this.aanleverIdField;
			}
			set {
				this.aanleverIdField = value;
				this.RaisePropertyChanged("AanleverId");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=8)]
		public bool Afgehandeld {
			get {
				return this.afgehandeldField;
			}
			set {
				this.afgehandeldField = value;
				this.RaisePropertyChanged("Afgehandeld");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServiceAdres : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private string klantNummerField;
		
		private string naamField;
		
		private string straatField;
		
		private string huisNummerField;
		
		private string postcodeField;
		
		private string plaatsField;
		
		private string landField;
		
		private string sBICodeField;
		
		private byte[] logoField;
		
		private bool fiatKlantField;
		
		private bool fiatIntermediairField;
		
		private string oBNummerField;
		
		private string rSINNummerField;
		
		private string logoImageTypeField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public string KlantNummer {
			get {
				return this.klantNummerField;
			}
			set {
				this.klantNummerField = value;
				this.RaisePropertyChanged("KlantNummer");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public string Naam {
			get {
				return this.naamField;
			}
			set {
				this.naamField = value;
				this.RaisePropertyChanged("Naam");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string Straat {
			get {
				return this.straatField;
			}
			set {
				this.straatField = value;
				this.RaisePropertyChanged("Straat");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3)]
		public string HuisNummer {
			get {
				return this.huisNummerField;
			}
			set {
				this.huisNummerField = value;
				this.RaisePropertyChanged("HuisNummer");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4)]
		public string Postcode {
			get {
				return this.postcodeField;
			}
			set {
				this.postcodeField = value;
				this.RaisePropertyChanged("Postcode");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=5)]
		public string Plaats {
			get {
				return this.plaatsField;
			}
			set {
				this.plaatsField = value;
				this.RaisePropertyChanged("Plaats");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=6)]
		public string Land {
			get {
				return this.landField;
			}
			set {
				this.landField = value;
				this.RaisePropertyChanged("Land");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=7)]
		public string SBICode {
			get {
				return this.sBICodeField;
			}
			set {
				this.sBICodeField = value;
				this.RaisePropertyChanged("SBICode");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary", Order=8)]
		public byte[] Logo {
			get {
				return this.logoField;
			}
			set {
				this.logoField = value;
				this.RaisePropertyChanged("Logo");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=9)]
		public bool FiatKlant {
			get {
				return this.fiatKlantField;
			}
			set {
				this.fiatKlantField = value;
				this.RaisePropertyChanged("FiatKlant");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=10)]
		public bool FiatIntermediair {
			get {
				return this.fiatIntermediairField;
			}
			set {
				this.fiatIntermediairField = value;
				this.RaisePropertyChanged("FiatIntermediair");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=11)]
		public string OBNummer {
			get {
				return this.oBNummerField;
			}
			set {
				this.oBNummerField = value;
				this.RaisePropertyChanged("OBNummer");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=12)]
		public string RSINNummer {
			get {
				return this.rSINNummerField;
			}
			set {
				this.rSINNummerField = value;
				this.RaisePropertyChanged("RSINNummer");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=13)]
		public string LogoImageType {
			get {
				return this.logoImageTypeField;
			}
			set {
				this.logoImageTypeField = value;
				this.RaisePropertyChanged("LogoImageType");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class responseCrudSbrLicentie : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private bool resultField;
		
		private string messageField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public bool result {
			get {
				return this.resultField;
			}
			set {
				this.resultField = value;
				this.RaisePropertyChanged("result");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public string message {
			get {
				return this.messageField;
			}
			set {
				this.messageField = value;
				this.RaisePropertyChanged("message");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ResponseActivatie : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private bool validActivatieRequestField;
		
		private string newPasswordField;
		
		private string iPAdresAanvraagField;
		
		private System.DateTime datumAanvraagField;
		
		private string foutmeldingField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public bool ValidActivatieRequest {
			get {
				return this.validActivatieRequestField;
			}
			set {
				this.validActivatieRequestField = value;
				this.RaisePropertyChanged("ValidActivatieRequest");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public string NewPassword {
			get {
				return this.newPasswordField;
			}
			set {
				this.newPasswordField = value;
				this.RaisePropertyChanged("NewPassword");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string IPAdresAanvraag {
			get {
				return this.iPAdresAanvraagField;
			}
			set {
				this.iPAdresAanvraagField = value;
				this.RaisePropertyChanged("IPAdresAanvraag");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3)]
		public System.DateTime DatumAanvraag {
			get {
				return this.datumAanvraagField;
			}
			set {
				this.datumAanvraagField = value;
				this.RaisePropertyChanged("DatumAanvraag");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4)]
		public string Foutmelding {
			get {
				return this.foutmeldingField;
			}
			set {
				this.foutmeldingField = value;
				this.RaisePropertyChanged("Foutmelding");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServicePersoon : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private int persoonIdField;
		
		private string roepnaamField;
		
		private string naamField;
		
		private string eMailField;
		
		private string wachtwoordField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public int PersoonId {
			get {
				return this.persoonIdField;
			}
			set {
				this.persoonIdField = value;
				this.RaisePropertyChanged("PersoonId");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public string Roepnaam {
			get {
				return this.roepnaamField;
			}
			set {
				this.roepnaamField = value;
				this.RaisePropertyChanged("Roepnaam");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string Naam {
			get {
				return this.naamField;
			}
			set {
				this.naamField = value;
				this.RaisePropertyChanged("Naam");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3)]
		public string EMail {
			get {
				return this.eMailField;
			}
			set {
				this.eMailField = value;
				this.RaisePropertyChanged("EMail");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4)]
		public string Wachtwoord {
			get {
				return this.wachtwoordField;
			}
			set {
				this.wachtwoordField = value;
				this.RaisePropertyChanged("Wachtwoord");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServiceAanlevering : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private int identField;
		
		private string klantNummerField;
		
		private BerichtSoort berichtSoortField;
		
		private int verslagjaarField;
		
		private System.Nullable<int> tijdvakField;
		
		private bool fiatteringBedrijfField;
		
		private bool fiatteringIntermediairField;
		
		private string concernedDataField;
		
		private string renderedDataField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public int Ident {
			get {
				return this.identField;
			}
			set {
				this.identField = value;
				this.RaisePropertyChanged("Ident");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public string KlantNummer {
			get {
				return this.klantNummerField;
			}
			set {
				this.klantNummerField = value;
				this.RaisePropertyChanged("KlantNummer");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public BerichtSoort BerichtSoort {
			get {
				return this.berichtSoortField;
			}
			set {
				this.berichtSoortField = value;
				this.RaisePropertyChanged("BerichtSoort");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3)]
		public int Verslagjaar {
			get {
				return this.verslagjaarField;
			}
			set {
				this.verslagjaarField = value;
				this.RaisePropertyChanged("Verslagjaar");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=4)]
		public System.Nullable<int> Tijdvak {
			get {
				return this.tijdvakField;
			}
			set {
				this.tijdvakField = value;
				this.RaisePropertyChanged("Tijdvak");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=5)]
		public bool FiatteringBedrijf {
			get {
				return this.fiatteringBedrijfField;
			}
			set {
				this.fiatteringBedrijfField = value;
				this.RaisePropertyChanged("FiatteringBedrijf");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=6)]
		public bool FiatteringIntermediair {
			get {
				return this.fiatteringIntermediairField;
			}
			set {
				this.fiatteringIntermediairField = value;
				this.RaisePropertyChanged("FiatteringIntermediair");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=7)]
		public string ConcernedData {
			get {
				return this.concernedDataField;
			}
			set {
				this.concernedDataField = value;
				this.RaisePropertyChanged("ConcernedData");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=8)]
		public string RenderedData {
			get {
				return this.renderedDataField;
			}
			set {
				this.renderedDataField = value;
				this.RaisePropertyChanged("RenderedData");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServiceAanleverDetail : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private string renderedDataField;
		
		private string assuranceSignedInstanceXbrlField;
		
		private string assuranceVerklaringXbrlField;
		
		private string assuranceVerklaringRenderedField;
		
		private string assuranceDetachedSignatureField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public string RenderedData {
			get {
				return this.renderedDataField;
			}
			set {
				this.renderedDataField = value;
				this.RaisePropertyChanged("RenderedData");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public string AssuranceSignedInstanceXbrl {
			get {
				return this.assuranceSignedInstanceXbrlField;
			}
			set {
				this.assuranceSignedInstanceXbrlField = value;
				this.RaisePropertyChanged("AssuranceSignedInstanceXbrl");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string AssuranceVerklaringXbrl {
			get {
				return this.assuranceVerklaringXbrlField;
			}
			set {
				this.assuranceVerklaringXbrlField = value;
				this.RaisePropertyChanged("AssuranceVerklaringXbrl");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3)]
		public string AssuranceVerklaringRendered {
			get {
				return this.assuranceVerklaringRenderedField;
			}
			set {
				this.assuranceVerklaringRenderedField = value;
				this.RaisePropertyChanged("AssuranceVerklaringRendered");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4)]
		public string AssuranceDetachedSignature {
			get {
				return this.assuranceDetachedSignatureField;
			}
			set {
				this.assuranceDetachedSignatureField = value;
				this.RaisePropertyChanged("AssuranceDetachedSignature");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServiceIdentificatieNummer : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private string klantNummerField;
		
		private IdentificatieType identificatieTypeField;
		
		private string identificatieNummerField;
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public string KlantNummer {
			get {
				return this.klantNummerField;
			}
			set {
				this.klantNummerField = value;
				this.RaisePropertyChanged("KlantNummer");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public IdentificatieType IdentificatieType {
			get {
				return this.identificatieTypeField;
			}
			set {
				this.identificatieTypeField = value;
				this.RaisePropertyChanged("IdentificatieType");
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string IdentificatieNummer {
			get {
				return this.identificatieNummerField;
			}
			set {
				this.identificatieNummerField = value;
				this.RaisePropertyChanged("IdentificatieNummer");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	/// <summary>
	/// Resultaat van de service waarvan de aanroepers geen velden lezen.
	/// </summary>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServiceMachtigingenRegister : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	/// <summary>
	/// Resultaat van de service waarvan de aanroepers geen velden lezen.
	/// </summary>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class UserActivatieReden : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	/// <summary>
	/// Resultaat van de service waarvan de aanroepers geen velden lezen.
	/// </summary>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServiceStatistieken : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	/// <summary>
	/// Resultaat van de service waarvan de aanroepers geen velden lezen.
	/// </summary>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class IntermediairOpties : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	/// <summary>
	/// Resultaat van de service waarvan de aanroepers geen velden lezen.
	/// </summary>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class AanleverResponse : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	/// <summary>
	/// Resultaat van de service waarvan de aanroepers geen velden lezen.
	/// </summary>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ResponseCreateEditBedrijfsRol : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	/// <summary>
	/// Resultaat van de service waarvan de aanroepers geen velden lezen.
	/// </summary>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ResponseCancelAanlevering : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	/// <summary>
	/// Resultaat van de service waarvan de aanroepers geen velden lezen.
	/// </summary>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ResponseSetAanleveringVaststellingsDatum : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	/// <summary>
	/// Resultaat van de service waarvan de aanroepers geen velden lezen.
	/// </summary>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ResponseSendNewActivation : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	/// <summary>
	/// Resultaat van de service waarvan de aanroepers geen velden lezen.
	/// </summary>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class BerichtResultaat : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	/// <summary>
	/// Resultaat van de service waarvan de aanroepers geen velden lezen.
	/// </summary>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class BerichtLijstResultaat : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public enum BerichtSoort {
		Alle,
		
		Jaarrekening,
		
		Kredietrapportage,
		
		OBAangifte,
		
		OBAangifteSuppletie,
		
		IntrastatIcp,
		
		AangifteOB,
		
		MuMa,
		
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.FlagsAttribute()]
	[global::System.SerializableAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public enum BerichtStatus {
		Onbekend = 0,
		
		Gegenereerd = 1,
		
		Gerenderd = 2,
		
		Verzonden = 4,
		
		Geannuleerd = 8,
		
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.FlagsAttribute()]
	[global::System.SerializableAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public enum AutorisatieFlags {
		Geen = 0,
		
		Raadplegen = 1,
		
		Genereren = 2,
		
		Renderen = 4,
		
		Verzenden = 8,
		
		Fiatteren = 16,
		
		Beheren = 32,
		
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public enum AanmeldenError {
		FoutGeenError,
		
		FoutOngeldigeCredentials,
		
		GeenToegang_OnlineUser,
		
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public enum IdentificatieType {
		Ongedefinieerd,
		
		KVK_Nummer,
		
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public enum Sexe {
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public enum MachtigingDienst {
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public enum Fiattering {
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public enum FiatVerlener {
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public enum WebManagerAanleveringenlijstType {
	}
	
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public enum SbrManagerMeldingen {
	}
	
}
