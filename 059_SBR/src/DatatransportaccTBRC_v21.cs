using System.Xml.Serialization;

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.acc-sbr.nl/sbr/dataTransport/v2.1/2020-01-01")]
[System.Xml.Serialization.XmlRootAttribute(Namespace="http://www.acc-sbr.nl/sbr/dataTransport/v2.1/2020-01-01", IsNullable=false)]
public enum FinancialStatementsType {
    
    /// <remarks/>
    SeparateMember,
    
    /// <remarks/>
    ConsolidatedMember,
    
    /// <remarks/>
    CompoundMember,
    
    /// <remarks/>
    DAEBActivitiesMember,
    
    /// <remarks/>
    NonDAEBActivitiesMember,
    
    /// <remarks/>
    CompoundNonDAEBActivitiesMember,
    
    /// <remarks/>
    DAEBNonDAEBActivitiesCompoundMember,
    
    /// <remarks/>
    DAEBNonDAEBActivitiesMember,
    
    /// <remarks/>
    NonDaebAndCompoundMember,
}

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acc-sbr.nl/sbr/dataTransport/v2.1/2020-01-01", IncludeInSchema=false)]
public enum ItemsChoiceType1 {
    
    /// <remarks/>
    dataElement,
    
    /// <remarks/>
    elementId,
    
    /// <remarks/>
    elementValue,
}

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.acc-sbr.nl/sbr/dataTransport/v2.1/2020-01-01")]
[System.Xml.Serialization.XmlRootAttribute(Namespace="http://www.acc-sbr.nl/sbr/dataTransport/v2.1/2020-01-01", IsNullable=false)]
public enum periodFilter {
    
    /// <remarks/>
    PREPREVIOUS,
    
    /// <remarks/>
    PREVIOUS,
    
    /// <remarks/>
    CURRENT,
    
    /// <remarks/>
    FIRST,
    
    /// <remarks/>
    SECOND,
    
    /// <remarks/>
    THIRD,
    
    /// <remarks/>
    FOURTH,
    
    /// <remarks/>
    FIFTH,
}
