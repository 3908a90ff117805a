namespace BRANODEX.SBR.Manager.Domain.SBRServices {
 using System.ComponentModel;
 using System.Xml.Serialization;

 [System.SerializableAttribute()]
 [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
 [System.Diagnostics.DebuggerStepThroughAttribute()]
 [System.ComponentModel.DesignerCategoryAttribute("code")]
 [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
 public class ServiceUserActivatie : INotifyPropertyChanged {
  private int iDENTField;
  private System.Nullable<int> persoonIdActivatieField;
  private string activatieparameterField;
  private System.Nullable<int> toegevoegdDoorPersoonBedrijfsRolIdField;
  private string naamToegevoegdDoorField;
  private System.Nullable<System.DateTime> datumAanvraagField;
  private string iPadresActivatieField;
  private bool afgehandeldField;
  private System.Nullable<System.DateTime> datumAfgehandeldField;
  private System.Nullable<int> activatieRedenField;
  private string activatieRedenTextField;
  private System.Nullable<bool> geDeactiveerdField;
  private System.Nullable<System.DateTime> deactivatieDatumField;
  private System.Nullable<int> geDeactiveerdDoorPersoonBedrijfsRolIdField;
  private string naamGedeactiveerdDoorField;
  private System.Nullable<int> deactivatieRedenField;
  private string nieuwEmailAdressField;
  private System.Nullable<System.DateTime> datumEindeAbonnementField;
  private string deactivatieRedenOmschrijvingField;
  private bool verlopenField;

  [System.Xml.Serialization.XmlElementAttribute(Order=0)]
  public int IDENT {
   get {
    return this.iDENTField;
   }
   set {
    this.iDENTField = value;
    this.RaisePropertyChanged("IDENT");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=1)]
  public System.Nullable<int> PersoonIdActivatie {
   get {
    return this.persoonIdActivatieField;
   }
   set {
    this.persoonIdActivatieField = value;
    this.RaisePropertyChanged("PersoonIdActivatie");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=2)]
  public string Activatieparameter {
   get {
    return this.activatieparameterField;
   }
   set {
    this.activatieparameterField = value;
    this.RaisePropertyChanged("Activatieparameter");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=3)]
  public System.Nullable<int> ToegevoegdDoorPersoonBedrijfsRolId {
   get {
    return this.toegevoegdDoorPersoonBedrijfsRolIdField;
   }
   set {
    this.toegevoegdDoorPersoonBedrijfsRolIdField = value;
    this.RaisePropertyChanged("ToegevoegdDoorPersoonBedrijfsRolId");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=4)]
  public string NaamToegevoegdDoor {
   get {
    return this.naamToegevoegdDoorField;
   }
   set {
    this.naamToegevoegdDoorField = value;
    this.RaisePropertyChanged("NaamToegevoegdDoor");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=5)]
  public System.Nullable<System.DateTime> DatumAanvraag {
   get {
    return this.datumAanvraagField;
   }
   set {
    this.datumAanvraagField = value;
    this.RaisePropertyChanged("DatumAanvraag");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=6)]
  public string IPadresActivatie {
   get {
    return this.iPadresActivatieField;
   }
   set {
    this.iPadresActivatieField = value;
    this.RaisePropertyChanged("IPadresActivatie");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=7)]
  public bool Afgehandeld {
   get {
    return this.afgehandeldField;
   }
   set {
    this.afgehandeldField = value;
    this.RaisePropertyChanged("Afgehandeld");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=8)]
  public System.Nullable<System.DateTime> DatumAfgehandeld {
   get {
    return this.datumAfgehandeldField;
   }
   set {
    this.datumAfgehandeldField = value;
    this.RaisePropertyChanged("DatumAfgehandeld");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=9)]
  public System.Nullable<int> ActivatieReden {
   get {
    return this.activatieRedenField;
   }
   set {
    this.activatieRedenField = value;
    this.RaisePropertyChanged("ActivatieReden");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=10)]
  public string ActivatieRedenText {
   get {
    return this.activatieRedenTextField;
   }
   set {
    this.activatieRedenTextField = value;
    this.RaisePropertyChanged("ActivatieRedenText");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=11)]
  public System.Nullable<bool> GeDeactiveerd {
   get {
    return this.geDeactiveerdField;
   }
   set {
    this.geDeactiveerdField = value;
    this.RaisePropertyChanged("GeDeactiveerd");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=12)]
  public System.Nullable<System.DateTime> DeactivatieDatum {
   get {
    return this.deactivatieDatumField;
   }
   set {
    this.deactivatieDatumField = value;
    this.RaisePropertyChanged("DeactivatieDatum");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=13)]
  public System.Nullable<int> GeDeactiveerdDoorPersoonBedrijfsRolId {
   get {
    return this.geDeactiveerdDoorPersoonBedrijfsRolIdField;
   }
   set {
    this.geDeactiveerdDoorPersoonBedrijfsRolIdField = value;
    this.RaisePropertyChanged("GeDeactiveerdDoorPersoonBedrijfsRolId");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=14)]
  public string NaamGedeactiveerdDoor {
   get {
    return this.naamGedeactiveerdDoorField;
   }
   set {
    this.naamGedeactiveerdDoorField = value;
    this.RaisePropertyChanged("NaamGedeactiveerdDoor");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=15)]
  public System.Nullable<int> DeactivatieReden {
   get {
    return this.deactivatieRedenField;
   }
   set {
    this.deactivatieRedenField = value;
    this.RaisePropertyChanged("DeactivatieReden");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=16)]
  public string NieuwEmailAdress {
   get {
    return this.nieuwEmailAdressField;
   }
   set {
    this.nieuwEmailAdressField = value;
    this.RaisePropertyChanged("NieuwEmailAdress");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=17)]
  public System.Nullable<System.DateTime> DatumEindeAbonnement {
   get {
    return this.datumEindeAbonnementField;
   }
   set {
    this.datumEindeAbonnementField = value;
    this.RaisePropertyChanged("DatumEindeAbonnement");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=18)]
  public string DeactivatieRedenOmschrijving {
   get {
    return this.deactivatieRedenOmschrijvingField;
   }
   set {
    this.deactivatieRedenOmschrijvingField = value;
    this.RaisePropertyChanged("DeactivatieRedenOmschrijving");
   }
  }

  public string AfgehandeldTekst
  {
   get {
    return (this.DatumAfgehandeld == null) ? "" : "Deze actie is afgehandeld/geactiveerd op " + this.DatumAfgehandeld.ToString();
   }
  }

  [System.Xml.Serialization.XmlElementAttribute(Order=19)]
  public bool Verlopen {
   get {
    return this.verlopenField;
   }
   set {
    this.verlopenField = value;
    this.RaisePropertyChanged("Verlopen");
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
