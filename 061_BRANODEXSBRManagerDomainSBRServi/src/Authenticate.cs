namespace BRANODEX.SBR.Manager.Domain.SBRServices {
 using System.ComponentModel;
 using System.Xml.Serialization;

 [System.SerializableAttribute()]
 [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
 [System.Diagnostics.DebuggerStepThroughAttribute()]
 [System.ComponentModel.DesignerCategoryAttribute("code")]
 [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
 public class Authenticate : INotifyPropertyChanged {
  private string licentieField;
  private string eMailField;
  private string passwordField;
  private bool isCheckedField;
  private System.Xml.XmlAttribute[] anyAttrField;

  [System.Xml.Serialization.XmlElementAttribute(Order=0)]
  public string Licentie {
   get {
    return this.licentieField;
   }
   set {
    this.licentieField = value;
    this.RaisePropertyChanged("Licentie");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=1)]
  public string EMail {
   get {
    return this.eMailField;
   }
   set {
    this.eMailField = value;
    this.RaisePropertyChanged("EMail");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=2)]
  public string Password {
   get {
    return this.passwordField;
   }
   set {
    this.passwordField = value;
    this.RaisePropertyChanged("Password");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=3)]
  public bool IsChecked {
   get {
    return this.isCheckedField;
   }
   set {
    this.isCheckedField = value;
    this.RaisePropertyChanged("IsChecked");
   }
  }
  
  [System.Xml.Serialization.XmlAnyAttributeAttribute()]
  public System.Xml.XmlAttribute[] AnyAttr {
   get {
    return this.anyAttrField;
   }
   set {
    this.anyAttrField = value;
    this.RaisePropertyChanged("AnyAttr");
   }
  }

  public event PropertyChangedEventHandler PropertyChanged;

  protected void RaisePropertyChanged(string propertyName) {
   PropertyChangedEventHandler handler = this.PropertyChanged;
   if ((handler != null)) {
    handler(this, new PropertyChangedEventArgs(propertyName));
   }
  }
 }
}
