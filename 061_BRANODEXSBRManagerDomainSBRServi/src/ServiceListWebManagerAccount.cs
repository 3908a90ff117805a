/*
 * Holds thirteen values for XmlSerializer, written as elements in Order 0 to 12, and raises
 * PropertyChanged after each assignment. The two ids and three booleans are value types and are
 * always written, as 0 or false when never set; the four dates are nullable and written as xsi:nil
 * when null. Two date ranges sit beside their flags: RolBeginDatum and RolEindDatum beside
 * RolActief, and WebManagerBeginDatum and WebManagerEindDatum beside WebmanagerAccount. The flags
 * are stored independently and never derived from the dates.
 */
namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
	
	/// <remarks/>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class ServiceListWebManagerAccount : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		/// <summary>
		/// Plain int, so a missing element on reading leaves 0, which then looks the same as a real
		/// 0 in the data.
		/// </summary>
		private int persoonIdField;
		
		private int persoonBedrijfsRolIDField;
		
		private string bedrijfsrolTypeNaamField;
		
		private string bedrijfsNummerField;
		
		private string bedrijfsNaamField;

		/// <summary>
		/// A null string here is omitted from the output, because the property has no IsNullable
		/// setting.
		/// </summary>
		private string eMailField;
		
		private bool fiatterenField;
		
		private global::System.Nullable<global::System.DateTime> rolBeginDatumField;
		
		/// <summary>
		/// Nothing checks that the end date follows the begin date; any pair, including an end
		/// before its begin, is stored as given.
		/// </summary>
		private global::System.Nullable<global::System.DateTime> rolEindDatumField;
		
		/// <summary>
		/// Stored as sent: setting RolEindDatum to a past date does not change this flag.
		/// </summary>
		private bool rolActiefField;
		
		/// <summary>
		/// Spelled with a lower-case m, while the date properties use WebManager. Element names
		/// follow the property names exactly, so each spelling must stay as it is to keep matching
		/// the XML.
		/// </summary>
		private bool webmanagerAccountField;
		
		private global::System.Nullable<global::System.DateTime> webManagerBeginDatumField;
		
		private global::System.Nullable<global::System.DateTime> webManagerEindDatumField;
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public int PersoonId {
			get {
				return this.persoonIdField;
			}
			set {
				// The setter raises PropertyChanged even when the id is unchanged.
				this.persoonIdField = value;
				this.RaisePropertyChanged("PersoonId");
			}
		}

		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public int PersoonBedrijfsRolID {
			get {
				return this.persoonBedrijfsRolIDField;
			}
			set {
				this.persoonBedrijfsRolIDField = value;
				this.RaisePropertyChanged("PersoonBedrijfsRolID");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string BedrijfsrolTypeNaam {
			get {
				return this.bedrijfsrolTypeNaamField;
			}
			set {
				this.bedrijfsrolTypeNaamField = value;
				this.RaisePropertyChanged("BedrijfsrolTypeNaam");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3)]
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
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4)]
		public string BedrijfsNaam {
			get {
				return this.bedrijfsNaamField;
			}
			set {
				this.bedrijfsNaamField = value;
				this.RaisePropertyChanged("BedrijfsNaam");
			}
		}

		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=5)]
		public string EMail {
			get {
				return this.eMailField;
			}
			set {
				this.eMailField = value;
				this.RaisePropertyChanged("EMail");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=6)]
		public bool Fiatteren {
			get {
				return this.fiatterenField;
			}
			set {
				this.fiatterenField = value;
				this.RaisePropertyChanged("Fiatteren");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=7)]
		public global::System.Nullable<global::System.DateTime> RolBeginDatum {
			get {
				return this.rolBeginDatumField;
			}
			set {
				this.rolBeginDatumField = value;
				this.RaisePropertyChanged("RolBeginDatum");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=8)]
		public global::System.Nullable<global::System.DateTime> RolEindDatum {
			get {
				return this.rolEindDatumField;
			}
			set {
				this.rolEindDatumField = value;
				this.RaisePropertyChanged("RolEindDatum");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=9)]
		public bool RolActief {
			get {
				return this.rolActiefField;
			}
			set {
				this.rolActiefField = value;
				this.RaisePropertyChanged("RolActief");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=10)]
		public bool WebmanagerAccount {
			get {
				return this.webmanagerAccountField;
			}
			set {
				this.webmanagerAccountField = value;
				this.RaisePropertyChanged("WebmanagerAccount");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=11)]
		public global::System.Nullable<global::System.DateTime> WebManagerBeginDatum {
			get {
				return this.webManagerBeginDatumField;
			}
			set {
				this.webManagerBeginDatumField = value;
				this.RaisePropertyChanged("WebManagerBeginDatum");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=12)]
		public global::System.Nullable<global::System.DateTime> WebManagerEindDatum {
			get {
				return this.webManagerEindDatumField;
			}
			set {
				this.webManagerEindDatumField = value;
				this.RaisePropertyChanged("WebManagerEindDatum");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		/// <summary>
		/// Copies the delegate before testing it, so a concurrent unsubscribe cannot leave a null
		/// reference between test and call; with no subscribers the call is skipped.
		/// </summary>
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
}
