namespace BRANODEX.SBR.Manager.Domain.SBRServices {
 using System.ComponentModel;
 using System.Linq;
 using System.Xml.Serialization;

 [System.SerializableAttribute()]
 [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
 [System.Diagnostics.DebuggerStepThroughAttribute()]
 [System.ComponentModel.DesignerCategoryAttribute("code")]
 [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
 public class ServicePersoonBedrijfsRol : INotifyPropertyChanged {
  private int idField;
  private string licentienummerField;
  private string licentieHouderNaamField;
  private string licentieHouderVestigingsPlaatsField;
  private string bedrijfsnummerField;
  private string bedrijfsnaamField;
  private string plaatsField;
  private int persoonIDField;
  private ServicePersoon persoonField;
  private ServicePersoonBedrijfsRolType bedrijfsrolTypeField;
  private string bedrijfsrolTypeOmschrijvingField;
  private string functieField;
  private bool isBeheerderField;
  private bool actiefField;
  private System.DateTime startdatumField;
  private System.Nullable<System.DateTime> einddatumField;
  private System.Nullable<int> aangemaaktDoorBedrijfsRolIdField;
  private string aangemaaktDoorNaamField;
  private string mutatieLogField;
  private ServiceAutorisatie[] serviceAutorisatiesField;
  
  [System.Xml.Serialization.XmlElementAttribute(Order=0)]
  public int ID {
   get {
    return this.idField;
   }
   set {
    this.idField = value;
    this.RaisePropertyChanged("ID");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=1)]
  public string Licentienummer {
   get {
    return this.licentienummerField;
   }
   set {
    this.licentienummerField = value;
    this.RaisePropertyChanged("Licentienummer");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=2)]
  public string LicentieHouderNaam {
   get {
    return this.licentieHouderNaamField;
   }
   set {
    this.licentieHouderNaamField = value;
    this.RaisePropertyChanged("LicentieHouderNaam");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=3)]
  public string LicentieHouderVestigingsPlaats {
   get {
    return this.licentieHouderVestigingsPlaatsField;
   }
   set {
    this.licentieHouderVestigingsPlaatsField = value;
    this.RaisePropertyChanged("LicentieHouderVestigingsPlaats");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=4)]
  public string Bedrijfsnummer {
   get {
    return this.bedrijfsnummerField;
   }
   set {
    this.bedrijfsnummerField = value;
    this.RaisePropertyChanged("Bedrijfsnummer");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=5)]
  public string Bedrijfsnaam {
   get {
    return this.bedrijfsnaamField;
   }
   set {
    this.bedrijfsnaamField = value;
    this.RaisePropertyChanged("Bedrijfsnaam");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=6)]
  public string Plaats {
   get {
    return this.plaatsField;
   }
   set {
    this.plaatsField = value;
    this.RaisePropertyChanged("Plaats");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=7)]
  public int PersoonID {
   get {
    return this.persoonIDField;
   }
   set {
    this.persoonIDField = value;
    this.RaisePropertyChanged("PersoonID");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=8)]
  public ServicePersoon Persoon {
   get {
    return this.persoonField;
   }
   set {
    this.persoonField = value;
    this.RaisePropertyChanged("Persoon");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=9)]
  public ServicePersoonBedrijfsRolType BedrijfsrolType {
   get {
    return this.bedrijfsrolTypeField;
   }
   set {
    this.bedrijfsrolTypeField = value;
    this.RaisePropertyChanged("BedrijfsrolType");
   }
  }

  public string BedrijfsrolTypeDisplayName
  {
   get {
    var info = typeof(BRANODEX.SBR.ServicePersoonBedrijfsRolType).GetMember(BedrijfsrolType.ToString()).FirstOrDefault();
    if (info != null) {
     var att = info.GetCustomAttributes(typeof(System.ComponentModel.DataAnnotations.DisplayAttribute), false).SingleOrDefault();
     if (att != null)
      return ((System.ComponentModel.DataAnnotations.DisplayAttribute)att).Name;
    }
    return BedrijfsrolType.ToString();
   }
  }

  [System.Xml.Serialization.XmlElementAttribute(Order=10)]
  public string BedrijfsrolTypeOmschrijving {
   get {
    return this.bedrijfsrolTypeOmschrijvingField;
   }
   set {
    this.bedrijfsrolTypeOmschrijvingField = value;
    this.RaisePropertyChanged("BedrijfsrolTypeOmschrijving");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=11)]
  public string Functie {
   get {
    return this.functieField;
   }
   set {
    this.functieField = value;
    this.RaisePropertyChanged("Functie");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=12)]
  public bool IsBeheerder {
   get {
    return this.isBeheerderField;
   }
   set {
    this.isBeheerderField = value;
    this.RaisePropertyChanged("IsBeheerder");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=13)]
  public bool Actief {
   get {
    return this.actiefField;
   }
   set {
    this.actiefField = value;
    this.RaisePropertyChanged("Actief");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=14)]
  public System.DateTime Startdatum {
   get {
    return this.startdatumField;
   }
   set {
    this.startdatumField = value;
    this.RaisePropertyChanged("Startdatum");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=15)]
  public System.Nullable<System.DateTime> Einddatum {
   get {
    return this.einddatumField;
   }
   set {
    this.einddatumField = value;
    this.RaisePropertyChanged("Einddatum");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=16)]
  public System.Nullable<int> AangemaaktDoorBedrijfsRolId {
   get {
    return this.aangemaaktDoorBedrijfsRolIdField;
   }
   set {
    this.aangemaaktDoorBedrijfsRolIdField = value;
    this.RaisePropertyChanged("AangemaaktDoorBedrijfsRolId");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=17)]
  public string AangemaaktDoorNaam {
   get {
    return this.aangemaaktDoorNaamField;
   }
   set {
    this.aangemaaktDoorNaamField = value;
    this.RaisePropertyChanged("AangemaaktDoorNaam");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=18)]
  public string MutatieLog {
   get {
    return this.mutatieLogField;
   }
   set {
    this.mutatieLogField = value;
    this.RaisePropertyChanged("MutatieLog");
   }
  }
  
  [System.Xml.Serialization.XmlArrayAttribute(Order=19)]
  public ServiceAutorisatie[] ServiceAutorisaties {
   get {
    return this.serviceAutorisatiesField;
   }
   set {
    this.serviceAutorisatiesField = value;
    this.RaisePropertyChanged("ServiceAutorisaties");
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
