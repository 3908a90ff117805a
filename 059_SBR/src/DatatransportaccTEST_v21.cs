/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://www.acc-sbr.nl/sbr/common/v2.1/2020-01-01")]
[System.Xml.Serialization.XmlRootAttribute(Namespace="http://www.acc-sbr.nl/sbr/common/v2.1/2020-01-01", IsNullable=false)]
public enum type {
    
    /// <remarks/>
    saldibalans,
    
    /// <remarks/>
    rapportage,
}

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acc-sbr.nl/sbr/common/v2.1/2020-01-01", IncludeInSchema=false)]
public enum ItemsChoiceType {
    
    /// <remarks/>
    comment,
    
    /// <remarks/>
    connection,
    
    /// <remarks/>
    dateCreation,
    
    /// <remarks/>
    dateModification,
    
    /// <remarks/>
    entrypoint,
    
    /// <remarks/>
    filter,
    
    /// <remarks/>
    lang,
    
    /// <remarks/>
    name,
    
    /// <remarks/>
    type,
    
    /// <remarks/>
    version,
}
