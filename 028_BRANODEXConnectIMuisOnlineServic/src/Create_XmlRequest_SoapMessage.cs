namespace BRANODEX.Connect.IMuisOnline.Service {
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class CreateGoederenontvangstRequestBody {
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string PartnerKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Omgevingscode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string SessionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Goederenontvangst;
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=4)]
        public int ONTVANGSTNR;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string Foutmelding;
        
        public CreateGoederenontvangstRequestBody() {
        }
        
        public CreateGoederenontvangstRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Goederenontvangst, int ONTVANGSTNR, string Foutmelding) {
            this.PartnerKey = PartnerKey;
            this.Omgevingscode = Omgevingscode;
            this.SessionId = SessionId;
            this.Goederenontvangst = Goederenontvangst;
            this.ONTVANGSTNR = ONTVANGSTNR;
            this.Foutmelding = Foutmelding;
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class CreateGoederenontvangstResponseBody {
        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool CreateGoederenontvangstResult;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Goederenontvangst;
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=2)]
        public int ONTVANGSTNR;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Foutmelding;
        
        public CreateGoederenontvangstResponseBody() {
        }
        
        public CreateGoederenontvangstResponseBody(bool CreateGoederenontvangstResult, string Goederenontvangst, int ONTVANGSTNR, string Foutmelding) {
            this.CreateGoederenontvangstResult = CreateGoederenontvangstResult;
            this.Goederenontvangst = Goederenontvangst;
            this.ONTVANGSTNR = ONTVANGSTNR;
            this.Foutmelding = Foutmelding;
        }
    }
}

namespace BRANODEX.Connect.IMuisOnline.Service {
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class GetTimeStampRequestBody {
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string PartnerKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Omgevingscode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string SessionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string TimeStamp;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string Foutmelding;
        
        public GetTimeStampRequestBody() {
        }
        
        public GetTimeStampRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string TimeStamp, string Foutmelding) {
            this.PartnerKey = PartnerKey;
            this.Omgevingscode = Omgevingscode;
            this.SessionId = SessionId;
            this.TimeStamp = TimeStamp;
            this.Foutmelding = Foutmelding;
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class GetTimeStampResponseBody {
        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool GetTimeStampResult;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string TimeStamp;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string Foutmelding;
        
        public GetTimeStampResponseBody() {
        }
        
        public GetTimeStampResponseBody(bool GetTimeStampResult, string TimeStamp, string Foutmelding) {
            this.GetTimeStampResult = GetTimeStampResult;
            this.TimeStamp = TimeStamp;
            this.Foutmelding = Foutmelding;
        }
    }
}

namespace BRANODEX.Connect.IMuisOnline.Service {
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class CreateInkoopfactuurRequestBody {
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=0)]
        public string PartnerKey;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Omgevingscode;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string SessionId;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Inkoopfactuur;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=4)]
        public string INKFACTNR;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=5)]
        public string Foutmelding;
        
        public CreateInkoopfactuurRequestBody() {
        }
        
        public CreateInkoopfactuurRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Inkoopfactuur, string INKFACTNR, string Foutmelding) {
            this.PartnerKey = PartnerKey;
            this.Omgevingscode = Omgevingscode;
            this.SessionId = SessionId;
            this.Inkoopfactuur = Inkoopfactuur;
            this.INKFACTNR = INKFACTNR;
            this.Foutmelding = Foutmelding;
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class CreateInkoopfactuurResponseBody {
        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool CreateInkoopfactuurResult;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Inkoopfactuur;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=2)]
        public string INKFACTNR;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Foutmelding;
        
        public CreateInkoopfactuurResponseBody() {
        }
        
        public CreateInkoopfactuurResponseBody(bool CreateInkoopfactuurResult, string Inkoopfactuur, string INKFACTNR, string Foutmelding) {
            this.CreateInkoopfactuurResult = CreateInkoopfactuurResult;
            this.Inkoopfactuur = Inkoopfactuur;
            this.INKFACTNR = INKFACTNR;
            this.Foutmelding = Foutmelding;
        }
    }
}

namespace BRANODEX.Connect.IMuisOnline.Service {
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class DeleteVerkooporderRequestBody {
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
        
        public DeleteVerkooporderRequestBody() {
        }
        
        public DeleteVerkooporderRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, string Foutmelding) {
            this.PartnerKey = PartnerKey;
            this.Omgevingscode = Omgevingscode;
            this.SessionId = SessionId;
            this.Mutatie = Mutatie;
            this.Foutmelding = Foutmelding;
        }
    }
}

namespace BRANODEX.Connect.IMuisOnline.Service {
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class DeleteInkooporderRequestBody {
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
        
        public DeleteInkooporderRequestBody() {
        }
        
        public DeleteInkooporderRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, string Foutmelding) {
            this.PartnerKey = PartnerKey;
            this.Omgevingscode = Omgevingscode;
            this.SessionId = SessionId;
            this.Mutatie = Mutatie;
            this.Foutmelding = Foutmelding;
        }
    }
}

namespace BRANODEX.Connect.IMuisOnline.Service {
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class CreateVerkooporderRegelRequestBody {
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
        
        public CreateVerkooporderRegelRequestBody() {
        }
        
        public CreateVerkooporderRegelRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Verkooporder, int ORDNR, string Foutmelding) {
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
    public partial class CreateVerkooporderRegelResponseBody {
        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool CreateVerkooporderRegelResult;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Verkooporder;
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=2)]
        public int ORDNR;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Foutmelding;
        
        public CreateVerkooporderRegelResponseBody() {
        }
        
        public CreateVerkooporderRegelResponseBody(bool CreateVerkooporderRegelResult, string Verkooporder, int ORDNR, string Foutmelding) {
            this.CreateVerkooporderRegelResult = CreateVerkooporderRegelResult;
            this.Verkooporder = Verkooporder;
            this.ORDNR = ORDNR;
            this.Foutmelding = Foutmelding;
        }
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="https://cloudswitch.imuisonline.com/")]
    public partial class CreateInkooporderRegelRequestBody {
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
        
        public CreateInkooporderRegelRequestBody() {
        }
        
        public CreateInkooporderRegelRequestBody(string PartnerKey, string Omgevingscode, string SessionId, string Inkooporder, int ORDNR, string Foutmelding) {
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
    public partial class CreateInkooporderRegelResponseBody {
        [System.Runtime.Serialization.DataMemberAttribute(Order=0)]
        public bool CreateInkooporderRegelResult;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=1)]
        public string Inkooporder;
        
        [System.Runtime.Serialization.DataMemberAttribute(Order=2)]
        public int ORDNR;
        
        [System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue=false, Order=3)]
        public string Foutmelding;
        
        public CreateInkooporderRegelResponseBody() {
        }
        
        public CreateInkooporderRegelResponseBody(bool CreateInkooporderRegelResult, string Inkooporder, int ORDNR, string Foutmelding) {
            this.CreateInkooporderRegelResult = CreateInkooporderRegelResult;
            this.Inkooporder = Inkooporder;
            this.ORDNR = ORDNR;
            this.Foutmelding = Foutmelding;
        }
    }
}
