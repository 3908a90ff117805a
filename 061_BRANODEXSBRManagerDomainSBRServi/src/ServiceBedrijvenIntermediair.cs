/*
 * Carries fourteen values as an XmlSerializer data object, writing its elements in the Order given
 * on each property, 0 through 13, and raises PropertyChanged after every assignment. Three values
 * are strings and DatumEersteDag is a plain DateTime; all the others are nullable, so "not set"
 * can be told apart from false or zero. Setters store first and notify second, with no checks on
 * ranges, dates or the relation between them.
 */
namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
	
	
	/// <remarks/>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServiceBedrijvenIntermediair : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private string licentieNummerField;
		
		private string klantNummerField;
		
		private string berichtSoortField;
		
		private global::System.Nullable<int> pMRecordRelatieIdField;
		
		/// <summary>
		/// Not nullable, so an instance that never had this set serializes DateTime.MinValue, and a
		/// missing element on reading leaves that same default.
		/// </summary>
		private global::System.DateTime datumEersteDagField;
		
		/// <summary>
		/// With IsNullable=true a null value is written as an empty element marked xsi:nil instead
		/// of being dropped, so the receiving side always finds this element.
		/// </summary>
		private global::System.Nullable<global::System.DateTime> datumLaatsteDagField;
		
		private global::System.Nullable<bool> testField;
		
		private global::System.Nullable<global::System.DateTime> datumWijzigingField;
		
		/// <summary>
		/// Unlike the plain bool flags of FiatEigenschappen, these fiat flags are nullable and
		/// allow three states: true, false and not given.
		/// </summary>
		private global::System.Nullable<bool> fiatKlantField;
		
		private global::System.Nullable<bool> fiatIntermediairField;
		
		private global::System.Nullable<bool> fiatGelijkTijdigField;
		
		private global::System.Nullable<int> fiatHerinneringNaarKlantVanafDagField;
		
		private global::System.Nullable<int> fiatHerinneringNaarIntermediairVanafDagField;

		/// <summary>
		/// A string element without IsNullable is left out of the XML entirely when null, so a
		/// receiver sees no element at all for a null reason.
		/// </summary>
		private string redenWijzigingField;

		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public string LicentieNummer {
			get {
				return this.licentieNummerField;
			}
			set {
				// The literal passed here must match the property name exactly, since listeners
				// match on it; renaming the property without this string silently breaks its
				// notifications.
				this.licentieNummerField = value;
				this.RaisePropertyChanged("LicentieNummer");
			}
		}
		
		/// <remarks/>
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
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string BerichtSoort {
			get {
				return this.berichtSoortField;
			}
			set {
				this.berichtSoortField = value;
				this.RaisePropertyChanged("BerichtSoort");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=3)]
		public global::System.Nullable<int> PMRecordRelatieId {
			get {
				return this.pMRecordRelatieIdField;
			}
			set {
				this.pMRecordRelatieIdField = value;
				this.RaisePropertyChanged("PMRecordRelatieId");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4)]
		public global::System.DateTime DatumEersteDag {
			get {
				return this.datumEersteDagField;
			}
			set {
				// Setting the same date again still raises PropertyChanged, because the setter
				// does not compare old and new values.
				this.datumEersteDagField = value;
				this.RaisePropertyChanged("DatumEersteDag");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=5)]
		public global::System.Nullable<global::System.DateTime> DatumLaatsteDag {
			get {
				return this.datumLaatsteDagField;
			}
			set {
				this.datumLaatsteDagField = value;
				this.RaisePropertyChanged("DatumLaatsteDag");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=6)]
		public global::System.Nullable<bool> Test {
			get {
				return this.testField;
			}
			set {
				this.testField = value;
				this.RaisePropertyChanged("Test");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=7)]
		public global::System.Nullable<global::System.DateTime> DatumWijziging {
			get {
				return this.datumWijzigingField;
			}
			set {
				this.datumWijzigingField = value;
				this.RaisePropertyChanged("DatumWijziging");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=8)]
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
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=9)]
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
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=10)]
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
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=11)]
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
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=12)]
		public global::System.Nullable<int> FiatHerinneringNaarIntermediairVanafDag {
			get {
				return this.fiatHerinneringNaarIntermediairVanafDagField;
			}
			set {
				this.fiatHerinneringNaarIntermediairVanafDagField = value;
				this.RaisePropertyChanged("FiatHerinneringNaarIntermediairVanafDag");
			}
		}

		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=13)]
		public string RedenWijziging {
			get {
				return this.redenWijzigingField;
			}
			set {
				this.redenWijzigingField = value;
				this.RaisePropertyChanged("RedenWijziging");
			}
		}

		/// <summary>
		/// Subscribers attach here. A new instance has none until code adds them, and that includes
		/// one just created by XmlSerializer while reading.
		/// </summary>
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		/// <summary>
		/// Reads the event once into a local so the null check and the call use the same delegate,
		/// even if another thread unsubscribes in between. An exception from a handler leaves the
		/// setter after the field has already changed.
		/// </summary>
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
}
