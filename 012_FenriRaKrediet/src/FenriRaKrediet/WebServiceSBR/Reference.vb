' Defines data types exchanged with an XML web service: a credential type with licence, e-mail,
' password and a checked flag; a reply with a Boolean result and a message; and a reply with
' activation fields. XmlSerializer maps each public property to an element named exactly like the
' property, in the sequence set by its Order value, within the namespace given on the type. Every
' setter stores the value and then raises PropertyChanged with the property's name, so bound views
' follow changes made by code or by deserialization through the setters.
Option Strict On
Option Explicit On


Namespace FenriRaKrediet.WebServiceSBR
    
    ''' <summary>
    ''' Serializable allows runtime serialization of the private fields as well, and
    ''' DesignerCategory "code" stops designers from opening the class as a component.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Authenticate
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields only hold values; the XML mapping sits on the properties, so renaming a
        ''' property changes the element name sent to the service.
        ''' </summary>
        Private licentieField As String
        
        Private eMailField As String
        
        Private passwordField As String
        
        Private isCheckedField As Boolean
        
        Private anyAttrField() As System.Xml.XmlAttribute
        
        ''' <summary>
        ''' Order values 0 to 3 fix the element sequence; once any element member of a type has
        ''' Order, XmlSerializer requires it on all of them, so a new element property here needs
        ''' the next value, 4.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Licentie() As String
            Get
                Return Me.licentieField
            End Get
            Set
                Me.licentieField = value
                ' Raised after the store and even when the value is unchanged; the string must
                ' match the property name exactly for bindings to refresh.
                Me.RaisePropertyChanged("Licentie")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property EMail() As String
            Get
                Return Me.eMailField
            End Get
            Set
                Me.eMailField = value
                Me.RaisePropertyChanged("EMail")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
                Me.RaisePropertyChanged("Password")
            End Set
        End Property
        
        ''' <summary>
        ''' A Boolean cannot be absent in the object, so if the element is missing on read the field
        ''' keeps False.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property IsChecked() As Boolean
            Get
                Return Me.isCheckedField
            End Get
            Set
                Me.isCheckedField = value
                Me.RaisePropertyChanged("IsChecked")
            End Set
        End Property
        
        ''' <summary>
        ''' Collects XML attributes on the element that match no member and writes them back out
        ''' when serializing, so unknown attributes survive a round trip; Nothing means there are
        ''' none.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
                Me.RaisePropertyChanged("AnyAttr")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so a derived class can raise notifications too; RaiseEvent does nothing when
        ''' no handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class responseCrudSbrLicentie
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private resultField As Boolean
        
        Private messageField As String
        
        ''' <summary>
        ''' Lowercase property names become lowercase element names; renaming either property
        ''' changes what the service reads.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property result() As Boolean
            Get
                Return Me.resultField
            End Get
            Set
                Me.resultField = value
                Me.RaisePropertyChanged("result")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                Me.RaisePropertyChanged("message")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.example/OTP-WUS-PROD/WebServicesSBR.asmx"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ResponseActivatie
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private validActivatieRequestField As Boolean
        
        Private newPasswordField As String
        
        Private iPAdresAanvraagField As String
        
        ''' <summary>
        ''' Date is a value type, so a missing element leaves the field at its default value rather
        ''' than Nothing.
        ''' </summary>
        Private datumAanvraagField As Date
        
        Private foutmeldingField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ValidActivatieRequest() As Boolean
            Get
                Return Me.validActivatieRequestField
            End Get
            Set
                Me.validActivatieRequestField = value
                Me.RaisePropertyChanged("ValidActivatieRequest")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property NewPassword() As String
            Get
                Return Me.newPasswordField
            End Get
            Set
                Me.newPasswordField = value
                Me.RaisePropertyChanged("NewPassword")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property IPAdresAanvraag() As String
            Get
                Return Me.iPAdresAanvraagField
            End Get
            Set
                Me.iPAdresAanvraagField = value
                Me.RaisePropertyChanged("IPAdresAanvraag")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property DatumAanvraag() As Date
            Get
                Return Me.datumAanvraagField
            End Get
            Set
                Me.datumAanvraagField = value
                Me.RaisePropertyChanged("DatumAanvraag")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 4 is the last element of this type; any new member goes after it with a higher
        ''' Order value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Foutmelding() As String
            Get
                Return Me.foutmeldingField
            End Get
            Set
                Me.foutmeldingField = value
                Me.RaisePropertyChanged("Foutmelding")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
