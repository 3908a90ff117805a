namespace BRANODEX.SBR.Manager.Domain.SBRServices {
 using System.ComponentModel;
 using System.Xml.Serialization;

 [System.SerializableAttribute()]
 [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
 [System.Diagnostics.DebuggerStepThroughAttribute()]
 [System.ComponentModel.DesignerCategoryAttribute("code")]
 [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
 public class ResponseLogin : INotifyPropertyChanged {
  private bool validLoginField;
  private string foutomschrijvingField;
  private string licentieNummerField;
  private int persoonIDField;
  private string iPadresAanvraagField;
  private bool isIntermediairField;
  private bool isAccountantField;
  private bool useIntermediairLogoField;
  private string logoUrlField;
  private ServicePersoonBedrijfsRol[] persoonBedrijfsRollenField;

  [System.Xml.Serialization.XmlElementAttribute(Order=0)]
  public bool ValidLogin {
   get {
    return this.validLoginField;
   }
   set {
    this.validLoginField = value;
    this.RaisePropertyChanged("ValidLogin");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=1)]
  public string Foutomschrijving {
   get {
    return this.foutomschrijvingField;
   }
   set {
    this.foutomschrijvingField = value;
    this.RaisePropertyChanged("Foutomschrijving");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=2)]
  public string LicentieNummer {
   get {
    return this.licentieNummerField;
   }
   set {
    this.licentieNummerField = value;
    this.RaisePropertyChanged("LicentieNummer");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=3)]
  public int PersoonID {
   get {
    return this.persoonIDField;
   }
   set {
    this.persoonIDField = value;
    this.RaisePropertyChanged("PersoonID");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=4)]
  public string IPadresAanvraag {
   get {
    return this.iPadresAanvraagField;
   }
   set {
    this.iPadresAanvraagField = value;
    this.RaisePropertyChanged("IPadresAanvraag");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=5)]
  public bool IsIntermediair {
   get {
    return this.isIntermediairField;
   }
   set {
    this.isIntermediairField = value;
    this.RaisePropertyChanged("IsIntermediair");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=6)]
  public bool IsAccountant {
   get {
    return this.isAccountantField;
   }
   set {
    this.isAccountantField = value;
    this.RaisePropertyChanged("IsAccountant");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=7)]
  public bool UseIntermediairLogo {
   get {
    return this.useIntermediairLogoField;
   }
   set {
    this.useIntermediairLogoField = value;
    this.RaisePropertyChanged("UseIntermediairLogo");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=8)]
  public string LogoUrl {
   get {
    return this.logoUrlField;
   }
   set {
    this.logoUrlField = value;
    this.RaisePropertyChanged("LogoUrl");
   }
  }
  
  [System.Xml.Serialization.XmlArrayAttribute(Order=9)]
  public ServicePersoonBedrijfsRol[] persoonBedrijfsRollen {
   get {
    return this.persoonBedrijfsRollenField;
   }
   set {
    this.persoonBedrijfsRollenField = value;
    this.RaisePropertyChanged("persoonBedrijfsRollen");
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
