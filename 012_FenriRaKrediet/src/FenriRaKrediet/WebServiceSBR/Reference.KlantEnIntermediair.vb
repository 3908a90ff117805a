' Defines six classes that carry data to and from an XML web service: a fiat status response, a
' set of client credentials, two password-reset results, an intermediary settings record, and a
' set of XBRL parameters. Each class keeps its values in private backing fields and exposes them
' through properties whose setters store the value and then raise PropertyChanged, so a bound form
' or any other listener sees every assignment. XmlSerializer uses the XmlType namespace and each
' property's XmlElement Order to map the classes to and from the service's XML, writing and
' expecting the elements in that fixed sequence. The classes hold no other logic and share no
' state, so each instance stands alone.
Imports System.ComponentModel
Imports System.Xml.Serialization


Namespace FenriRaKrediet.WebServiceSBR
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ResponseFiatteer
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The three status flags are plain Booleans, so each starts as False and stays False when
        ''' the response XML lacks its element; a missing flag cannot be told apart from an explicit
        ''' False.
        ''' </summary>
        Private foutOpgetredenField As Boolean
        
        Private fiatteringAfgerondField As Boolean
        
        ''' <summary>
        ''' AanleveringVerzonden comes last, at Order 2, after FoutOpgetreden (0) and
        ''' FiatteringAfgerond (1); the serializer writes and reads the elements in that order.
        ''' </summary>
        Private aanleveringVerzondenField As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property FoutOpgetreden() As Boolean
            Get
                ' The getter returns the stored field unchanged, so reading it never raises an
                ' event or computes anything.
                Return Me.foutOpgetredenField
            End Get
            Set
                ' The field is assigned before the event is raised, so a handler that reads
                ' FoutOpgetreden inside PropertyChanged already sees the new value.
                Me.foutOpgetredenField = value
                ' The event fires on every assignment, even when the value is unchanged, and also
                ' while XmlSerializer fills the object, because deserialization goes through these
                ' public setters.
                Me.RaisePropertyChanged("FoutOpgetreden")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property FiatteringAfgerond() As Boolean
            Get
                Return Me.fiatteringAfgerondField
            End Get
            Set
                Me.fiatteringAfgerondField = value
                Me.RaisePropertyChanged("FiatteringAfgerond")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property AanleveringVerzonden() As Boolean
            Get
                Return Me.aanleveringVerzondenField
            End Get
            Set
                Me.aanleveringVerzondenField = value
                Me.RaisePropertyChanged("AanleveringVerzonden")
            End Set
        End Property
        
        ''' <summary>
        ''' One event serves all three properties; listeners tell them apart only by the string name
        ''' passed from each setter, so renaming a property without updating that literal sends the
        ''' old name.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent in Visual Basic checks for subscribers itself, so with no handler
            ' attached this does nothing and needs no Nothing check; being Protected, it also lets
            ' a derived class notify for its own properties.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class KlantCredentials
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' All four credential fields are Strings that start as Nothing; because their elements do
        ''' not set IsNullable, XmlSerializer leaves out any element whose value is Nothing rather
        ''' than sending it empty.
        ''' </summary>
        Private kvKNummerIntermediairField As String
        
        Private kvKNummerKlantField As String
        
        Private eMailField As String
        
        Private passwordField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property KvKNummerIntermediair() As String
            Get
                ' The elements are written as KvKNummerIntermediair (Order 0), KvKNummerKlant (1),
                ' EMail (2), Password (3); once any member has an Order, XmlSerializer requires
                ' one on every serialized public member, so a new property here needs Order 4.
                Return Me.kvKNummerIntermediairField
            End Get
            Set
                ' No trimming or format check is done, so whatever string is assigned, including
                ' an empty one, goes out unchanged.
                Me.kvKNummerIntermediairField = value
                Me.RaisePropertyChanged("KvKNummerIntermediair")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property KvKNummerKlant() As String
            Get
                Return Me.kvKNummerKlantField
            End Get
            Set
                Me.kvKNummerKlantField = value
                Me.RaisePropertyChanged("KvKNummerKlant")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property EMail() As String
            Get
                Return Me.eMailField
            End Get
            Set
                ' An empty string is stored as given and is written as an empty element, unlike
                ' Nothing, which omits the element entirely.
                Me.eMailField = value
                Me.RaisePropertyChanged("EMail")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                ' The value is kept exactly as assigned and raises PropertyChanged like every
                ' other setter, so listeners receive the name "Password" whenever it changes.
                Me.passwordField = value
                Me.RaisePropertyChanged("Password")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own PropertyChanged event, so a handler must subscribe to each
        ''' instance separately.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ResponseCheckPasswordReset
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' ValidResetRequest defaults to False, so a response that omits it reads as an invalid
        ''' request.
        ''' </summary>
        Private validResetRequestField As Boolean
        
        Private newPasswordField As Date
        
        Private iPAdresAanvraagField As String
        
        ''' <summary>
        ''' DatumAanvraag is a non-nullable Date, so an absent element leaves Date.MinValue rather
        ''' than Nothing; callers that need to detect a missing date must compare against that
        ''' value.
        ''' </summary>
        Private datumAanvraagField As Date
        
        ''' <summary>
        ''' Foutmelding stays Nothing when the response carries no such element, so string
        ''' operations on it need a Nothing check first.
        ''' </summary>
        Private foutmeldingField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ValidResetRequest() As Boolean
            Get
                ' The members are read in Order 0 to 4: ValidResetRequest, NewPassword,
                ' IPAdresAanvraag, DatumAanvraag, Foutmelding.
                Return Me.validResetRequestField
            End Get
            Set
                Me.validResetRequestField = value
                Me.RaisePropertyChanged("ValidResetRequest")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property NewPassword() As Date
            Get
                Return Me.newPasswordField
            End Get
            Set
                Me.newPasswordField = value
                Me.RaisePropertyChanged("NewPassword")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property IPAdresAanvraag() As String
            Get
                ' IPAdresAanvraag is held as free text with no address parsing or validation; any
                ' string the service sends is accepted.
                Return Me.iPAdresAanvraagField
            End Get
            Set
                Me.iPAdresAanvraagField = value
                Me.RaisePropertyChanged("IPAdresAanvraag")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property DatumAanvraag() As Date
            Get
                Return Me.datumAanvraagField
            End Get
            Set
                ' With no DataType on the element, XmlSerializer writes a Date as a full
                ' xs:dateTime, so the time of day travels along with the date.
                Me.datumAanvraagField = value
                Me.RaisePropertyChanged("DatumAanvraag")
            End Set
        End Property
        
        '''<remarks/>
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
        
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The event arguments carry only the property name, not the old or new value, so a
            ' handler must read the property again to learn what changed.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ServiceIntermediair
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' LicentieNummer and BedrijfsNummer are Strings without IsNullable, so a Nothing value
        ''' drops the element from the XML rather than writing it as nil.
        ''' </summary>
        Private licentieNummerField As String
        
        Private bedrijfsNummerField As String
        
        ''' <summary>
        ''' AangemaaktOp is the only plain Date in this class and is always serialized, defaulting
        ''' to Date.MinValue; GewijzigdOp, VervallenOp and LaatsteControleOpNieuweBerichtenBijBIV
        ''' are Nullable and can be absent.
        ''' </summary>
        Private aangemaaktOpField As Date
        
        ''' <summary>
        ''' The Nullable fields start as Nothing; together with IsNullable:=true on their elements,
        ''' Nothing is written as an empty element marked xsi:nil="true" instead of being omitted,
        ''' and a nil element is read back as Nothing.
        ''' </summary>
        Private gewijzigdOpField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' RedenWijziging and RedenVervallen follow GewijzigdOp and VervallenOp in the element
        ''' order (4 after 3, 6 after 5), but nothing here ties a reason to its date; each can be
        ''' set without the other.
        ''' </summary>
        Private redenWijzigingField As String
        
        Private vervallenOpField As System.Nullable(Of Date)
        
        Private redenVervallenField As String
        
        Private disclaimerAkkoordField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' AkkoordDoor is a Nullable Integer, so Nothing and 0 differ: 0 is written as a value,
        ''' while Nothing is written as a nil element.
        ''' </summary>
        Private akkoordDoorField As System.Nullable(Of Integer)
        
        Private fiatKlantField As System.Nullable(Of Boolean)
        
        Private fiatIntermediairField As System.Nullable(Of Boolean)
        
        Private fiatGelijkTijdigField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' The two reminder day counts accept any Integer, including zero and negatives, because
        ''' the setters do no range check.
        ''' </summary>
        Private fiatHerinneringNaarKlantVanafDagField As System.Nullable(Of Integer)
        
        Private fiatHerinneringNaarIntermediairVanafDagField As System.Nullable(Of Integer)
        
        Private fiatUsePmSettingsField As System.Nullable(Of Boolean)
        
        Private fiatUitschakelenVoorAlleKlantenField As System.Nullable(Of Boolean)
        
        Private verzendNaarDeloitteInschakelenField As System.Nullable(Of Boolean)
        
        Private laatsteControleOpNieuweBerichtenBijBIVField As System.Nullable(Of Date)
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property LicentieNummer() As String
            Get
                ' The order runs from LicentieNummer at 0 to
                ' LaatsteControleOpNieuweBerichtenBijBIV at 17; inserting a member means
                ' renumbering the ones after it so that the sequence matches the service's XML.
                Return Me.licentieNummerField
            End Get
            Set
                Me.licentieNummerField = value
                Me.RaisePropertyChanged("LicentieNummer")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property BedrijfsNummer() As String
            Get
                Return Me.bedrijfsNummerField
            End Get
            Set
                Me.bedrijfsNummerField = value
                Me.RaisePropertyChanged("BedrijfsNummer")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property AangemaaktOp() As Date
            Get
                Return Me.aangemaaktOpField
            End Get
            Set
                Me.aangemaaktOpField = value
                Me.RaisePropertyChanged("AangemaaktOp")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=3)>  _
        Public Property GewijzigdOp() As System.Nullable(Of Date)
            Get
                Return Me.gewijzigdOpField
            End Get
            Set
                ' Assigning a plain Date converts implicitly to Nullable(Of Date), and assigning
                ' Nothing clears the value; both still raise PropertyChanged.
                Me.gewijzigdOpField = value
                Me.RaisePropertyChanged("GewijzigdOp")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property RedenWijziging() As String
            Get
                Return Me.redenWijzigingField
            End Get
            Set
                Me.redenWijzigingField = value
                Me.RaisePropertyChanged("RedenWijziging")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=5)>  _
        Public Property VervallenOp() As System.Nullable(Of Date)
            Get
                Return Me.vervallenOpField
            End Get
            Set
                Me.vervallenOpField = value
                Me.RaisePropertyChanged("VervallenOp")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property RedenVervallen() As String
            Get
                Return Me.redenVervallenField
            End Get
            Set
                Me.redenVervallenField = value
                Me.RaisePropertyChanged("RedenVervallen")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=7)>  _
        Public Property DisclaimerAkkoord() As System.Nullable(Of Boolean)
            Get
                ' DisclaimerAkkoord has three states: True, False, and Nothing for not given; code
                ' that treats Nothing as False loses that difference.
                Return Me.disclaimerAkkoordField
            End Get
            Set
                Me.disclaimerAkkoordField = value
                Me.RaisePropertyChanged("DisclaimerAkkoord")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=8)>  _
        Public Property AkkoordDoor() As System.Nullable(Of Integer)
            Get
                Return Me.akkoordDoorField
            End Get
            Set
                Me.akkoordDoorField = value
                Me.RaisePropertyChanged("AkkoordDoor")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=9)>  _
        Public Property FiatKlant() As System.Nullable(Of Boolean)
            Get
                ' In a Visual Basic If condition, a Nullable Boolean that is Nothing counts as
                ' False, and Not applied to Nothing is still Nothing, so both If FiatKlant and If
                ' Not FiatKlant skip their branch when the value is unset.
                Return Me.fiatKlantField
            End Get
            Set
                Me.fiatKlantField = value
                Me.RaisePropertyChanged("FiatKlant")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=10)>  _
        Public Property FiatIntermediair() As System.Nullable(Of Boolean)
            Get
                ' FiatIntermediair, FiatGelijkTijdig and FiatKlant are stored independently; the
                ' class enforces no combination among them, so any mix of True, False and Nothing
                ' is kept as set.
                Return Me.fiatIntermediairField
            End Get
            Set
                Me.fiatIntermediairField = value
                Me.RaisePropertyChanged("FiatIntermediair")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=11)>  _
        Public Property FiatGelijkTijdig() As System.Nullable(Of Boolean)
            Get
                Return Me.fiatGelijkTijdigField
            End Get
            Set
                Me.fiatGelijkTijdigField = value
                Me.RaisePropertyChanged("FiatGelijkTijdig")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=12)>  _
        Public Property FiatHerinneringNaarKlantVanafDag() As System.Nullable(Of Integer)
            Get
                Return Me.fiatHerinneringNaarKlantVanafDagField
            End Get
            Set
                ' For example, assigning 0 produces an element holding 0, while assigning Nothing
                ' produces a nil element; both raise PropertyChanged with
                ' "FiatHerinneringNaarKlantVanafDag".
                Me.fiatHerinneringNaarKlantVanafDagField = value
                Me.RaisePropertyChanged("FiatHerinneringNaarKlantVanafDag")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=13)>  _
        Public Property FiatHerinneringNaarIntermediairVanafDag() As System.Nullable(Of Integer)
            Get
                Return Me.fiatHerinneringNaarIntermediairVanafDagField
            End Get
            Set
                Me.fiatHerinneringNaarIntermediairVanafDagField = value
                Me.RaisePropertyChanged("FiatHerinneringNaarIntermediairVanafDag")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=14)>  _
        Public Property FiatUsePmSettings() As System.Nullable(Of Boolean)
            Get
                Return Me.fiatUsePmSettingsField
            End Get
            Set
                ' Like every Nullable flag here, FiatUsePmSettings is serialized even when unset,
                ' as a nil element, because IsNullable is true.
                Me.fiatUsePmSettingsField = value
                Me.RaisePropertyChanged("FiatUsePmSettings")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=15)>  _
        Public Property FiatUitschakelenVoorAlleKlanten() As System.Nullable(Of Boolean)
            Get
                Return Me.fiatUitschakelenVoorAlleKlantenField
            End Get
            Set
                Me.fiatUitschakelenVoorAlleKlantenField = value
                Me.RaisePropertyChanged("FiatUitschakelenVoorAlleKlanten")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=16)>  _
        Public Property VerzendNaarDeloitteInschakelen() As System.Nullable(Of Boolean)
            Get
                ' This flag at Order 16 is a Nullable Boolean with the same three states as the
                ' fiat flags, and the class attaches no behaviour to it.
                Return Me.verzendNaarDeloitteInschakelenField
            End Get
            Set
                Me.verzendNaarDeloitteInschakelenField = value
                Me.RaisePropertyChanged("VerzendNaarDeloitteInschakelen")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=17)>  _
        Public Property LaatsteControleOpNieuweBerichtenBijBIV() As System.Nullable(Of Date)
            Get
                Return Me.laatsteControleOpNieuweBerichtenBijBIVField
            End Get
            Set
                ' The timestamp is stored as assigned, with no comparison against AangemaaktOp or
                ' any other date in the class.
                Me.laatsteControleOpNieuweBerichtenBijBIVField = value
                Me.RaisePropertyChanged("LaatsteControleOpNieuweBerichtenBijBIV")
            End Set
        End Property
        
        ''' <summary>
        ''' This event fires once per setter call, so filling all eighteen properties produces
        ''' eighteen notifications in the order the setters run.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class ResponseResetAanvraag
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' ResetStarted defaults to False, so a response without the element reads as a reset that
        ''' did not start.
        ''' </summary>
        Private resetStartedField As Boolean
        
        ''' <summary>
        ''' DatumRegistratie is a plain Date and falls back to Date.MinValue when absent, so test it
        ''' against that value rather than against Nothing.
        ''' </summary>
        Private datumRegistratieField As Date
        
        ''' <summary>
        ''' Foutmelding is Nothing unless the service sends one, and the class does not tie it to
        ''' ResetStarted, so both can be set together.
        ''' </summary>
        Private foutmeldingField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ResetStarted() As Boolean
            Get
                Return Me.resetStartedField
            End Get
            Set
                ' The value is stored first and the event raised second, matching every other
                ' setter in the file.
                Me.resetStartedField = value
                Me.RaisePropertyChanged("ResetStarted")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property DatumRegistratie() As Date
            Get
                Return Me.datumRegistratieField
            End Get
            Set
                Me.datumRegistratieField = value
                Me.RaisePropertyChanged("DatumRegistratie")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Foutmelding() As String
            Get
                Return Me.foutmeldingField
            End Get
            Set
                Me.foutmeldingField = value
                Me.RaisePropertyChanged("Foutmelding")
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers subscribed here stay attached to the instance, so a listener on a long-lived
        ''' object keeps receiving notifications until it unsubscribes.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' A new PropertyChangedEventArgs is built on every call, carrying just the name string
            ' given by the setter.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")>  _
    Public Class XBRLParameters
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The three Dates are non-nullable and always written, so an unset one is sent as
        ''' Date.MinValue rather than left out.
        ''' </summary>
        Private aanleverDatumField As Date
        
        ''' <summary>
        ''' Nothing checks that Periodestartdatum comes before Periodeeinddatum; any pair of dates
        ''' is stored and sent as given.
        ''' </summary>
        Private periodestartdatumField As Date
        
        Private periodeeinddatumField As Date
        
        ''' <summary>
        ''' Verslagjaar is a plain Integer with no range check; left unset it is serialized as 0.
        ''' </summary>
        Private verslagjaarField As Integer
        
        Private omschrijvingField As String
        
        Private fiscaalnummerbedrijfField As String
        
        Private omzetbelastingnummerbedrijfField As String
        
        ''' <summary>
        ''' Categorie, Aangifteperiode, Tijdvak and UitvragendePartij are plain Integers that are
        ''' always written; an unset one goes out as 0, not as an absent element.
        ''' </summary>
        Private categorieField As Integer
        
        Private aangifteperiodeField As Integer
        
        Private tijdvakField As Integer
        
        ''' <summary>
        ''' Taal is a String without IsNullable, so it is omitted when Nothing and sent empty when
        ''' it is an empty string.
        ''' </summary>
        Private taalField As String
        
        ''' <summary>
        ''' IsControleplichtig defaults to False and, being non-nullable, is always present in the
        ''' output.
        ''' </summary>
        Private isControleplichtigField As Boolean
        
        Private uitvragendePartijField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property AanleverDatum() As Date
            Get
                Return Me.aanleverDatumField
            End Get
            Set
                Me.aanleverDatumField = value
                Me.RaisePropertyChanged("AanleverDatum")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Periodestartdatum() As Date
            Get
                ' The order runs from AanleverDatum at 0 through UitvragendePartij at 12, and the
                ' serializer keeps that sequence on both reading and writing.
                Return Me.periodestartdatumField
            End Get
            Set
                Me.periodestartdatumField = value
                Me.RaisePropertyChanged("Periodestartdatum")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Periodeeinddatum() As Date
            Get
                Return Me.periodeeinddatumField
            End Get
            Set
                Me.periodeeinddatumField = value
                Me.RaisePropertyChanged("Periodeeinddatum")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Verslagjaar() As Integer
            Get
                Return Me.verslagjaarField
            End Get
            Set
                Me.verslagjaarField = value
                Me.RaisePropertyChanged("Verslagjaar")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Omschrijving() As String
            Get
                Return Me.omschrijvingField
            End Get
            Set
                Me.omschrijvingField = value
                Me.RaisePropertyChanged("Omschrijving")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Fiscaalnummerbedrijf() As String
            Get
                ' Fiscaalnummerbedrijf and Omzetbelastingnummerbedrijf are stored as free text
                ' without format checks, so leading zeros and spaces are kept exactly as given.
                Return Me.fiscaalnummerbedrijfField
            End Get
            Set
                Me.fiscaalnummerbedrijfField = value
                Me.RaisePropertyChanged("Fiscaalnummerbedrijf")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property Omzetbelastingnummerbedrijf() As String
            Get
                Return Me.omzetbelastingnummerbedrijfField
            End Get
            Set
                Me.omzetbelastingnummerbedrijfField = value
                Me.RaisePropertyChanged("Omzetbelastingnummerbedrijf")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property Categorie() As Integer
            Get
                Return Me.categorieField
            End Get
            Set
                Me.categorieField = value
                Me.RaisePropertyChanged("Categorie")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property Aangifteperiode() As Integer
            Get
                Return Me.aangifteperiodeField
            End Get
            Set
                Me.aangifteperiodeField = value
                Me.RaisePropertyChanged("Aangifteperiode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property Tijdvak() As Integer
            Get
                Return Me.tijdvakField
            End Get
            Set
                ' Setting Tijdvak changes only its own field; it does not adjust Aangifteperiode
                ' or the period dates, so callers must keep these consistent themselves.
                Me.tijdvakField = value
                Me.RaisePropertyChanged("Tijdvak")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property Taal() As String
            Get
                Return Me.taalField
            End Get
            Set
                Me.taalField = value
                Me.RaisePropertyChanged("Taal")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property IsControleplichtig() As Boolean
            Get
                Return Me.isControleplichtigField
            End Get
            Set
                Me.isControleplichtigField = value
                Me.RaisePropertyChanged("IsControleplichtig")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property UitvragendePartij() As Integer
            Get
                Return Me.uitvragendePartijField
            End Get
            Set
                ' As with every setter in this class, assigning the same value again still raises
                ' PropertyChanged.
                Me.uitvragendePartijField = value
                Me.RaisePropertyChanged("UitvragendePartij")
            End Set
        End Property
        
        ''' <summary>
        ''' This event is declared separately from the identical events in the other classes; the
        ''' six classes share no base type beyond Object.
        ''' </summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' With no subscribers, the RaiseEvent does nothing, so the setters work the same
            ' whether or not anything is bound to this object.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
