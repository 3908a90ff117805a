/*
 * Holds fifteen values for XmlSerializer, written as elements in Order 0 to 14, and raises
 * PropertyChanged after each assignment. Unlike the other data classes here, none of its members
 * is nullable. The three dates, six ints and one bool are always written, so a partly filled
 * instance still sends DateTime.MinValue, 0 or false for every value left untouched. Only the five
 * strings can be left out, and that happens when they are null. No member is validated or derived
 * from another.
 */
namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
	
	/// <remarks/>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class XBRLParameters : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		/// <summary>
		/// Defaults to DateTime.MinValue until assigned. With no nullable form, an unset date is
		/// sent as that value rather than omitted.
		/// </summary>
		private System.DateTime aanleverDatumField;
		
		/// <summary>
		/// Nothing checks that this precedes Periodeeinddatum or that either date falls within
		/// Verslagjaar; a period ending before it begins is stored as given.
		/// </summary>
		private System.DateTime periodestartdatumField;
		
		private System.DateTime periodeeinddatumField;
		
		/// <summary>
		/// Stored independently of the two period dates, so keeping it in step with them is up to
		/// the caller.
		/// </summary>
		private int verslagjaarField;
		
		private string omschrijvingField;
		
		private string fiscaalnummerbedrijfField;
		
		private string omzetbelastingnummerbedrijfField;
		
		/// <summary>
		/// Categorie, Aangifteperiode, Tijdvak, UitvragendePartij and BestemmendeBank are raw ints.
		/// This class gives their values no meaning and accepts any int, including 0 and negatives.
		/// </summary>
		private int categorieField;
		
		private int aangifteperiodeField;
		
		private int tijdvakField;
		
		/// <summary>
		/// Free text with no format check; a null value drops the element from the XML.
		/// </summary>
		private string taalField;
		
		private bool isControleplichtigField;
		
		private int uitvragendePartijField;
		
		private string betalingskenmerkField;
		
		private int bestemmendeBankField;
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public System.DateTime AanleverDatum {
			get {
				return this.aanleverDatumField;
			}
			set {
				this.aanleverDatumField = value;
				this.RaisePropertyChanged("AanleverDatum");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public System.DateTime Periodestartdatum {
			get {
				return this.periodestartdatumField;
			}
			set {
				this.periodestartdatumField = value;
				this.RaisePropertyChanged("Periodestartdatum");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public System.DateTime Periodeeinddatum {
			get {
				return this.periodeeinddatumField;
			}
			set {
				this.periodeeinddatumField = value;
				this.RaisePropertyChanged("Periodeeinddatum");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=3)]
		public int Verslagjaar {
			get {
				return this.verslagjaarField;
			}
			set {
				// Assigning the same year again still raises PropertyChanged, as no comparison is
				// made.
				this.verslagjaarField = value;
				this.RaisePropertyChanged("Verslagjaar");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=4)]
		public string Omschrijving {
			get {
				return this.omschrijvingField;
			}
			set {
				this.omschrijvingField = value;
				this.RaisePropertyChanged("Omschrijving");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=5)]
		public string Fiscaalnummerbedrijf {
			get {
				return this.fiscaalnummerbedrijfField;
			}
			set {
				this.fiscaalnummerbedrijfField = value;
				this.RaisePropertyChanged("Fiscaalnummerbedrijf");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=6)]
		public string Omzetbelastingnummerbedrijf {
			get {
				return this.omzetbelastingnummerbedrijfField;
			}
			set {
				this.omzetbelastingnummerbedrijfField = value;
				this.RaisePropertyChanged("Omzetbelastingnummerbedrijf");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=7)]
		public int Categorie {
			get {
				return this.categorieField;
			}
			set {
				this.categorieField = value;
				this.RaisePropertyChanged("Categorie");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=8)]
		public int Aangifteperiode {
			get {
				return this.aangifteperiodeField;
			}
			set {
				this.aangifteperiodeField = value;
				this.RaisePropertyChanged("Aangifteperiode");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=9)]
		public int Tijdvak {
			get {
				return this.tijdvakField;
			}
			set {
				this.tijdvakField = value;
				this.RaisePropertyChanged("Tijdvak");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=10)]
		public string Taal {
			get {
				return this.taalField;
			}
			set {
				this.taalField = value;
				this.RaisePropertyChanged("Taal");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=11)]
		public bool IsControleplichtig {
			get {
				return this.isControleplichtigField;
			}
			set {
				this.isControleplichtigField = value;
				this.RaisePropertyChanged("IsControleplichtig");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=12)]
		public int UitvragendePartij {
			get {
				return this.uitvragendePartijField;
			}
			set {
				this.uitvragendePartijField = value;
				this.RaisePropertyChanged("UitvragendePartij");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=13)]
		public string Betalingskenmerk {
			get {
				return this.betalingskenmerkField;
			}
			set {
				this.betalingskenmerkField = value;
				this.RaisePropertyChanged("Betalingskenmerk");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=14)]
		public int BestemmendeBank {
			get {
				return this.bestemmendeBankField;
			}
			set {
				this.bestemmendeBankField = value;
				this.RaisePropertyChanged("BestemmendeBank");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		/// <summary>
		/// Takes a local copy of the handler so the null check and the invocation see the same
		/// delegate, even under a concurrent unsubscribe. Handlers run inside the setter, after the
		/// field has changed.
		/// </summary>
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
}
