namespace BRANODEX.SBR.Manager.Domain.SBRServices {
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetIntermediairMetaData", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetIntermediairMetaDataRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        public GetIntermediairMetaDataRequest() {
        }
        
        public GetIntermediairMetaDataRequest(Authenticate Authenticate) {
            this.Authenticate = Authenticate;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetIntermediair", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetIntermediairRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        public GetIntermediairRequest() {
        }
        
        public GetIntermediairRequest(Authenticate Authenticate) {
            this.Authenticate = Authenticate;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetWebmanagerAccounts", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetWebmanagerAccountsRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        public GetWebmanagerAccountsRequest() {
        }
        
        public GetWebmanagerAccountsRequest(Authenticate Authenticate) {
            this.Authenticate = Authenticate;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetCertificates", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetCertificatesRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        public GetCertificatesRequest() {
        }
        
        public GetCertificatesRequest(Authenticate Authenticate) {
            this.Authenticate = Authenticate;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetKlanten", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetKlantenRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        public GetKlantenRequest() {
        }
        
        public GetKlantenRequest(Authenticate Authenticate) {
            this.Authenticate = Authenticate;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetPersonenIntermediair", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetPersonenIntermediairRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        public GetPersonenIntermediairRequest() {
        }
        
        public GetPersonenIntermediairRequest(Authenticate Authenticate) {
            this.Authenticate = Authenticate;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetStatistieken", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetStatistiekenRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        public GetStatistiekenRequest() {
        }
        
        public GetStatistiekenRequest(Authenticate Authenticate) {
            this.Authenticate = Authenticate;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="NogTeFiatteren", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class NogTeFiatterenRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        public NogTeFiatterenRequest() {
        }
        
        public NogTeFiatterenRequest(Authenticate Authenticate) {
            this.Authenticate = Authenticate;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="NogTeVerzenden", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class NogTeVerzendenRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        public NogTeVerzendenRequest() {
        }
        
        public NogTeVerzendenRequest(Authenticate Authenticate) {
            this.Authenticate = Authenticate;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetIntermediairOpties", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetIntermediairOptiesRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        public GetIntermediairOptiesRequest() {
        }
        
        public GetIntermediairOptiesRequest(Authenticate Authenticate) {
            this.Authenticate = Authenticate;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetUserDeactivatieOmschrijvingen", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetUserDeactivatieOmschrijvingenRequest {
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx")]
        public Authenticate Authenticate;
        
        public GetUserDeactivatieOmschrijvingenRequest() {
        }
        
        public GetUserDeactivatieOmschrijvingenRequest(Authenticate Authenticate) {
            this.Authenticate = Authenticate;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="MachtigingOpvoerenResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class MachtigingOpvoerenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool MachtigingOpvoerenResult;
        
        public MachtigingOpvoerenResponse() {
        }
        
        public MachtigingOpvoerenResponse(bool MachtigingOpvoerenResult) {
            this.MachtigingOpvoerenResult = MachtigingOpvoerenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="MachtigingIntrekkenResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class MachtigingIntrekkenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool MachtigingIntrekkenResult;
        
        public MachtigingIntrekkenResponse() {
        }
        
        public MachtigingIntrekkenResponse(bool MachtigingIntrekkenResult) {
            this.MachtigingIntrekkenResult = MachtigingIntrekkenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetXbrlDocumentResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetXbrlDocumentResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string GetXbrlDocumentResult;
        
        public GetXbrlDocumentResponse() {
        }
        
        public GetXbrlDocumentResponse(string GetXbrlDocumentResult) {
            this.GetXbrlDocumentResult = GetXbrlDocumentResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetPersoonResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetPersoonResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServicePersoon GetPersoonResult;
        
        public GetPersoonResponse() {
        }
        
        public GetPersoonResponse(ServicePersoon GetPersoonResult) {
            this.GetPersoonResult = GetPersoonResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetFouteAanleveringenResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetFouteAanleveringenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAanlevering[] GetFouteAanleveringenResult;
        
        public GetFouteAanleveringenResponse() {
        }
        
        public GetFouteAanleveringenResponse(ServiceAanlevering[] GetFouteAanleveringenResult) {
            this.GetFouteAanleveringenResult = GetFouteAanleveringenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetIntermediairMetaDataResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetIntermediairMetaDataResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceIntermediair GetIntermediairMetaDataResult;
        
        public GetIntermediairMetaDataResponse() {
        }
        
        public GetIntermediairMetaDataResponse(ServiceIntermediair GetIntermediairMetaDataResult) {
            this.GetIntermediairMetaDataResult = GetIntermediairMetaDataResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetGoedeAanleveringenResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetGoedeAanleveringenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAanlevering[] GetGoedeAanleveringenResult;
        
        public GetGoedeAanleveringenResponse() {
        }
        
        public GetGoedeAanleveringenResponse(ServiceAanlevering[] GetGoedeAanleveringenResult) {
            this.GetGoedeAanleveringenResult = GetGoedeAanleveringenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CancelIntermediairResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CancelIntermediairResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool CancelIntermediairResult;
        
        public CancelIntermediairResponse() {
        }
        
        public CancelIntermediairResponse(bool CancelIntermediairResult) {
            this.CancelIntermediairResult = CancelIntermediairResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CancelRegistratieResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CancelRegistratieResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool CancelRegistratieResult;
        
        public CancelRegistratieResponse() {
        }
        
        public CancelRegistratieResponse(bool CancelRegistratieResult) {
            this.CancelRegistratieResult = CancelRegistratieResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CheckRegistratieResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CheckRegistratieResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool CheckRegistratieResult;
        
        public CheckRegistratieResponse() {
        }
        
        public CheckRegistratieResponse(bool CheckRegistratieResult) {
            this.CheckRegistratieResult = CheckRegistratieResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="DeleteKlantIDNummerResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class DeleteKlantIDNummerResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool DeleteKlantIDNummerResult;
        
        public DeleteKlantIDNummerResponse() {
        }
        
        public DeleteKlantIDNummerResponse(bool DeleteKlantIDNummerResult) {
            this.DeleteKlantIDNummerResult = DeleteKlantIDNummerResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="DeletePersoonResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class DeletePersoonResponse {
        public DeletePersoonResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="FiatteerAanleveringResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class FiatteerAanleveringResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool FiatteerAanleveringResult;
        
        public FiatteerAanleveringResponse() {
        }
        
        public FiatteerAanleveringResponse(bool FiatteerAanleveringResult) {
            this.FiatteerAanleveringResult = FiatteerAanleveringResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GenerateXBRLResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GenerateXBRLResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int GenerateXBRLResult;
        
        public GenerateXBRLResponse() {
        }
        
        public GenerateXBRLResponse(int GenerateXBRLResult) {
            this.GenerateXBRLResult = GenerateXBRLResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAanleveringResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAanleveringResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAanlevering GetAanleveringResult;
        
        public GetAanleveringResponse() {
        }
        
        public GetAanleveringResponse(ServiceAanlevering GetAanleveringResult) {
            this.GetAanleveringResult = GetAanleveringResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAanleveringenResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAanleveringenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAanlevering[] GetAanleveringenResult;
        
        public GetAanleveringenResponse() {
        }
        
        public GetAanleveringenResponse(ServiceAanlevering[] GetAanleveringenResult) {
            this.GetAanleveringenResult = GetAanleveringenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAdresResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAdresResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAdres GetAdresResult;
        
        public GetAdresResponse() {
        }
        
        public GetAdresResponse(ServiceAdres GetAdresResult) {
            this.GetAdresResult = GetAdresResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAutorisatiesResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAutorisatiesResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAutorisatie[] GetAutorisatiesResult;
        
        public GetAutorisatiesResponse() {
        }
        
        public GetAutorisatiesResponse(ServiceAutorisatie[] GetAutorisatiesResult) {
            this.GetAutorisatiesResult = GetAutorisatiesResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAutorisatiesBasedOnStatusResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAutorisatiesBasedOnStatus1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAutorisatie[] GetAutorisatiesBasedOnStatusResult;
        
        public GetAutorisatiesBasedOnStatus1() {
        }
        
        public GetAutorisatiesBasedOnStatus1(ServiceAutorisatie[] GetAutorisatiesBasedOnStatusResult) {
            this.GetAutorisatiesBasedOnStatusResult = GetAutorisatiesBasedOnStatusResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetIntermediairResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetIntermediairResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAdres GetIntermediairResult;
        
        public GetIntermediairResponse() {
        }
        
        public GetIntermediairResponse(ServiceAdres GetIntermediairResult) {
            this.GetIntermediairResult = GetIntermediairResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="getUserActivatieRedenResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class getUserActivatieRedenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public UserActivatieReden getUserActivatieRedenResult;
        
        public getUserActivatieRedenResponse() {
        }
        
        public getUserActivatieRedenResponse(UserActivatieReden getUserActivatieRedenResult) {
            this.getUserActivatieRedenResult = getUserActivatieRedenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CheckEmailAddressExistsResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CheckEmailAddressExistsResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool CheckEmailAddressExistsResult;
        
        public CheckEmailAddressExistsResponse() {
        }
        
        public CheckEmailAddressExistsResponse(bool CheckEmailAddressExistsResult) {
            this.CheckEmailAddressExistsResult = CheckEmailAddressExistsResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetFiatInstellingenNieuweAanleveringResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetFiatInstellingenNieuweAanleveringResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public FiatEigenschappen GetFiatInstellingenNieuweAanleveringResult;
        
        public GetFiatInstellingenNieuweAanleveringResponse() {
        }
        
        public GetFiatInstellingenNieuweAanleveringResponse(FiatEigenschappen GetFiatInstellingenNieuweAanleveringResult) {
            this.GetFiatInstellingenNieuweAanleveringResult = GetFiatInstellingenNieuweAanleveringResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetFiatBerichtstroomDefaultsNewResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetFiatBerichtstroomDefaultsNewResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceFiatBerichtstroomDefault GetFiatBerichtstroomDefaultsNewResult;
        
        public GetFiatBerichtstroomDefaultsNewResponse() {
        }
        
        public GetFiatBerichtstroomDefaultsNewResponse(ServiceFiatBerichtstroomDefault GetFiatBerichtstroomDefaultsNewResult) {
            this.GetFiatBerichtstroomDefaultsNewResult = GetFiatBerichtstroomDefaultsNewResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetFiatBerichtstroomDefaultsResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetFiatBerichtstroomDefaultsResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceFiatBerichtstroomDefault[] GetFiatBerichtstroomDefaultsResult;
        
        public GetFiatBerichtstroomDefaultsResponse() {
        }
        
        public GetFiatBerichtstroomDefaultsResponse(ServiceFiatBerichtstroomDefault[] GetFiatBerichtstroomDefaultsResult) {
            this.GetFiatBerichtstroomDefaultsResult = GetFiatBerichtstroomDefaultsResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetWebmanagerAccountsResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetWebmanagerAccountsResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceListWebManagerAccount[] GetWebmanagerAccountsResult;
        
        public GetWebmanagerAccountsResponse() {
        }
        
        public GetWebmanagerAccountsResponse(ServiceListWebManagerAccount[] GetWebmanagerAccountsResult) {
            this.GetWebmanagerAccountsResult = GetWebmanagerAccountsResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetKlantByIDResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetKlantByIDResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAdres GetKlantByIDResult;
        
        public GetKlantByIDResponse() {
        }
        
        public GetKlantByIDResponse(ServiceAdres GetKlantByIDResult) {
            this.GetKlantByIDResult = GetKlantByIDResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetBerichtenResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetBerichtenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceBericht[] GetBerichtenResult;
        
        public GetBerichtenResponse() {
        }
        
        public GetBerichtenResponse(ServiceBericht[] GetBerichtenResult) {
            this.GetBerichtenResult = GetBerichtenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetBerichtenAanleveringResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetBerichtenAanleveringResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceBericht[] GetBerichtenAanleveringResult;
        
        public GetBerichtenAanleveringResponse() {
        }
        
        public GetBerichtenAanleveringResponse(ServiceBericht[] GetBerichtenAanleveringResult) {
            this.GetBerichtenAanleveringResult = GetBerichtenAanleveringResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetBerichtenKlantResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetBerichtenKlantResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceBericht[] GetBerichtenKlantResult;
        
        public GetBerichtenKlantResponse() {
        }
        
        public GetBerichtenKlantResponse(ServiceBericht[] GetBerichtenKlantResult) {
            this.GetBerichtenKlantResult = GetBerichtenKlantResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetCertificateResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetCertificateResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceCertificaat GetCertificateResult;
        
        public GetCertificateResponse() {
        }
        
        public GetCertificateResponse(ServiceCertificaat GetCertificateResult) {
            this.GetCertificateResult = GetCertificateResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetCertificatesResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetCertificatesResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceCertificaat[] GetCertificatesResult;
        
        public GetCertificatesResponse() {
        }
        
        public GetCertificatesResponse(ServiceCertificaat[] GetCertificatesResult) {
            this.GetCertificatesResult = GetCertificatesResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetStatusAaanleveringAppsResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetStatusAaanleveringAppsResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public response GetStatusAaanleveringAppsResult;
        
        public GetStatusAaanleveringAppsResponse() {
        }
        
        public GetStatusAaanleveringAppsResponse(response GetStatusAaanleveringAppsResult) {
            this.GetStatusAaanleveringAppsResult = GetStatusAaanleveringAppsResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetKlantIDNummersResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetKlantIDNummersResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceIdentificatieNummer[] GetKlantIDNummersResult;
        
        public GetKlantIDNummersResponse() {
        }
        
        public GetKlantIDNummersResponse(ServiceIdentificatieNummer[] GetKlantIDNummersResult) {
            this.GetKlantIDNummersResult = GetKlantIDNummersResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetKlantenResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetKlantenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAdres[] GetKlantenResult;
        
        public GetKlantenResponse() {
        }
        
        public GetKlantenResponse(ServiceAdres[] GetKlantenResult) {
            this.GetKlantenResult = GetKlantenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetKlantenBerichtSoortResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetKlantenBerichtSoortResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAdres[] GetKlantenBerichtSoortResult;
        
        public GetKlantenBerichtSoortResponse() {
        }
        
        public GetKlantenBerichtSoortResponse(ServiceAdres[] GetKlantenBerichtSoortResult) {
            this.GetKlantenBerichtSoortResult = GetKlantenBerichtSoortResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetMachtigingResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetMachtigingResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceMachtigingenRegister GetMachtigingResult;
        
        public GetMachtigingResponse() {
        }
        
        public GetMachtigingResponse(ServiceMachtigingenRegister GetMachtigingResult) {
            this.GetMachtigingResult = GetMachtigingResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetServiceKlantResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetServiceKlantResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceKlant GetServiceKlantResult;
        
        public GetServiceKlantResponse() {
        }
        
        public GetServiceKlantResponse(ServiceKlant GetServiceKlantResult) {
            this.GetServiceKlantResult = GetServiceKlantResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetRenderedDocumentResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetRenderedDocumentResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string GetRenderedDocumentResult;
        
        public GetRenderedDocumentResponse() {
        }
        
        public GetRenderedDocumentResponse(string GetRenderedDocumentResult) {
            this.GetRenderedDocumentResult = GetRenderedDocumentResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetRegistratiesResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetRegistratiesResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceBedrijvenIntermediair[] GetRegistratiesResult;
        
        public GetRegistratiesResponse() {
        }
        
        public GetRegistratiesResponse(ServiceBedrijvenIntermediair[] GetRegistratiesResult) {
            this.GetRegistratiesResult = GetRegistratiesResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetMachtigingenResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetMachtigingenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceMachtigingenRegister[] GetMachtigingenResult;
        
        public GetMachtigingenResponse() {
        }
        
        public GetMachtigingenResponse(ServiceMachtigingenRegister[] GetMachtigingenResult) {
            this.GetMachtigingenResult = GetMachtigingenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetPersonenResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetPersonenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServicePersoon[] GetPersonenResult;
        
        public GetPersonenResponse() {
        }
        
        public GetPersonenResponse(ServicePersoon[] GetPersonenResult) {
            this.GetPersonenResult = GetPersonenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetPersonenIntermediairResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetPersonenIntermediairResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServicePersoon[] GetPersonenIntermediairResult;
        
        public GetPersonenIntermediairResponse() {
        }
        
        public GetPersonenIntermediairResponse(ServicePersoon[] GetPersonenIntermediairResult) {
            this.GetPersonenIntermediairResult = GetPersonenIntermediairResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetStatistiekenResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetStatistiekenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceStatistieken[] GetStatistiekenResult;
        
        public GetStatistiekenResponse() {
        }
        
        public GetStatistiekenResponse(ServiceStatistieken[] GetStatistiekenResult) {
            this.GetStatistiekenResult = GetStatistiekenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="NogTeFiatterenResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class NogTeFiatterenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAanlevering[] NogTeFiatterenResult;
        
        public NogTeFiatterenResponse() {
        }
        
        public NogTeFiatterenResponse(ServiceAanlevering[] NogTeFiatterenResult) {
            this.NogTeFiatterenResult = NogTeFiatterenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="NogTeVerzendenResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class NogTeVerzendenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceAanlevering[] NogTeVerzendenResult;
        
        public NogTeVerzendenResponse() {
        }
        
        public NogTeVerzendenResponse(ServiceAanlevering[] NogTeVerzendenResult) {
            this.NogTeVerzendenResult = NogTeVerzendenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SendToDigipoortResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SendToDigipoortResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public AanleverResponse SendToDigipoortResult;
        
        public SendToDigipoortResponse() {
        }
        
        public SendToDigipoortResponse(AanleverResponse SendToDigipoortResult) {
            this.SendToDigipoortResult = SendToDigipoortResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetAanleveringDeadlineResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetAanleveringDeadlineResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool SetAanleveringDeadlineResult;
        
        public SetAanleveringDeadlineResponse() {
        }
        
        public SetAanleveringDeadlineResponse(bool SetAanleveringDeadlineResult) {
            this.SetAanleveringDeadlineResult = SetAanleveringDeadlineResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetAanleveringCertificaatNaamResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetAanleveringCertificaatNaamResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool SetAanleveringCertificaatNaamResult;
        
        public SetAanleveringCertificaatNaamResponse() {
        }
        
        public SetAanleveringCertificaatNaamResponse(bool SetAanleveringCertificaatNaamResult) {
            this.SetAanleveringCertificaatNaamResult = SetAanleveringCertificaatNaamResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetAanleveringAfgehandeldResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetAanleveringAfgehandeldResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool SetAanleveringAfgehandeldResult;
        
        public SetAanleveringAfgehandeldResponse() {
        }
        
        public SetAanleveringAfgehandeldResponse(bool SetAanleveringAfgehandeldResult) {
            this.SetAanleveringAfgehandeldResult = SetAanleveringAfgehandeldResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetAanleveringFiatEigenschappenResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetAanleveringFiatEigenschappenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool SetAanleveringFiatEigenschappenResult;
        
        public SetAanleveringFiatEigenschappenResponse() {
        }
        
        public SetAanleveringFiatEigenschappenResponse(bool SetAanleveringFiatEigenschappenResult) {
            this.SetAanleveringFiatEigenschappenResult = SetAanleveringFiatEigenschappenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetAanleveringMetaDataResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetAanleveringMetaDataResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool SetAanleveringMetaDataResult;
        
        public SetAanleveringMetaDataResponse() {
        }
        
        public SetAanleveringMetaDataResponse(bool SetAanleveringMetaDataResult) {
            this.SetAanleveringMetaDataResult = SetAanleveringMetaDataResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetBerichtAfhandelingResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetBerichtAfhandelingResponse {
        public SetBerichtAfhandelingResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="AddAanleveringResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class AddAanleveringResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int AddAanleveringResult;
        
        public AddAanleveringResponse() {
        }
        
        public AddAanleveringResponse(int AddAanleveringResult) {
            this.AddAanleveringResult = AddAanleveringResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetFiatBerichtstroomDefaultResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetFiatBerichtstroomDefaultResponse {
        public SetFiatBerichtstroomDefaultResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetAbonnementResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetAbonnementResponse {
        public SetAbonnementResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="UserAccountChangeResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class UserAccountChangeResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ResponseResetAanvraag UserAccountChangeResult;
        
        public UserAccountChangeResponse() {
        }
        
        public UserAccountChangeResponse(ResponseResetAanvraag UserAccountChangeResult) {
            this.UserAccountChangeResult = UserAccountChangeResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="UploadLogoResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class UploadLogoResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool UploadLogoResult;
        
        public UploadLogoResponse() {
        }
        
        public UploadLogoResponse(bool UploadLogoResult) {
            this.UploadLogoResult = UploadLogoResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="UpdateCertificateResponse", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class UpdateCertificateResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool UpdateCertificateResult;
        
        public UpdateCertificateResponse() {
        }
        
        public UpdateCertificateResponse(bool UpdateCertificateResult) {
            this.UpdateCertificateResult = UpdateCertificateResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetRegistratieResponse", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetRegistratieResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool SetRegistratieResult;
        
        public SetRegistratieResponse() {
        }
        
        public SetRegistratieResponse(bool SetRegistratieResult) {
            this.SetRegistratieResult = SetRegistratieResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetPersoonClassicResponse", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetPersoonClassic1 {
        public SetPersoonClassic1() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetPersoonWithBedrijfsRolResponse", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetPersoonWithBedrijfsRol1 {
        public SetPersoonWithBedrijfsRol1() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetPersoonBedrijfsRolWithAutorisatieMaskResponse", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetPersoonBedrijfsRolWithAutorisatieMask1 {
        public SetPersoonBedrijfsRolWithAutorisatieMask1() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetKlantIDNummerResponse", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetKlantIDNummerResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool SetKlantIDNummerResult;
        
        public SetKlantIDNummerResponse() {
        }
        
        public SetKlantIDNummerResponse(bool SetKlantIDNummerResult) {
            this.SetKlantIDNummerResult = SetKlantIDNummerResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetIntermediairMetaDataResponse", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetIntermediairMetaDataResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool SetIntermediairMetaDataResult;
        
        public SetIntermediairMetaDataResponse() {
        }
        
        public SetIntermediairMetaDataResponse(bool SetIntermediairMetaDataResult) {
            this.SetIntermediairMetaDataResult = SetIntermediairMetaDataResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetCertificateResponse", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetCertificateResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool SetCertificateResult;
        
        public SetCertificateResponse() {
        }
        
        public SetCertificateResponse(bool SetCertificateResult) {
            this.SetCertificateResult = SetCertificateResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetAanleveringPMStatusResponse", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetAanleveringPMStatusResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool SetAanleveringPMStatusResult;
        
        public SetAanleveringPMStatusResponse() {
        }
        
        public SetAanleveringPMStatusResponse(bool SetAanleveringPMStatusResult) {
            this.SetAanleveringPMStatusResult = SetAanleveringPMStatusResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SendToBankenResponse", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SendToBankenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public AanleverResponse SendToBankenResult;
        
        public SendToBankenResponse() {
        }
        
        public SendToBankenResponse(AanleverResponse SendToBankenResult) {
            this.SendToBankenResult = SendToBankenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="RenderXBRLResponse", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class RenderXBRLResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool RenderXBRLResult;
        
        public RenderXBRLResponse() {
        }
        
        public RenderXBRLResponse(bool RenderXBRLResult) {
            this.RenderXBRLResult = RenderXBRLResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="RemoveCertificateResponse", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class RemoveCertificateResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool RemoveCertificateResult;
        
        public RemoveCertificateResponse() {
        }
        
        public RemoveCertificateResponse(bool RemoveCertificateResult) {
            this.RemoveCertificateResult = RemoveCertificateResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="RegisterKlantResponse", WrapperNamespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class RegisterKlantResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://sbr-services.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool RegisterKlantResult;
        
        public RegisterKlantResponse() {
        }
        
        public RegisterKlantResponse(bool RegisterKlantResult) {
            this.RegisterKlantResult = RegisterKlantResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="RegisterIntermediairResponse", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class RegisterIntermediairResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool RegisterIntermediairResult;
        
        public RegisterIntermediairResponse() {
        }
        
        public RegisterIntermediairResponse(bool RegisterIntermediairResult) {
            this.RegisterIntermediairResult = RegisterIntermediairResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="AanmeldenResponse", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class AanmeldenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public AanmeldenError AanmeldenResult;
        
        public AanmeldenResponse() {
        }
        
        public AanmeldenResponse(AanmeldenError AanmeldenResult) {
            this.AanmeldenResult = AanmeldenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CheckIfUserIsAccountantOrIntermediairResponse", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CheckIfUserIsAccountantOrIntermediairResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool CheckIfUserIsAccountantOrIntermediairResult;
        
        public CheckIfUserIsAccountantOrIntermediairResponse() {
        }
        
        public CheckIfUserIsAccountantOrIntermediairResponse(bool CheckIfUserIsAccountantOrIntermediairResult) {
            this.CheckIfUserIsAccountantOrIntermediairResult = CheckIfUserIsAccountantOrIntermediairResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CheckIfUserIsAccountantOrIntermediairOnEmailResponse", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CheckIfUserIsAccountantOrIntermediairOnEmailResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool CheckIfUserIsAccountantOrIntermediairOnEmailResult;
        
        public CheckIfUserIsAccountantOrIntermediairOnEmailResponse() {
        }
        
        public CheckIfUserIsAccountantOrIntermediairOnEmailResponse(bool CheckIfUserIsAccountantOrIntermediairOnEmailResult) {
            this.CheckIfUserIsAccountantOrIntermediairOnEmailResult = CheckIfUserIsAccountantOrIntermediairOnEmailResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CheckIfAccountantIsAssignedResponse", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CheckIfAccountantIsAssignedResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ResponseCheckIfAccountantIsAssigned CheckIfAccountantIsAssignedResult;
        
        public CheckIfAccountantIsAssignedResponse() {
        }
        
        public CheckIfAccountantIsAssignedResponse(ResponseCheckIfAccountantIsAssigned CheckIfAccountantIsAssignedResult) {
            this.CheckIfAccountantIsAssignedResult = CheckIfAccountantIsAssignedResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="DeletePersoonBedrijfsrolResponse", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class DeletePersoonBedrijfsrolResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ResponseCreateEditBedrijfsRol DeletePersoonBedrijfsrolResult;
        
        public DeletePersoonBedrijfsrolResponse() {
        }
        
        public DeletePersoonBedrijfsrolResponse(ResponseCreateEditBedrijfsRol DeletePersoonBedrijfsrolResult) {
            this.DeletePersoonBedrijfsrolResult = DeletePersoonBedrijfsrolResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAanleverDetailResponse", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAanleverDetailResponse {
        public GetAanleverDetailResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetBedrijfsRollenOpPersoonIdResponse", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetBedrijfsRollenOpPersoonId1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServicePersoonBedrijfsRol[] GetBedrijfsRollenOpPersoonIdResult;
        
        public GetBedrijfsRollenOpPersoonId1() {
        }
        
        public GetBedrijfsRollenOpPersoonId1(ServicePersoonBedrijfsRol[] GetBedrijfsRollenOpPersoonIdResult) {
            this.GetBedrijfsRollenOpPersoonIdResult = GetBedrijfsRollenOpPersoonIdResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetBedrijfsRollenOpBedrijfsNummerResponse", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetBedrijfsRollenOpBedrijfsNummer1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServicePersoonBedrijfsRol[] GetBedrijfsRollenOpBedrijfsNummerResult;
        
        public GetBedrijfsRollenOpBedrijfsNummer1() {
        }
        
        public GetBedrijfsRollenOpBedrijfsNummer1(ServicePersoonBedrijfsRol[] GetBedrijfsRollenOpBedrijfsNummerResult) {
            this.GetBedrijfsRollenOpBedrijfsNummerResult = GetBedrijfsRollenOpBedrijfsNummerResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetBedrijfsRollenOpPersoonBedrijfsrolIdResponse", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetBedrijfsRollenOpPersoonBedrijfsrolId1 {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServicePersoonBedrijfsRol[] GetBedrijfsRollenOpPersoonBedrijfsrolIdResult;
        
        public GetBedrijfsRollenOpPersoonBedrijfsrolId1() {
        }
        
        public GetBedrijfsRollenOpPersoonBedrijfsrolId1(ServicePersoonBedrijfsRol[] GetBedrijfsRollenOpPersoonBedrijfsrolIdResult) {
            this.GetBedrijfsRollenOpPersoonBedrijfsrolIdResult = GetBedrijfsRollenOpPersoonBedrijfsrolIdResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="RetrieveBerichtenBIVResponse", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class RetrieveBerichtenBIVResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public int RetrieveBerichtenBIVResult;
        
        public RetrieveBerichtenBIVResponse() {
        }
        
        public RetrieveBerichtenBIVResponse(int RetrieveBerichtenBIVResult) {
            this.RetrieveBerichtenBIVResult = RetrieveBerichtenBIVResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetRenderedAssuranceVerklaringResponse", WrapperNamespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetRenderedAssuranceVerklaringResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string GetRenderedAssuranceVerklaringResult;
        
        public GetRenderedAssuranceVerklaringResponse() {
        }
        
        public GetRenderedAssuranceVerklaringResponse(string GetRenderedAssuranceVerklaringResult) {
            this.GetRenderedAssuranceVerklaringResult = GetRenderedAssuranceVerklaringResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAssuranceDetachedSignatureResponse", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-", IsWrapped=true)]
    public class GetAssuranceDetachedSignatureResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-", Order=0)]
        public string GetAssuranceDetachedSignatureResult;
        
        public GetAssuranceDetachedSignatureResponse() {
        }
        
        public GetAssuranceDetachedSignatureResponse(string GetAssuranceDetachedSignatureResult) {
            this.GetAssuranceDetachedSignatureResult = GetAssuranceDetachedSignatureResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetXbrlAssuranceVerklaringResponse", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD", IsWrapped=true)]
    public class GetXbrlAssuranceVerklaringResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD", Order=0)]
        public string GetXbrlAssuranceVerklaringResult;
        
        public GetXbrlAssuranceVerklaringResponse() {
        }
        
        public GetXbrlAssuranceVerklaringResponse(string GetXbrlAssuranceVerklaringResult) {
            this.GetXbrlAssuranceVerklaringResult = GetXbrlAssuranceVerklaringResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CanStuurActivatieMailResponse", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD", IsWrapped=true)]
    public class CanStuurActivatieMailResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD", Order=0)]
        public bool CanStuurActivatieMailResult;
        
        public CanStuurActivatieMailResponse() {
        }
        
        public CanStuurActivatieMailResponse(bool CanStuurActivatieMailResult) {
            this.CanStuurActivatieMailResult = CanStuurActivatieMailResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetPersoonPasswordResponse", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD", IsWrapped=true)]
    public class SetPersoonPasswordResponse {
        public SetPersoonPasswordResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetPersoonPasswordWebAppResponse", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD", IsWrapped=true)]
    public class SetPersoonPasswordWebAppResponse {
        public SetPersoonPasswordWebAppResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetPersoonBedrijfsRolResponse", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD", IsWrapped=true)]
    public class SetPersoonBedrijfsRolResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD", Order=0)]
        public ResponseCreateEditBedrijfsRol SetPersoonBedrijfsRolResult;
        
        public SetPersoonBedrijfsRolResponse() {
        }
        
        public SetPersoonBedrijfsRolResponse(ResponseCreateEditBedrijfsRol SetPersoonBedrijfsRolResult) {
            this.SetPersoonBedrijfsRolResult = SetPersoonBedrijfsRolResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="Test_generateXBRLResponse", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD", IsWrapped=true)]
    public class Test_generateXBRLResponse {
        public Test_generateXBRLResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="Test_generateHTMLResponse", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD", IsWrapped=true)]
    public class Test_generateHTMLResponse {
        public Test_generateHTMLResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="TestRenderingResponse", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/", IsWrapped=true)]
    public class TestRenderingResponse {
        public TestRenderingResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="TestGetLanguageResponse", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD/", IsWrapped=true)]
    public class TestGetLanguageResponse {
        public TestGetLanguageResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="TestSetAanleveringVaststellingsDatumResponse", WrapperNamespace="http://webservices-tp.welralor", IsWrapped=true)]
    public class TestSetAanleveringVaststellingsDatumResponse {
        public TestSetAanleveringVaststellingsDatumResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="TestAanlevering_AVResponse", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-PROD", IsWrapped=true)]
    public class TestAanlevering_AVResponse {
        public TestAanlevering_AVResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CancelAanleveringResponse", WrapperNamespace="http://webservices-tp.welralor.nl/OTP-WUS-P", IsWrapped=true)]
    public class CancelAanleveringResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.welralor.nl/OTP-WUS-P", Order=0)]
        public ResponseCancelAanlevering CancelAanleveringResult;
        
        public CancelAanleveringResponse() {
        }
        
        public CancelAanleveringResponse(ResponseCancelAanlevering CancelAanleveringResult) {
            this.CancelAanleveringResult = CancelAanleveringResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="CheckAssurancePackageResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class CheckAssurancePackageResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ResponseCheckSetAssurancePackage CheckAssurancePackageResult;
        
        public CheckAssurancePackageResponse() {
        }
        
        public CheckAssurancePackageResponse(ResponseCheckSetAssurancePackage CheckAssurancePackageResult) {
            this.CheckAssurancePackageResult = CheckAssurancePackageResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetAdtUsedForAanleveringResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetAdtUsedForAanleveringResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string GetAdtUsedForAanleveringResult;
        
        public GetAdtUsedForAanleveringResponse() {
        }
        
        public GetAdtUsedForAanleveringResponse(string GetAdtUsedForAanleveringResult) {
            this.GetAdtUsedForAanleveringResult = GetAdtUsedForAanleveringResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SendNewAccountActiviationMailResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SendNewAccountActiviationMailResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ResponseSendNewActivation SendNewAccountActiviationMailResult;
        
        public SendNewAccountActiviationMailResponse() {
        }
        
        public SendNewAccountActiviationMailResponse(ResponseSendNewActivation SendNewAccountActiviationMailResult) {
            this.SendNewAccountActiviationMailResult = SendNewAccountActiviationMailResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetAanleveringVaststellingsDatumResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetAanleveringVaststellingsDatumResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ResponseSetAanleveringVaststellingsDatum SetAanleveringVaststellingsDatumResult;
        
        public SetAanleveringVaststellingsDatumResponse() {
        }
        
        public SetAanleveringVaststellingsDatumResponse(ResponseSetAanleveringVaststellingsDatum SetAanleveringVaststellingsDatumResult) {
            this.SetAanleveringVaststellingsDatumResult = SetAanleveringVaststellingsDatumResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SetAssurancePackageResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SetAssurancePackageResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ResponseCheckSetAssurancePackage SetAssurancePackageResult;
        
        public SetAssurancePackageResponse() {
        }
        
        public SetAssurancePackageResponse(ResponseCheckSetAssurancePackage SetAssurancePackageResult) {
            this.SetAssurancePackageResult = SetAssurancePackageResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SubmitSbrReportResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SubmitSbrReportResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public SbrReportSubmitStatus SubmitSbrReportResult;
        
        public SubmitSbrReportResponse() {
        }
        
        public SubmitSbrReportResponse(SbrReportSubmitStatus SubmitSbrReportResult) {
            this.SubmitSbrReportResult = SubmitSbrReportResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetIntermediairOptiesResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetIntermediairOptiesResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public IntermediairOpties GetIntermediairOptiesResult;
        
        public GetIntermediairOptiesResponse() {
        }
        
        public GetIntermediairOptiesResponse(IntermediairOpties GetIntermediairOptiesResult) {
            this.GetIntermediairOptiesResult = GetIntermediairOptiesResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetSbrManagerMeldingResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetSbrManagerMeldingResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string GetSbrManagerMeldingResult;
        
        public GetSbrManagerMeldingResponse() {
        }
        
        public GetSbrManagerMeldingResponse(string GetSbrManagerMeldingResult) {
            this.GetSbrManagerMeldingResult = GetSbrManagerMeldingResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="sendFiatNotificationIfNeededResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class sendFiatNotificationIfNeededResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string sendFiatNotificationIfNeededResult;
        
        public sendFiatNotificationIfNeededResponse() {
        }
        
        public sendFiatNotificationIfNeededResponse(string sendFiatNotificationIfNeededResult) {
            this.sendFiatNotificationIfNeededResult = sendFiatNotificationIfNeededResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="DeleteFiatBerichtstroomDefaultResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class DeleteFiatBerichtstroomDefaultResponse {
        public DeleteFiatBerichtstroomDefaultResponse() {
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetUserDeactivatieOmschrijvingenResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetUserDeactivatieOmschrijvingenResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public string[] GetUserDeactivatieOmschrijvingenResult;
        
        public GetUserDeactivatieOmschrijvingenResponse() {
        }
        
        public GetUserDeactivatieOmschrijvingenResponse(string[] GetUserDeactivatieOmschrijvingenResult) {
            this.GetUserDeactivatieOmschrijvingenResult = GetUserDeactivatieOmschrijvingenResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetUserActivatiesResponse", WrapperNamespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class GetUserActivatiesResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.vendor.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public ServiceUserActivatie[] GetUserActivatiesResult;
        
        public GetUserActivatiesResponse() {
        }
        
        public GetUserActivatiesResponse(ServiceUserActivatie[] GetUserActivatiesResult) {
            this.GetUserActivatiesResult = GetUserActivatiesResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="SendToControlResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class SendToControlResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool SendToControlResult;
        
        public SendToControlResponse() {
        }
        
        public SendToControlResponse(bool SendToControlResult) {
            this.SendToControlResult = SendToControlResult;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="WebAppRemAanleveringResponse", WrapperNamespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", IsWrapped=true)]
    public class WebAppRemAanleveringResponse {
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://webservices-tp.example/OTP-WUS-PROD/WebServicesSBR.asmx", Order=0)]
        public bool WebAppRemAanleveringResult;
        
        public WebAppRemAanleveringResponse() {
        }
        
        public WebAppRemAanleveringResponse(bool WebAppRemAanleveringResult) {
            this.WebAppRemAanleveringResult = WebAppRemAanleveringResult;
        }
    }
    
}
