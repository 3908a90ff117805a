' Declares types for the VIES checkVat SOAP service: an enum in the service's types namespace,
' plus handler delegates for the completion events of asynchronous checkVat and checkVatApprox
' calls.
Option Strict On
Option Explicit On


Namespace eu.europa.ec
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:ec.europa.eu:taxud:vies:services:checkVat:types")>  _
    Public Enum matchCode
        
        ''' <summary>
        ''' Item1 and Item2 are only the code names. XmlEnumAttribute makes the serializer read and
        ''' write the values "1" and "2".
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")>  _
        Item1
        
        <System.Xml.Serialization.XmlEnumAttribute("2")>  _
        Item2
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub checkVatCompletedEventHandler(ByVal sender As Object, ByVal e As checkVatCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub checkVatApproxCompletedEventHandler(ByVal sender As Object, ByVal e As checkVatApproxCompletedEventArgs)
    
End Namespace
