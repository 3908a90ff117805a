/*
 * Holds six settings as a data object that XmlSerializer reads and writes as child elements in the
 * sequence fixed by each property's Order. It also reports every assignment through
 * INotifyPropertyChanged. Each setter first stores the value in its private backing field and then
 * calls RaisePropertyChanged with the property's own name, so a subscriber already sees the new
 * value when the event arrives. Nothing is validated: any bool, int, date or null is accepted as
 * given.
 */
namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
	
	/// <remarks/>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class FiatEigenschappen : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private bool fiatteringBedrijfField;
		
		private bool fiatteringIntermediairField;
		
		private bool fiatGelijkTijdigField;
		
		/// <summary>
		/// Null here is written as an element marked xsi:nil, because the property carries
		/// IsNullable=true, rather than being left out; reading such an element back yields null.
		/// </summary>
		private global::System.Nullable<int> fiatHerinneringNaarKlantVanafDagField;

		private global::System.Nullable<int> fiatHerinneringNaarIntermediairVanafDagField;
		
		/// <summary>
		/// Nullable unlike the three flags above, so "no deadline" can be sent; the flags are plain
		/// bools and always go out, as false when never set.
		/// </summary>
		private global::System.Nullable<global::System.DateTime> fiatDeadLineAanleveringField;
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public bool FiatteringBedrijf {
			get {
				return this.fiatteringBedrijfField;
			}
			set {
				// The event fires on every assignment, even when the new value equals the old one,
				// because the setter makes no comparison first.
				this.fiatteringBedrijfField = value;
				this.RaisePropertyChanged("FiatteringBedrijf");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public bool FiatteringIntermediair {
			get {
				return this.fiatteringIntermediairField;
			}
			set {
				this.fiatteringIntermediairField = value;
				this.RaisePropertyChanged("FiatteringIntermediair");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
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
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=3)]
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
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=4)]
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
		[global::System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=5)]
		public global::System.Nullable<global::System.DateTime> FiatDeadLineAanlevering {
			get {
				return this.fiatDeadLineAanleveringField;
			}
			set {
				this.fiatDeadLineAanleveringField = value;
				this.RaisePropertyChanged("FiatDeadLineAanlevering");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		/// <summary>
		/// Copies the delegate into a local before the null check, so a handler removed on another
		/// thread between check and call cannot cause a NullReferenceException. Handlers run
		/// synchronously inside the setter, after the field already holds the new value.
		/// </summary>
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
}
