/*
 * Holds sixteen values for XmlSerializer, written as elements in Order 0 to 15, and raises
 * PropertyChanged after each assignment. Every member is a string or a nullable type, so a fresh
 * instance starts with all members null. Strings left unset are omitted from the XML, while the
 * nullable dates, flags and counts carry IsNullable=true and are written as xsi:nil elements. The
 * properties come in groups: each date is paired with one or two strings sharing its prefix, and
 * six fiat settings follow. The class does not tie these groups together or check them against
 * each other.
 */
namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
	
	/// <remarks/>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServiceKlant : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		/// <summary>
		/// Null by default. Because this property has no IsNullable setting, a null number is left
		/// out of the XML rather than sent as an empty element.
		/// </summary>
		private string klantNummerField;
		
		/// <summary>
		/// Nullable with IsNullable=true, so null is sent as xsi:nil and the element is present
		/// either way.
		/// </summary>
		private global::System.Nullable<global::System.DateTime> aangemaaktOpField;
		
		private string aangemaaktDoorField;
		
		private global::System.Nullable<global::System.DateTime> gewijzigdOpField;
		
		private string gewijzigdDoorField;
		
		private string redenWijzigingField;
		
		/// <summary>
		/// Nothing in this class keeps VervallenOp, VervallenDoor and RedenVervallen consistent; a
		/// date may be set with both strings null, or the reverse.
		/// </summary>
		private global::System.Nullable<global::System.DateTime> vervallenOpField;
		
		private string vervallenDoorField;
		
		private string redenVervallenField;
		
		/// <summary>
		/// Nullable so three states can travel: true, false and not given, which a plain bool could
		/// not express.
		/// </summary>
		private global::System.Nullable<bool> fiatKlantUitschakelenField;

		/// <summary>
		/// Like FiatKlantUitschakelen, a separate nullable flag; the class places no rule between
		/// it and the fiat settings that follow.
		/// </summary>
		private global::System.Nullable<bool> fiatDoNotUseDefaultsField;
		
		private global::System.Nullable<bool> fiatKlantField;

		private global::System.Nullable<bool> fiatIntermediairField;
		
		private global::System.Nullable<bool> fiatGelijkTijdigField;
		
		private global::System.Nullable<int> fiatHerinneringNaarKlantVanafDagField;

		private global::System.Nullable<int> fiatHerinneringNaarIntermediairVanafDagField;
		
		/// <remarks/>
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
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=1)]
		public global::System.Nullable<global::System.DateTime> AangemaaktOp {
			get {
				return this.aangemaaktOpField;
			}
			set {
				// No equality check comes before the notification, so assigning the same date
				// again still raises PropertyChanged.
				this.aangemaaktOpField = value;
				this.RaisePropertyChanged("AangemaaktOp");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string AangemaaktDoor {
			get {
				return this.aangemaaktDoorField;
			}
			set {
				this.aangemaaktDoorField = value;
				this.RaisePropertyChanged("AangemaaktDoor");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=3)]
		public global::System.Nullable<global::System.DateTime> GewijzigdOp {
			get {
				return this.gewijzigdOpField;
			}
			set {
				this.gewijzigdOpField = value;
				this.RaisePropertyChanged("GewijzigdOp");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4)]
		public string GewijzigdDoor {
			get {
				return this.gewijzigdDoorField;
			}
			set {
				this.gewijzigdDoorField = value;
				this.RaisePropertyChanged("GewijzigdDoor");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=5)]
		public string RedenWijziging {
			get {
				return this.redenWijzigingField;
			}
			set {
				this.redenWijzigingField = value;
				this.RaisePropertyChanged("RedenWijziging");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=6)]
		public global::System.Nullable<global::System.DateTime> VervallenOp {
			get {
				return this.vervallenOpField;
			}
			set {
				this.vervallenOpField = value;
				this.RaisePropertyChanged("VervallenOp");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=7)]
		public string VervallenDoor {
			get {
				return this.vervallenDoorField;
			}
			set {
				this.vervallenDoorField = value;
				this.RaisePropertyChanged("VervallenDoor");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=8)]
		public string RedenVervallen {
			get {
				return this.redenVervallenField;
			}
			set {
				this.redenVervallenField = value;
				this.RaisePropertyChanged("RedenVervallen");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=9)]
		public global::System.Nullable<bool> FiatKlantUitschakelen {
			get {
				return this.fiatKlantUitschakelenField;
			}
			set {
				this.fiatKlantUitschakelenField = value;
				this.RaisePropertyChanged("FiatKlantUitschakelen");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=10)]
		public global::System.Nullable<bool> FiatDoNotUseDefaults {
			get {
				return this.fiatDoNotUseDefaultsField;
			}
			set {
				this.fiatDoNotUseDefaultsField = value;
				this.RaisePropertyChanged("FiatDoNotUseDefaults");
			}
		}

		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=11)]
		public global::System.Nullable<bool> FiatKlant {
			get {
				return this.fiatKlantField;
			}
			set {
				this.fiatKlantField = value;
				this.RaisePropertyChanged("FiatKlant");
			}
		}

		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=12)]
		public global::System.Nullable<bool> FiatIntermediair {
			get {
				return this.fiatIntermediairField;
			}
			set {
				this.fiatIntermediairField = value;
				this.RaisePropertyChanged("FiatIntermediair");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=13)]
		public global::System.Nullable<bool> FiatGelijkTijdig {
			get {
				return this.fiatGelijkTijdigField;
			}
			set {
				this.fiatGelijkTijdigField = value;
				this.RaisePropertyChanged("FiatGelijkTijdig");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=14)]
		public global::System.Nullable<int> FiatHerinneringNaarKlantVanafDag {
			get {
				return this.fiatHerinneringNaarKlantVanafDagField;
			}
			set {
				this.fiatHerinneringNaarKlantVanafDagField = value;
				this.RaisePropertyChanged("FiatHerinneringNaarKlantVanafDag");
			}
		}

		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=15)]
		public global::System.Nullable<int> FiatHerinneringNaarIntermediairVanafDag {
			get {
				return this.fiatHerinneringNaarIntermediairVanafDagField;
			}
			set {
				this.fiatHerinneringNaarIntermediairVanafDagField = value;
				this.RaisePropertyChanged("FiatHerinneringNaarIntermediairVanafDag");
			}
		}
		
		/// <summary>
		/// Holds a delegate combining all attached handlers, or null when none are attached.
		/// </summary>
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		/// <summary>
		/// Copies the handler into a local before the null check, so an unsubscribe on another
		/// thread cannot null it between check and call. Handlers run synchronously, so a slow
		/// handler slows every setter.
		/// </summary>
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
}
