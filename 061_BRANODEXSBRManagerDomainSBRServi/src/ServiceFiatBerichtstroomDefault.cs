/*
 * Holds one row of ten values for XmlSerializer, written as elements in Order 0 to 9, and raises a
 * change notification on every property assignment. The three fiat flags, IsIntermediairDefault
 * and ID are plain value types, so each is always present in the XML, as false or 0 when never
 * set. Only the two reminder day counts can be null, and the two strings are dropped from the
 * output when null. The class only stores values: it derives nothing and checks no combination of
 * flags.
 */
namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
	
	/// <remarks/>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServiceFiatBerichtstroomDefault : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		/// <summary>
		/// Defaults to 0 on a new instance; nothing here assigns or checks it, so 0 is sent as is
		/// unless a caller sets it.
		/// </summary>
		private int idField;
		
		private string licentieNummerField;
		
		private string bedrijfsNummerField;
		
		private string berichtSoortField;
		
		private bool fiatKlantField;
		
		private bool fiatIntermediairField;
		
		private bool fiatGelijkTijdigField;
		
		/// <summary>
		/// A null count is still written, as an xsi:nil element, because the property carries
		/// IsNullable=true.
		/// </summary>
		private global::System.Nullable<int> fiatHerinneringNaarKlantVanafDagField;

		private global::System.Nullable<int> fiatHerinneringNaarIntermediairVanafDagField;
		
		/// <summary>
		/// Serialized last, at Order 9. Changing any Order value alters the element sequence the
		/// other side expects, and once one element member has an Order, XmlSerializer requires one
		/// on every element member.
		/// </summary>
		private bool isIntermediairDefaultField;
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public int ID {
			get {
				return this.idField;
			}
			set {
				// Assigns first and then notifies with the literal "ID", which must match the
				// property name for listeners that filter by name.
				this.idField = value;
				this.RaisePropertyChanged("ID");
			}
		}
		
		/// <remarks/>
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

		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string BedrijfsNummer {
			get {
				return this.bedrijfsNummerField;
			}
			set {
				this.bedrijfsNummerField = value;
				this.RaisePropertyChanged("BedrijfsNummer");
			}
		}
		
		/// <remarks/>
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
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4)]
		public bool FiatKlant {
			get {
				return this.fiatKlantField;
			}
			set {
				this.fiatKlantField = value;
				this.RaisePropertyChanged("FiatKlant");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=5)]
		public bool FiatIntermediair {
			get {
				return this.fiatIntermediairField;
			}
			set {
				this.fiatIntermediairField = value;
				this.RaisePropertyChanged("FiatIntermediair");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=6)]
		public bool FiatGelijkTijdig {
			get {
				return this.fiatGelijkTijdigField;
			}
			set {
				this.fiatGelijkTijdigField = value;
				this.RaisePropertyChanged("FiatGelijkTijdig");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=7)]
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
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=8)]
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
		[global::System.Xml.Serialization.XmlElementAttribute(Order=9)]
		public bool IsIntermediairDefault {
			get {
				return this.isIntermediairDefaultField;
			}
			set {
				this.isIntermediairDefaultField = value;
				this.RaisePropertyChanged("IsIntermediairDefault");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		/// <summary>
		/// Takes a local copy of the handler so the null test and the invocation cannot see
		/// different subscriber lists; with no subscribers it does nothing.
		/// </summary>
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
}
