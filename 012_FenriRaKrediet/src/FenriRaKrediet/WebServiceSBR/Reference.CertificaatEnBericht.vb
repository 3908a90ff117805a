' Six classes hold the values exchanged with the web service as XML, and they share no state with
' one another. Each class keeps one private field per public property. XmlSerializer reads and
' writes these properties as child elements, in the sequence fixed by their Order values, inside
' the service's XML namespace. Every setter stores the value and then calls the class's own
' RaisePropertyChanged, so listeners hear of each assignment, including those the serializer makes
' while reading a reply. Byte arrays travel as base64 text, and the nullable numbers and dates
' travel as nil-marked elements when empty.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace FenriRaKrediet.WebServiceSBR
    
    ''' <summary>
    ''' Serializable lets the runtime formatters copy the private fields, and DebuggerStepThrough
    ''' makes the debugger step over these members. XmlType places the type, under the exact name
    ''' response, in the service's XML namespace. Elements that arrive in another namespace do not
    ''' bind to these properties and are skipped as unknown.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class response
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for status. It stays Nothing until a setter or the serializer assigns it,
        ''' and while it is Nothing XmlSerializer leaves the element out of the output.
        ''' </summary>
        Private statusField As String
        
        ''' <summary>
        ''' A Boolean defaults to False, so a reply that omits the verzonden element reads the same
        ''' as one that sends false.
        ''' </summary>
        Private verzondenField As Boolean
        
        ''' <summary>
        ''' Holds the fouten text exactly as received; nothing in this class splits or parses it.
        ''' </summary>
        Private foutenField As String
        
        ''' <summary>
        ''' Order values 0, 1 and 2 fix the element sequence as status, verzonden, fouten. Once any
        ''' member carries an Order, XmlSerializer requires one on every serialized member, so
        ''' adding a property without Order makes creating the serializer throw.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                ' The event fires on every assignment, even when the new value equals the old one,
                ' because the setter compares nothing first.
                Me.RaisePropertyChanged("status")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property verzonden() As Boolean
            Get
                Return Me.verzondenField
            End Get
            Set
                Me.verzondenField = value
                ' The string passed must match the property name exactly, or bindings keyed on
                ' verzonden will not refresh; renaming the property means changing this literal
                ' too.
                Me.RaisePropertyChanged("verzonden")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property fouten() As String
            Get
                Return Me.foutenField
            End Get
            Set
                Me.foutenField = value
                Me.RaisePropertyChanged("fouten")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event makes VB create a hidden delegate field named PropertyChangedEvent,
        ''' which RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each setter calls this after storing the new value, so a handler that reads the property
        ''' back sees the updated value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate into a local means that a handler removed on another thread,
            ' between the check and the call, cannot leave Nothing to be invoked.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and nothing is raised, so a setter then
            ' costs only the field write.
            If (Not (propertyChanged) Is Nothing) Then
                ' A multicast delegate runs its handlers in subscription order. An exception from
                ' one handler stops the rest and propagates out of the setter, after the field has
                ' already changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Carries the same attribute set as response. XmlSerializer uses ServiceCertificaat, exactly
    ''' as cased, as the type name within the service's namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceCertificaat
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private wachtWoordField As String
        
        Private idBelanghebbendeField As String
        
        Private naamField As String
        
        Private berichtSoortField As String
        
        ''' <summary>
        ''' IsDefault and Cancelled start as False and are only ever what a caller or the serializer
        ''' sets; nothing here links them to each other or to the dates.
        ''' </summary>
        Private isDefaultField As Boolean
        
        Private cancelledField As Boolean
        
        Private licentieNummerField As String
        
        ''' <summary>
        ''' The Certificate property hands out and takes this array reference itself. Changing the
        ''' array's bytes from outside therefore changes this object without raising any
        ''' PropertyChanged event.
        ''' </summary>
        Private certificateField() As Byte
        
        ''' <summary>
        ''' The same reference sharing applies to the token array.
        ''' </summary>
        Private tokenField() As Byte
        
        Private caIssuerField As String
        
        Private serienummerField As String
        
        Private subjectField As String
        
        ''' <summary>
        ''' A Date field starts at Date.MinValue, and notBefore still holds that value after reading
        ''' a reply that leaves the element out.
        ''' </summary>
        Private notBeforeField As Date
        
        Private notAfterField As Date
        
        ''' <summary>
        ''' Orders 0 through 13 set the element sequence from WachtWoord to notAfter. The written
        ''' sequence follows these numbers, so inserting a property in the middle shifts every later
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property WachtWoord() As String
            Get
                Return Me.wachtWoordField
            End Get
            Set
                Me.wachtWoordField = value
                Me.RaisePropertyChanged("WachtWoord")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property IdBelanghebbende() As String
            Get
                Return Me.idBelanghebbendeField
            End Get
            Set
                Me.idBelanghebbendeField = value
                Me.RaisePropertyChanged("IdBelanghebbende")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Naam() As String
            Get
                Return Me.naamField
            End Get
            Set
                Me.naamField = value
                Me.RaisePropertyChanged("Naam")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property BerichtSoort() As String
            Get
                Return Me.berichtSoortField
            End Get
            Set
                Me.berichtSoortField = value
                Me.RaisePropertyChanged("BerichtSoort")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property IsDefault() As Boolean
            Get
                Return Me.isDefaultField
            End Get
            Set
                Me.isDefaultField = value
                Me.RaisePropertyChanged("IsDefault")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Cancelled() As Boolean
            Get
                Return Me.cancelledField
            End Get
            Set
                Me.cancelledField = value
                Me.RaisePropertyChanged("Cancelled")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property LicentieNummer() As String
            Get
                Return Me.licentieNummerField
            End Get
            Set
                Me.licentieNummerField = value
                Me.RaisePropertyChanged("LicentieNummer")
            End Set
        End Property
        
        ''' <summary>
        ''' DataType base64Binary makes XmlSerializer write the bytes as a single base64 text
        ''' element and decode it back when reading. A Nothing array leaves the element out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=7)>  _
        Public Property Certificate() As Byte()
            Get
                Return Me.certificateField
            End Get
            Set
                Me.certificateField = value
                Me.RaisePropertyChanged("Certificate")
            End Set
        End Property
        
        ''' <summary>
        ''' The element name is token in lower case, taken straight from the property name. XML
        ''' names are case-sensitive, so renaming this property to Token would change what is
        ''' written and what is matched on reading.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=8)>  _
        Public Property token() As Byte()
            Get
                Return Me.tokenField
            End Get
            Set
                Me.tokenField = value
                Me.RaisePropertyChanged("token")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property caIssuer() As String
            Get
                Return Me.caIssuerField
            End Get
            Set
                Me.caIssuerField = value
                Me.RaisePropertyChanged("caIssuer")
            End Set
        End Property
        
        ''' <summary>
        ''' serienummer is kept as a string, so whatever digits or separators arrive are stored as
        ''' sent, with no numeric conversion.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property serienummer() As String
            Get
                Return Me.serienummerField
            End Get
            Set
                Me.serienummerField = value
                Me.RaisePropertyChanged("serienummer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property subject() As String
            Get
                Return Me.subjectField
            End Get
            Set
                Me.subjectField = value
                Me.RaisePropertyChanged("subject")
            End Set
        End Property
        
        ''' <summary>
        ''' The value is written in xs:dateTime form. The Date's Kind decides whether a time-zone
        ''' offset appears in the text: none for Unspecified, an offset for Local, and Z for Utc.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property notBefore() As Date
            Get
                Return Me.notBeforeField
            End Get
            Set
                Me.notBeforeField = value
                Me.RaisePropertyChanged("notBefore")
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing here checks that notAfter is later than notBefore; each date is stored as given.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property notAfter() As Date
            Get
                Return Me.notAfterField
            End Get
            Set
                Me.notAfterField = value
                Me.RaisePropertyChanged("notAfter")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event and raiser, so handlers attached to one object never
        ''' hear of changes on another.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Being Protected, this lets a class derived from ServiceCertificaat raise the event for
        ''' properties it adds.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' XmlType puts ServiceBericht in the same namespace as the other classes, so instances can
    ''' appear inside the same service messages.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceBericht
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' An Integer defaults to 0, so a reply without IDENT yields 0 rather than an error, and 0
        ''' cannot be told apart from a sent zero.
        ''' </summary>
        Private iDENTField As Integer
        
        Private licentieNummerField As String
        
        Private klantNummerField As String
        
        Private berichtSoortField As String
        
        Private kenMerkField As String
        
        ''' <summary>
        ''' DatumTijd is non-nullable, so an absent element leaves Date.MinValue rather than an
        ''' empty value.
        ''' </summary>
        Private datumTijdField As Date
        
        Private berichtField As String
        
        ''' <summary>
        ''' This is a nullable integer: HasValue stays False until a number is assigned or read.
        ''' </summary>
        Private aanleverIdField As System.Nullable(Of Integer)
        
        Private afgehandeldField As Boolean
        
        ''' <summary>
        ''' IDENT is first in the element sequence (Order 0) and Afgehandeld is last (Order 8);
        ''' changing any of these numbers reorders the written XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property IDENT() As Integer
            Get
                Return Me.iDENTField
            End Get
            Set
                Me.iDENTField = value
                Me.RaisePropertyChanged("IDENT")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property LicentieNummer() As String
            Get
                Return Me.licentieNummerField
            End Get
            Set
                Me.licentieNummerField = value
                Me.RaisePropertyChanged("LicentieNummer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property KlantNummer() As String
            Get
                Return Me.klantNummerField
            End Get
            Set
                Me.klantNummerField = value
                Me.RaisePropertyChanged("KlantNummer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property BerichtSoort() As String
            Get
                Return Me.berichtSoortField
            End Get
            Set
                Me.berichtSoortField = value
                Me.RaisePropertyChanged("BerichtSoort")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property KenMerk() As String
            Get
                Return Me.kenMerkField
            End Get
            Set
                Me.kenMerkField = value
                Me.RaisePropertyChanged("KenMerk")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property DatumTijd() As Date
            Get
                Return Me.datumTijdField
            End Get
            Set
                Me.datumTijdField = value
                Me.RaisePropertyChanged("DatumTijd")
            End Set
        End Property
        
        ''' <summary>
        ''' Bericht holds the message body as one string. If it contains markup, XmlSerializer
        ''' escapes it as text rather than embedding it as elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property Bericht() As String
            Get
                Return Me.berichtField
            End Get
            Set
                Me.berichtField = value
                Me.RaisePropertyChanged("Bericht")
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable true makes an empty AanleverId travel as an element marked xsi:nil instead of
        ''' disappearing, and reading that marker gives back Nothing. A number is written as plain
        ''' text, for example 42 as 42.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=7)>  _
        Public Property AanleverId() As System.Nullable(Of Integer)
            Get
                Return Me.aanleverIdField
            End Get
            Set
                Me.aanleverIdField = value
                Me.RaisePropertyChanged("AanleverId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property Afgehandeld() As Boolean
            Get
                Return Me.afgehandeldField
            End Get
            Set
                ' Setting Afgehandeld to the value it already has still raises the event, because
                ' no comparison is made first.
                Me.afgehandeldField = value
                Me.RaisePropertyChanged("Afgehandeld")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' This uses the same local-copy pattern as in the other classes, so a concurrent
            ' unsubscribe cannot cause an invoke on Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' ServiceAdres follows the same pattern as the other classes: fourteen ordered elements, each
    ''' raising PropertyChanged when set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceAdres
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private klantNummerField As String
        
        Private naamField As String
        
        Private straatField As String
        
        Private huisNummerField As String
        
        Private postcodeField As String
        
        Private plaatsField As String
        
        Private landField As String
        
        ''' <summary>
        ''' The code-like values SBICode, OBNummer and RSINNummer are all plain strings, so they are
        ''' neither validated nor reformatted here.
        ''' </summary>
        Private sBICodeField As String
        
        ''' <summary>
        ''' Backing array for Logo; the property exposes this same array reference.
        ''' </summary>
        Private logoField() As Byte
        
        Private fiatKlantField As Boolean
        
        Private fiatIntermediairField As Boolean
        
        Private oBNummerField As String
        
        Private rSINNummerField As String
        
        ''' <summary>
        ''' Logo and LogoImageType are independent values, and setting one neither checks nor
        ''' changes the other.
        ''' </summary>
        Private logoImageTypeField As String
        
        ''' <summary>
        ''' KlantNummer comes first in the sequence and is a string, so leading zeros survive the
        ''' round trip; for example, 00123 is written back as 00123.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property KlantNummer() As String
            Get
                Return Me.klantNummerField
            End Get
            Set
                Me.klantNummerField = value
                Me.RaisePropertyChanged("KlantNummer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Naam() As String
            Get
                Return Me.naamField
            End Get
            Set
                Me.naamField = value
                Me.RaisePropertyChanged("Naam")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Straat() As String
            Get
                Return Me.straatField
            End Get
            Set
                Me.straatField = value
                Me.RaisePropertyChanged("Straat")
            End Set
        End Property
        
        ''' <summary>
        ''' HuisNummer is held as text, so values with letters or suffixes pass through unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property HuisNummer() As String
            Get
                Return Me.huisNummerField
            End Get
            Set
                Me.huisNummerField = value
                Me.RaisePropertyChanged("HuisNummer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Postcode() As String
            Get
                Return Me.postcodeField
            End Get
            Set
                Me.postcodeField = value
                Me.RaisePropertyChanged("Postcode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Plaats() As String
            Get
                Return Me.plaatsField
            End Get
            Set
                Me.plaatsField = value
                Me.RaisePropertyChanged("Plaats")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property Land() As String
            Get
                Return Me.landField
            End Get
            Set
                Me.landField = value
                Me.RaisePropertyChanged("Land")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property SBICode() As String
            Get
                Return Me.sBICodeField
            End Get
            Set
                Me.sBICodeField = value
                Me.RaisePropertyChanged("SBICode")
            End Set
        End Property
        
        ''' <summary>
        ''' A Logo array is base64-encoded whole into one element, so its text grows by about a
        ''' third over the byte count: 300 bytes become 400 characters.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=8)>  _
        Public Property Logo() As Byte()
            Get
                Return Me.logoField
            End Get
            Set
                Me.logoField = value
                Me.RaisePropertyChanged("Logo")
            End Set
        End Property
        
        ''' <summary>
        ''' FiatKlant and FiatIntermediair are separate flags with no rule between them here; both
        ''' can be True at once.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property FiatKlant() As Boolean
            Get
                Return Me.fiatKlantField
            End Get
            Set
                Me.fiatKlantField = value
                Me.RaisePropertyChanged("FiatKlant")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property FiatIntermediair() As Boolean
            Get
                Return Me.fiatIntermediairField
            End Get
            Set
                Me.fiatIntermediairField = value
                Me.RaisePropertyChanged("FiatIntermediair")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property OBNummer() As String
            Get
                Return Me.oBNummerField
            End Get
            Set
                Me.oBNummerField = value
                Me.RaisePropertyChanged("OBNummer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property RSINNummer() As String
            Get
                Return Me.rSINNummerField
            End Get
            Set
                Me.rSINNummerField = value
                Me.RaisePropertyChanged("RSINNummer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property LogoImageType() As String
            Get
                Return Me.logoImageTypeField
            End Get
            Set
                Me.logoImageTypeField = value
                Me.RaisePropertyChanged("LogoImageType")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The event argument carries only the property name and not the old or new value, so
        ''' handlers must read the property again.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' The class name sets the XML type name, so renaming ServiceListWebManagerAccount would change
    ''' the schema type that XmlSerializer expects in the service's namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceListWebManagerAccount
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' PersoonId and PersoonBedrijfsRolID are plain Integers that default to 0 when their
        ''' elements are absent.
        ''' </summary>
        Private persoonIdField As Integer
        
        Private persoonBedrijfsRolIDField As Integer
        
        Private bedrijfsrolTypeNaamField As String
        
        Private bedrijfsNummerField As String
        
        Private bedrijfsNaamField As String
        
        Private eMailField As String
        
        Private fiatterenField As Boolean
        
        ''' <summary>
        ''' These four nullable dates let the row say that a begin or end date is unknown, which a
        ''' plain Date could only express through Date.MinValue.
        ''' </summary>
        Private rolBeginDatumField As System.Nullable(Of Date)
        
        Private rolEindDatumField As System.Nullable(Of Date)
        
        Private rolActiefField As Boolean
        
        Private webmanagerAccountField As Boolean
        
        Private webManagerBeginDatumField As System.Nullable(Of Date)
        
        Private webManagerEindDatumField As System.Nullable(Of Date)
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property PersoonId() As Integer
            Get
                Return Me.persoonIdField
            End Get
            Set
                Me.persoonIdField = value
                Me.RaisePropertyChanged("PersoonId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property PersoonBedrijfsRolID() As Integer
            Get
                Return Me.persoonBedrijfsRolIDField
            End Get
            Set
                Me.persoonBedrijfsRolIDField = value
                Me.RaisePropertyChanged("PersoonBedrijfsRolID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property BedrijfsrolTypeNaam() As String
            Get
                Return Me.bedrijfsrolTypeNaamField
            End Get
            Set
                Me.bedrijfsrolTypeNaamField = value
                Me.RaisePropertyChanged("BedrijfsrolTypeNaam")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property BedrijfsNummer() As String
            Get
                Return Me.bedrijfsNummerField
            End Get
            Set
                Me.bedrijfsNummerField = value
                Me.RaisePropertyChanged("BedrijfsNummer")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property BedrijfsNaam() As String
            Get
                Return Me.bedrijfsNaamField
            End Get
            Set
                Me.bedrijfsNaamField = value
                Me.RaisePropertyChanged("BedrijfsNaam")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property EMail() As String
            Get
                Return Me.eMailField
            End Get
            Set
                Me.eMailField = value
                Me.RaisePropertyChanged("EMail")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property Fiatteren() As Boolean
            Get
                Return Me.fiatterenField
            End Get
            Set
                Me.fiatterenField = value
                Me.RaisePropertyChanged("Fiatteren")
            End Set
        End Property
        
        ''' <summary>
        ''' An empty RolBeginDatum is sent as an xsi:nil element and read back as Nothing, so unset
        ''' and absent give the same result after reading.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=7)>  _
        Public Property RolBeginDatum() As System.Nullable(Of Date)
            Get
                Return Me.rolBeginDatumField
            End Get
            Set
                Me.rolBeginDatumField = value
                Me.RaisePropertyChanged("RolBeginDatum")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=8)>  _
        Public Property RolEindDatum() As System.Nullable(Of Date)
            Get
                Return Me.rolEindDatumField
            End Get
            Set
                Me.rolEindDatumField = value
                Me.RaisePropertyChanged("RolEindDatum")
            End Set
        End Property
        
        ''' <summary>
        ''' RolActief is stored as sent. It is not derived from RolBeginDatum or RolEindDatum, so
        ''' the three values can disagree.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property RolActief() As Boolean
            Get
                Return Me.rolActiefField
            End Get
            Set
                Me.rolActiefField = value
                Me.RaisePropertyChanged("RolActief")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property WebmanagerAccount() As Boolean
            Get
                Return Me.webmanagerAccountField
            End Get
            Set
                Me.webmanagerAccountField = value
                Me.RaisePropertyChanged("WebmanagerAccount")
            End Set
        End Property
        
        ''' <summary>
        ''' This is the same nil handling as for the role dates: Nothing goes out as xsi:nil, and a
        ''' present value goes out in xs:dateTime form.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=11)>  _
        Public Property WebManagerBeginDatum() As System.Nullable(Of Date)
            Get
                Return Me.webManagerBeginDatumField
            End Get
            Set
                Me.webManagerBeginDatumField = value
                Me.RaisePropertyChanged("WebManagerBeginDatum")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=12)>  _
        Public Property WebManagerEindDatum() As System.Nullable(Of Date)
            Get
                Return Me.webManagerEindDatumField
            End Get
            Set
                Me.webManagerEindDatumField = value
                Me.RaisePropertyChanged("WebManagerEindDatum")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' When WebManagerBeginDatum changes, listeners receive the name WebManagerBeginDatum, even
        ''' though the Boolean next to it is spelled WebmanagerAccount with a lower-case m.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' FiatEigenschappen has six ordered elements: three Boolean flags followed by three nullable
    ''' values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class FiatEigenschappen
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private fiatteringBedrijfField As Boolean
        
        Private fiatteringIntermediairField As Boolean
        
        ''' <summary>
        ''' FiatGelijkTijdig is a separate Boolean; nothing here enforces any combination of it with
        ''' the two fiattering flags.
        ''' </summary>
        Private fiatGelijkTijdigField As Boolean
        
        ''' <summary>
        ''' This nullable integer holds a day count. Nothing here limits its range, so negative or
        ''' zero values pass through as given.
        ''' </summary>
        Private fiatHerinneringNaarKlantVanafDagField As System.Nullable(Of Integer)
        
        Private fiatHerinneringNaarIntermediairVanafDagField As System.Nullable(Of Integer)
        
        Private fiatDeadLineAanleveringField As System.Nullable(Of Date)
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property FiatteringBedrijf() As Boolean
            Get
                Return Me.fiatteringBedrijfField
            End Get
            Set
                Me.fiatteringBedrijfField = value
                Me.RaisePropertyChanged("FiatteringBedrijf")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property FiatteringIntermediair() As Boolean
            Get
                Return Me.fiatteringIntermediairField
            End Get
            Set
                Me.fiatteringIntermediairField = value
                Me.RaisePropertyChanged("FiatteringIntermediair")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property FiatGelijkTijdig() As Boolean
            Get
                Return Me.fiatGelijkTijdigField
            End Get
            Set
                Me.fiatGelijkTijdigField = value
                Me.RaisePropertyChanged("FiatGelijkTijdig")
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing is sent as an xsi:nil element and read back as Nothing, while 0 is sent as 0;
        ''' the two stay distinct after a round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=3)>  _
        Public Property FiatHerinneringNaarKlantVanafDag() As System.Nullable(Of Integer)
            Get
                Return Me.fiatHerinneringNaarKlantVanafDagField
            End Get
            Set
                Me.fiatHerinneringNaarKlantVanafDagField = value
                Me.RaisePropertyChanged("FiatHerinneringNaarKlantVanafDag")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=4)>  _
        Public Property FiatHerinneringNaarIntermediairVanafDag() As System.Nullable(Of Integer)
            Get
                Return Me.fiatHerinneringNaarIntermediairVanafDagField
            End Get
            Set
                Me.fiatHerinneringNaarIntermediairVanafDagField = value
                Me.RaisePropertyChanged("FiatHerinneringNaarIntermediairVanafDag")
            End Set
        End Property
        
        ''' <summary>
        ''' The deadline is nullable, so a missing deadline reads as Nothing rather than as
        ''' Date.MinValue.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=5)>  _
        Public Property FiatDeadLineAanlevering() As System.Nullable(Of Date)
            Get
                Return Me.fiatDeadLineAanleveringField
            End Get
            Set
                Me.fiatDeadLineAanleveringField = value
                Me.RaisePropertyChanged("FiatDeadLineAanlevering")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This is the last raiser in the namespace, and it has the same contract as the others: it
        ''' is called after the field write and does nothing when no handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender passed is Me, so a handler shared by several FiatEigenschappen
                ' objects can tell from the sender which one changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
