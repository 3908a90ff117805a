namespace BRANODEX.SBR.Manager.Domain.SBRServices {
 using System.ComponentModel;
 using System.Xml.Serialization;

 [System.SerializableAttribute()]
 [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
 [System.Diagnostics.DebuggerStepThroughAttribute()]
 [System.ComponentModel.DesignerCategoryAttribute("code")]
 [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
 public class ServiceAutorisatie : INotifyPropertyChanged {
  private string licentieNummerField;
  private int persoonBedrijfsRolIDField;
  private string berichtSoortField;
  private AutorisatieFlags autorisatieField;
  private bool renderenField;
  private bool genererenField;
  private bool fiatterenField;
  private bool beherenField;
  private bool raadplegenField;
  private bool verzendenField;
  
  [System.Xml.Serialization.XmlElementAttribute(Order=0)]
  public string LicentieNummer {
   get {
    return this.licentieNummerField;
   }
   set {
    this.licentieNummerField = value;
    this.RaisePropertyChanged("LicentieNummer");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=1)]
  public int PersoonBedrijfsRolID {
   get {
    return this.persoonBedrijfsRolIDField;
   }
   set {
    this.persoonBedrijfsRolIDField = value;
    this.RaisePropertyChanged("PersoonBedrijfsRolID");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=2)]
  public string BerichtSoort {
   get {
    return this.berichtSoortField;
   }
   set {
    this.berichtSoortField = value;
    this.RaisePropertyChanged("BerichtSoort");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=3)]
  public AutorisatieFlags Autorisatie {
   get {
    return this.autorisatieField;
   }
   set {
    this.autorisatieField = value;
    this.RaisePropertyChanged("Autorisatie");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=4)]
  public bool Renderen {
   get {
    return this.renderenField;
   }
   set {
    this.renderenField = value;
    this.RaisePropertyChanged("Renderen");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=5)]
  public bool Genereren {
   get {
    return this.genererenField;
   }
   set {
    this.genererenField = value;
    this.RaisePropertyChanged("Genereren");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=6)]
  public bool Fiatteren {
   get {
    return this.fiatterenField;
   }
   set {
    this.fiatterenField = value;
    this.RaisePropertyChanged("Fiatteren");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=7)]
  public bool Beheren {
   get {
    return this.beherenField;
   }
   set {
    this.beherenField = value;
    this.RaisePropertyChanged("Beheren");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=8)]
  public bool Raadplegen {
   get {
    return this.raadplegenField;
   }
   set {
    this.raadplegenField = value;
    this.RaisePropertyChanged("Raadplegen");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=9)]
  public bool Verzenden {
   get {
    return this.verzendenField;
   }
   set {
    this.verzendenField = value;
    this.RaisePropertyChanged("Verzenden");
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
