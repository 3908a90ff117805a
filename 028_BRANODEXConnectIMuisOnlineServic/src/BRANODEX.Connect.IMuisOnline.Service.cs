namespace BRANODEX.Connect.IMuisOnline.Service {
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public class UpdateJournaalpostRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string PartnerKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Omgevingscode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string SessionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Primarykey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string Journaalpost;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string Foutmelding;
        
        public UpdateJournaalpostRequestBody() {
        }
        
        public UpdateJournaalpostRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Primarykey, string Journaalpost, string Foutmelding) {
            this.PartnerKey = PartnerKey;
            this.Omgevingscode = Omgevingscode;
            this.SessionId = SessionId;
            this.Primarykey = Primarykey;
            this.Journaalpost = Journaalpost;
            this.Foutmelding = Foutmelding;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public class DeleteJournaalpostRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string PartnerKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Omgevingscode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string SessionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Primarykey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string Foutmelding;
        
        public DeleteJournaalpostRequestBody() {
        }
        
        public DeleteJournaalpostRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Primarykey, string Foutmelding) {
            this.PartnerKey = PartnerKey;
            this.Omgevingscode = Omgevingscode;
            this.SessionId = SessionId;
            this.Primarykey = Primarykey;
            this.Foutmelding = Foutmelding;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public class UpdateStamtabelRecordRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string PartnerKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Omgevingscode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string SessionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Mutatie;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string Foutmelding;
        
        public UpdateStamtabelRecordRequestBody() {
        }
        
        public UpdateStamtabelRecordRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, string Foutmelding) {
            this.PartnerKey = PartnerKey;
            this.Omgevingscode = Omgevingscode;
            this.SessionId = SessionId;
            this.Mutatie = Mutatie;
            this.Foutmelding = Foutmelding;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public class DeleteStamtabelRecordRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string PartnerKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Omgevingscode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string SessionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Mutatie;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string Foutmelding;
        
        public DeleteStamtabelRecordRequestBody() {
        }
        
        public DeleteStamtabelRecordRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, string Foutmelding) {
            this.PartnerKey = PartnerKey;
            this.Omgevingscode = Omgevingscode;
            this.SessionId = SessionId;
            this.Mutatie = Mutatie;
            this.Foutmelding = Foutmelding;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public class CreateSpitsfactuurRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string PartnerKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Omgevingscode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string SessionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string SessionIdMWsys;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string Username;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string Password;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=6)]
        public string Verkooporder;
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=7)]
        public int ORDNR;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=8)]
        public string SaveOrderMelding;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=9)]
        public string Foutmelding;
        
        public CreateSpitsfactuurRequestBody() {
        }
        
        public CreateSpitsfactuurRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string SessionIdMWsys, string Username, string Password, string Verkooporder, int ORDNR, string SaveOrderMelding, string Foutmelding) {
            this.PartnerKey = PartnerKey;
            this.Omgevingscode = Omgevingscode;
            this.SessionId = SessionId;
            this.SessionIdMWsys = SessionIdMWsys;
            this.Username = Username;
            this.Password = Password;
            this.Verkooporder = Verkooporder;
            this.ORDNR = ORDNR;
            this.SaveOrderMelding = SaveOrderMelding;
            this.Foutmelding = Foutmelding;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public class CreateSpitsfactuurResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool CreateSpitsfactuurResult;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Verkooporder;
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=2)]
        public int ORDNR;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string SaveOrderMelding;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string Foutmelding;
        
        public CreateSpitsfactuurResponseBody() {
        }
        
        public CreateSpitsfactuurResponseBody(bool CreateSpitsfactuurResult, string Verkooporder, int ORDNR, string SaveOrderMelding, string Foutmelding) {
            this.CreateSpitsfactuurResult = CreateSpitsfactuurResult;
            this.Verkooporder = Verkooporder;
            this.ORDNR = ORDNR;
            this.SaveOrderMelding = SaveOrderMelding;
            this.Foutmelding = Foutmelding;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public class CreateVerkoopOrderRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string PartnerKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Omgevingscode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string SessionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Verkooporder;
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=4)]
        public int ORDNR;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string Foutmelding;
        
        public CreateVerkoopOrderRequestBody() {
        }
        
        public CreateVerkoopOrderRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Verkooporder, int ORDNR, string Foutmelding) {
            this.PartnerKey = PartnerKey;
            this.Omgevingscode = Omgevingscode;
            this.SessionId = SessionId;
            this.Verkooporder = Verkooporder;
            this.ORDNR = ORDNR;
            this.Foutmelding = Foutmelding;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public class CreateVerkoopOrderResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool CreateVerkoopOrderResult;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Verkooporder;
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=2)]
        public int ORDNR;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Foutmelding;
        
        public CreateVerkoopOrderResponseBody() {
        }
        
        public CreateVerkoopOrderResponseBody(bool CreateVerkoopOrderResult, string Verkooporder, int ORDNR, string Foutmelding) {
            this.CreateVerkoopOrderResult = CreateVerkoopOrderResult;
            this.Verkooporder = Verkooporder;
            this.ORDNR = ORDNR;
            this.Foutmelding = Foutmelding;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public class CreateInkoopOrderRequestBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string PartnerKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Omgevingscode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string SessionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Inkooporder;
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=4)]
        public int ORDNR;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string Foutmelding;
        
        public CreateInkoopOrderRequestBody() {
        }
        
        public CreateInkoopOrderRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Inkooporder, int ORDNR, string Foutmelding) {
            this.PartnerKey = PartnerKey;
            this.Omgevingscode = Omgevingscode;
            this.SessionId = SessionId;
            this.Inkooporder = Inkooporder;
            this.ORDNR = ORDNR;
            this.Foutmelding = Foutmelding;
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public class CreateInkoopOrderResponseBody {
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool CreateInkoopOrderResult;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Inkooporder;
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=2)]
        public int ORDNR;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Foutmelding;
        
        public CreateInkoopOrderResponseBody() {
        }
        
        public CreateInkoopOrderResponseBody(bool CreateInkoopOrderResult, string Inkooporder, int ORDNR, string Foutmelding) {
            this.CreateInkoopOrderResult = CreateInkoopOrderResult;
            this.Inkooporder = Inkooporder;
            this.ORDNR = ORDNR;
            this.Foutmelding = Foutmelding;
        }
    }
}
