/*
 * Carries a three-value reply as an XmlSerializer data object and raises PropertyChanged on every
 * assignment. Its elements are written in Order 0 to 2, named exactly as the lower-case
 * properties.
 */
namespace BRANODEX.SBR.Manager.Domain.SBRServices
{
	
	/// <remarks/>
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
	[global::System.SerializableAttribute()]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.ComponentModel.DesignerCategoryAttribute("code")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
	public class response : object, global::System.ComponentModel.INotifyPropertyChanged {
		
		private string statusField;
		
		/// <summary>
		/// Plain bool, so a reply without this element reads back as false, the same as an explicit
		/// false.
		/// </summary>
		private bool verzondenField;
		
		/// <summary>
		/// Null when the reply has no such element; the class does not parse or split this text.
		/// </summary>
		private string foutenField;
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=0)]
		public string status {
			get {
				return this.statusField;
			}
			set {
				this.statusField = value;
				this.RaisePropertyChanged("status");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=1)]
		public bool verzonden {
			get {
				return this.verzondenField;
			}
			set {
				this.verzondenField = value;
				this.RaisePropertyChanged("verzonden");
			}
		}
		
		/// <remarks/>
		[global::System.Xml.Serialization.XmlElementAttribute(Order=2)]
		public string fouten {
			get {
				return this.foutenField;
			}
			set {
				this.foutenField = value;
				this.RaisePropertyChanged("fouten");
			}
		}
		
		public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
		
		/// <summary>
		/// Copies the delegate before the null test so a concurrent unsubscribe cannot lead to a
		/// call through null.
		/// </summary>
		protected void RaisePropertyChanged(string propertyName) {
			global::System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
			if ((propertyChanged != null)) {
				propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
			}
		}
	}
}
