namespace BRANODEX.SBR.Manager.Domain.SBRServices {
 using System.ComponentModel;
 using System.Xml.Serialization;

 [System.SerializableAttribute()]
 [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0")]
 [System.Diagnostics.DebuggerStepThroughAttribute()]
 [System.ComponentModel.DesignerCategoryAttribute("code")]
 [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
 public class ServiceSbrReportEdit : INotifyPropertyChanged {
  private int idField;
  private int sbrReportIdField;
  private int editedByPersoonBedrijfsRolIdField;
  private System.Nullable<int> editedByPmPersoneelEigenIdField;
  private System.Nullable<System.DateTime> editStartedField;
  private System.Nullable<System.DateTime> editEndedField;
  private int editStateField;
  private System.Nullable<int> sequenceIdField;
  private string dataSetJSONField;
  private string dataSetXMLField;
  private string acceptTokenField;
  private string xBRLInstanceField;
  private System.Nullable<int> openedByPersoonBedrijfsRolIdField;

  [System.Xml.Serialization.XmlElementAttribute(Order=0)]
  public int Id {
   get {
    return this.idField;
   }
   set {
    this.idField = value;
    this.RaisePropertyChanged("Id");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=1)]
  public int SbrReportId {
   get {
    return this.sbrReportIdField;
   }
   set {
    this.sbrReportIdField = value;
    this.RaisePropertyChanged("SbrReportId");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=2)]
  public int EditedByPersoonBedrijfsRolId {
   get {
    return this.editedByPersoonBedrijfsRolIdField;
   }
   set {
    this.editedByPersoonBedrijfsRolIdField = value;
    this.RaisePropertyChanged("EditedByPersoonBedrijfsRolId");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=3)]
  public System.Nullable<int> EditedByPmPersoneelEigenId {
   get {
    return this.editedByPmPersoneelEigenIdField;
   }
   set {
    this.editedByPmPersoneelEigenIdField = value;
    this.RaisePropertyChanged("EditedByPmPersoneelEigenId");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=4)]
  public System.Nullable<System.DateTime> EditStarted {
   get {
    return this.editStartedField;
   }
   set {
    this.editStartedField = value;
    this.RaisePropertyChanged("EditStarted");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=5)]
  public System.Nullable<System.DateTime> EditEnded {
   get {
    return this.editEndedField;
   }
   set {
    this.editEndedField = value;
    this.RaisePropertyChanged("EditEnded");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=6)]
  public int EditState {
   get {
    return this.editStateField;
   }
   set {
    this.editStateField = value;
    this.RaisePropertyChanged("EditState");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=7)]
  public System.Nullable<int> SequenceId {
   get {
    return this.sequenceIdField;
   }
   set {
    this.sequenceIdField = value;
    this.RaisePropertyChanged("SequenceId");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=8)]
  public string DataSetJSON {
   get {
    return this.dataSetJSONField;
   }
   set {
    this.dataSetJSONField = value;
    this.RaisePropertyChanged("DataSetJSON");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=9)]
  public string DataSetXML {
   get {
    return this.dataSetXMLField;
   }
   set {
    this.dataSetXMLField = value;
    this.RaisePropertyChanged("DataSetXML");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(Order=10)]
  public string AcceptToken {
   get {
    return this.acceptTokenField;
   }
   set {
    this.acceptTokenField = value;
    this.RaisePropertyChanged("AcceptToken");
   }
  }

  [System.Xml.Serialization.XmlElementAttribute(Order=11)]
  public string XBRLInstance {
   get {
    return this.xBRLInstanceField;
   }
   set {
    this.xBRLInstanceField = value;
    this.RaisePropertyChanged("XBRLInstance");
   }
  }
  
  [System.Xml.Serialization.XmlElementAttribute(IsNullable=true, Order=12)]
  public System.Nullable<int> OpenedByPersoonBedrijfsRolId {
   get {
    return this.openedByPersoonBedrijfsRolIdField;
   }
   set {
    this.openedByPersoonBedrijfsRolIdField = value;
    this.RaisePropertyChanged("OpenedByPersoonBedrijfsRolId");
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
