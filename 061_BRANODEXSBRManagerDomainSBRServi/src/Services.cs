/*
 * Holds the request message contracts for calls to one SOAP web service, one class per operation.
 * Each class puts its Authenticate object in the SOAP header and its other fields, in ascending
 * Order, inside a body element named by WrapperName. A caller fills an instance, either through
 * the field-by-field constructor or through the empty one followed by field assignments. WCF then
 * reads the attributes to build the outgoing message. The classes hold no behaviour, and their
 * public fields are their whole state.
 */
namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    using System;

    /// <summary>
    /// DebuggerStepThrough makes the debugger step over this class's members, and EditorBrowsable
    /// Advanced can hide it from code completion. Neither changes the wire format, which comes only
    /// from the MessageContract, MessageHeader and MessageBodyMember attributes.
    /// </summary>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="RegisterIntermediair", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class RegisterIntermediairRequest {
        /// <summary>
        /// MessageHeader sends Authenticate in the SOAP header instead of inside the
        /// RegisterIntermediair wrapper. Every request class in this namespace declares the same
        /// header field in the same namespace.
        /// </summary>
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        /// <summary>
        /// Order=0 makes Adres the first and only child of the wrapper element. Any body member
        /// added later needs a distinct Order so the element sequence the service expects stays
        /// fixed.
        /// </summary>
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAdres Adres;
        
        /// <summary>
        /// Leaves both fields null. Assign them before the request is sent so the header and body
        /// carry real values.
        /// </summary>
        public RegisterIntermediairRequest() {
        }
        
        /// <summary>
        /// Copies both arguments as given, with no checks. The parameter order here is only for C#
        /// callers and has no effect on the element order on the wire.
        /// </summary>
        public RegisterIntermediairRequest(Authenticate Authenticate, ServiceAdres Adres) {
            this.Authenticate = Authenticate;
            this.Adres = Adres;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="Aanmelden", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class AanmeldenRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string herkomstAanmelding;
        
        /// <summary>
        /// Leaves herkomstAanmelding null and Authenticate unset.
        /// </summary>
        public AanmeldenRequest() {
        }
        
        public AanmeldenRequest(Authenticate Authenticate, string herkomstAanmelding) {
            this.Authenticate = Authenticate;
            this.herkomstAanmelding = herkomstAanmelding;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CheckIfUserIsAccountantOrIntermediair", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CheckIfUserIsAccountantOrIntermediairRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        /// <summary>
        /// Because persoonId is a value type, it cannot be null and is always written to the body.
        /// An instance built with the empty constructor and never assigned sends 0.
        /// </summary>
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int persoonId;
        
        public CheckIfUserIsAccountantOrIntermediairRequest() {
        }
        
        public CheckIfUserIsAccountantOrIntermediairRequest(Authenticate Authenticate, int persoonId) {
            this.Authenticate = Authenticate;
            this.persoonId = persoonId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CheckIfUserIsAccountantOrIntermediairOnEmail", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CheckIfUserIsAccountantOrIntermediairOnEmailRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string emailAdress;
        
        public CheckIfUserIsAccountantOrIntermediairOnEmailRequest() {
        }
        
        /// <summary>
        /// Stores emailAdress unchanged; trimming or case handling, if any, must happen before this
        /// call.
        /// </summary>
        public CheckIfUserIsAccountantOrIntermediairOnEmailRequest(Authenticate Authenticate, string emailAdress) {
            this.Authenticate = Authenticate;
            this.emailAdress = emailAdress;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CheckIfAccountantIsAssigned", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CheckIfAccountantIsAssignedRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        /// <summary>
        /// Leaves ident at 0, and that 0 is what gets serialized if nothing is assigned.
        /// </summary>
        public CheckIfAccountantIsAssignedRequest() {
        }
        
        public CheckIfAccountantIsAssignedRequest(Authenticate Authenticate, int ident) {
            this.Authenticate = Authenticate;
            this.ident = ident;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="DeletePersoonBedrijfsrol", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class DeletePersoonBedrijfsrolRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int persoonBedrijfsrolId;
        
        public DeletePersoonBedrijfsrolRequest() {
        }
        
        /// <summary>
        /// Copies the id as given. A default or wrong value is still sent as a normal request.
        /// </summary>
        public DeletePersoonBedrijfsrolRequest(Authenticate Authenticate, int persoonBedrijfsrolId) {
            this.Authenticate = Authenticate;
            this.persoonBedrijfsrolId = persoonBedrijfsrolId;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAanleverDetail", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAanleverDetailRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        public GetAanleverDetailRequest() {
        }
        
        public GetAanleverDetailRequest(Authenticate Authenticate, int ident) {
            this.Authenticate = Authenticate;
            this.ident = ident;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetBedrijfsRollenOpPersoonId", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetBedrijfsRollenOpPersoonId {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string licentieNummer;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public int persoonId;
        
        /// <summary>
        /// An enum field left unassigned holds its zero value, and that value is sent rather than
        /// omitted.
        /// </summary>
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public ServicePersoonBedrijfsRolType bedrijfsRol;
        
        /// <summary>
        /// Defaults to false when the empty constructor is used, so leaving it unset sends false
        /// rather than leaving the element out.
        /// </summary>
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=3)]
        public bool getInActiveRoles;
        
        public GetBedrijfsRollenOpPersoonId() {
        }
        
        /// <summary>
        /// Parameters follow the same sequence as the Order values, which makes positional calls
        /// read in wire order.
        /// </summary>
        public GetBedrijfsRollenOpPersoonId(Authenticate Authenticate, string licentieNummer, int persoonId, ServicePersoonBedrijfsRolType bedrijfsRol, bool getInActiveRoles) {
            this.Authenticate = Authenticate;
            this.licentieNummer = licentieNummer;
            this.persoonId = persoonId;
            this.bedrijfsRol = bedrijfsRol;
            this.getInActiveRoles = getInActiveRoles;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetBedrijfsRollenOpBedrijfsNummer", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetBedrijfsRollenOpBedrijfsNummer {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string licentieNummer;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public string bedrijfsnummer;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public ServicePersoonBedrijfsRolType bedrijfsRol;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=3)]
        public bool getInActiveRoles;
        
        public GetBedrijfsRollenOpBedrijfsNummer() {
        }
        
        public GetBedrijfsRollenOpBedrijfsNummer(Authenticate Authenticate, string licentieNummer, string bedrijfsnummer, ServicePersoonBedrijfsRolType bedrijfsRol, bool getInActiveRoles) {
            this.Authenticate = Authenticate;
            this.licentieNummer = licentieNummer;
            this.bedrijfsnummer = bedrijfsnummer;
            this.bedrijfsRol = bedrijfsRol;
            this.getInActiveRoles = getInActiveRoles;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetBedrijfsRollenOpPersoonBedrijfsrolId", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetBedrijfsRollenOpPersoonBedrijfsrolId {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string licentieNummer;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public ServicePersoonBedrijfsRolType bedrijfsRol;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        public int persoonBedrijfsRolId;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=3)]
        public bool getInActiveRoles;
        
        public GetBedrijfsRollenOpPersoonBedrijfsrolId() {
        }
        
        /// <summary>
        /// Parameter order matches this class's own Order values (role before id). A positional
        /// call copied from the sibling classes would therefore pass its arguments in the wrong
        /// places.
        /// </summary>
        public GetBedrijfsRollenOpPersoonBedrijfsrolId(Authenticate Authenticate, string licentieNummer, ServicePersoonBedrijfsRolType bedrijfsRol, int persoonBedrijfsRolId, bool getInActiveRoles) {
            this.Authenticate = Authenticate;
            this.licentieNummer = licentieNummer;
            this.bedrijfsRol = bedrijfsRol;
            this.persoonBedrijfsRolId = persoonBedrijfsRolId;
            this.getInActiveRoles = getInActiveRoles;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="RetrieveBerichtenBIV", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class RetrieveBerichtenBIVRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        /// <summary>
        /// A plain bool that defaults to false, so an unset request sends false.
        /// </summary>
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool IncludeAfgehandeld;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=1)]
        public BerichtSoort berichtSoort;
        
        /// <summary>
        /// XmlElement with IsNullable=true makes the XmlSerializer write a null date as an element
        /// marked xsi:nil instead of leaving it out. The element therefore stays present in its
        /// Order position either way.
        /// </summary>
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=2)]
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public System.Nullable<System.DateTime> optionalDatefrom;
        
        /// <summary>
        /// Works the same way as optionalDatefrom. With optionalDatefrom null and optionalDateTo
        /// set, both elements appear: the first as nil and the second with the date value.
        /// </summary>
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=3)]
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public System.Nullable<System.DateTime> optionalDateTo;
        
        public RetrieveBerichtenBIVRequest() {
        }
        
        /// <summary>
        /// Copies all five values as given, without checking that optionalDatefrom is earlier than
        /// optionalDateTo or that either one has a value.
        /// </summary>
        public RetrieveBerichtenBIVRequest(Authenticate Authenticate, bool IncludeAfgehandeld, BerichtSoort berichtSoort, System.Nullable<System.DateTime> optionalDatefrom, System.Nullable<System.DateTime> optionalDateTo) {
            this.Authenticate = Authenticate;
            this.IncludeAfgehandeld = IncludeAfgehandeld;
            this.berichtSoort = berichtSoort;
            this.optionalDatefrom = optionalDatefrom;
            this.optionalDateTo = optionalDateTo;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetRenderedAssuranceVerklaring", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetRenderedAssuranceVerklaringRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int ident;
        
        public GetRenderedAssuranceVerklaringRequest() {
        }
        
        /// <summary>
        /// Stores the header object and ident without copying or checking them.
        /// </summary>
        public GetRenderedAssuranceVerklaringRequest(Authenticate Authenticate, int ident) {
            this.Authenticate = Authenticate;
            this.ident = ident;
        }
    }
}
