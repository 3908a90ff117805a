namespace BRANODEX.Connect.IMuisOnline.Service {
    using System.Diagnostics;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class ws1_xmlSoapClient : System.ServiceModel.ClientBase<BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap>, BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap {
        /// <summary>
        /// Initializes a new instance of the <see cref="ws1_xmlSoapClient"/> class.
        /// </summary>
        public ws1_xmlSoapClient() {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ws1_xmlSoapClient"/> class.
        /// </summary>
        /// <param name="endpointConfigurationName">The endpoint configuration name.</param>
        public ws1_xmlSoapClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ws1_xmlSoapClient"/> class.
        /// </summary>
        /// <param name="endpointConfigurationName">The endpoint configuration name.</param>
        /// <param name="remoteAddress">The remote address.</param>
        public ws1_xmlSoapClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ws1_xmlSoapClient"/> class.
        /// </summary>
        /// <param name="endpointConfigurationName">The endpoint configuration name.</param>
        /// <param name="remoteAddress">The remote address.</param>
        public ws1_xmlSoapClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ws1_xmlSoapClient"/> class.
        /// </summary>
        /// <param name="binding">The binding.</param>
        /// <param name="remoteAddress">The remote address.</param>
        public ws1_xmlSoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.LoginResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.Login(BRANODEX.Connect.IMuisOnline.Service.LoginRequest request) {
            return base.Channel.Login(request);
        }
        
        public bool Login(string PartnerKey, string Omgevingscode, ref string SessionId, ref string Foutmelding) {
            LoginRequest inValue = new LoginRequest();
            inValue.Body = new LoginRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Foutmelding = Foutmelding;
            LoginResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).Login(inValue);
            SessionId = retVal.Body.SessionId;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.LoginResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.GetiMUISVersionResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.GetiMUISVersion(BRANODEX.Connect.IMuisOnline.Service.GetiMUISVersionRequest request) {
            return base.Channel.GetiMUISVersion(request);
        }
        
        public bool GetiMUISVersion(string PartnerKey, string Omgevingscode, ref string iMUISVersion, ref string Foutmelding) {
            GetiMUISVersionRequest inValue = new GetiMUISVersionRequest();
            inValue.Body = new GetiMUISVersionRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.iMUISVersion = iMUISVersion;
            inValue.Body.Foutmelding = Foutmelding;
            GetiMUISVersionResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).GetiMUISVersion(inValue);
            iMUISVersion = retVal.Body.iMUISVersion;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.GetiMUISVersionResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.KeepSessionResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.KeepSession(BRANODEX.Connect.IMuisOnline.Service.KeepSessionRequest request) {
            return base.Channel.KeepSession(request);
        }
        
        public bool KeepSession(string PartnerKey, string Omgevingscode, string SessionId, ref string Foutmelding) {
            KeepSessionRequest inValue = new KeepSessionRequest();
            inValue.Body = new KeepSessionRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Foutmelding = Foutmelding;
            KeepSessionResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).KeepSession(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.KeepSessionResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.LogoutResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.Logout(BRANODEX.Connect.IMuisOnline.Service.LogoutRequest request) {
            return base.Channel.Logout(request);
        }
        
        public bool Logout(string PartnerKey, string Omgevingscode, string SessionId, ref string Foutmelding) {
            LogoutRequest inValue = new LogoutRequest();
            inValue.Body = new LogoutRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Foutmelding = Foutmelding;
            LogoutResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).Logout(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.LogoutResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.GetStamtabelRecordsResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.GetStamtabelRecords(BRANODEX.Connect.IMuisOnline.Service.GetStamtabelRecordsRequest request) {
            return base.Channel.GetStamtabelRecords(request);
        }
        
        public bool GetStamtabelRecords(string PartnerKey, string Omgevingscode, string SessionId, string Selectie, ref string Records, ref string Foutmelding) {
            GetStamtabelRecordsRequest inValue = new GetStamtabelRecordsRequest();
            inValue.Body = new GetStamtabelRecordsRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Selectie = Selectie;
            inValue.Body.Records = Records;
            inValue.Body.Foutmelding = Foutmelding;
            GetStamtabelRecordsResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).GetStamtabelRecords(inValue);
            Records = retVal.Body.Records;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.GetStamtabelRecordsResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.GetAdmInfoResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.GetAdmInfo(BRANODEX.Connect.IMuisOnline.Service.GetAdmInfoRequest request) {
            return base.Channel.GetAdmInfo(request);
        }
        
        public bool GetAdmInfo(string PartnerKey, string Omgevingscode, string SessionId, string Selectie, ref string Records, ref string Foutmelding) {
            GetAdmInfoRequest inValue = new GetAdmInfoRequest();
            inValue.Body = new GetAdmInfoRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Selectie = Selectie;
            inValue.Body.Records = Records;
            inValue.Body.Foutmelding = Foutmelding;
            GetAdmInfoResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).GetAdmInfo(inValue);
            Records = retVal.Body.Records;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.GetAdmInfoResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.CreateJournaalpostResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.CreateJournaalpost(BRANODEX.Connect.IMuisOnline.Service.CreateJournaalpostRequest request) {
            return base.Channel.CreateJournaalpost(request);
        }
        
        public bool CreateJournaalpost(string PartnerKey, string Omgevingscode, string SessionId, ref string Journaalpost, ref BRANODEX.Connect.IMuisOnline.Service.ArrayOfString Primarykey, ref string Foutmelding) {
            CreateJournaalpostRequest inValue = new CreateJournaalpostRequest();
            inValue.Body = new CreateJournaalpostRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Journaalpost = Journaalpost;
            inValue.Body.Primarykey = Primarykey;
            inValue.Body.Foutmelding = Foutmelding;
            CreateJournaalpostResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).CreateJournaalpost(inValue);
            Journaalpost = retVal.Body.Journaalpost;
            Primarykey = retVal.Body.Primarykey;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.CreateJournaalpostResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.CreateStamTabelRecordResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.CreateStamTabelRecord(BRANODEX.Connect.IMuisOnline.Service.CreateStamTabelRecordRequest request) {
            return base.Channel.CreateStamTabelRecord(request);
        }
        
        public bool CreateStamTabelRecord(string PartnerKey, string Omgevingscode, string SessionId, string Stamtabel, ref string Primarykey, ref string Foutmelding) {
            CreateStamTabelRecordRequest inValue = new CreateStamTabelRecordRequest();
            inValue.Body = new CreateStamTabelRecordRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Stamtabel = Stamtabel;
            inValue.Body.Primarykey = Primarykey;
            inValue.Body.Foutmelding = Foutmelding;
            CreateStamTabelRecordResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).CreateStamTabelRecord(inValue);
            Primarykey = retVal.Body.Primarykey;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.CreateStamTabelRecordResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.UpdateJournaalpostResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.UpdateJournaalpost(BRANODEX.Connect.IMuisOnline.Service.UpdateJournaalpostRequest request) {
            return base.Channel.UpdateJournaalpost(request);
        }
        
        public bool UpdateJournaalpost(string PartnerKey, string Omgevingscode, string SessionId, string Primarykey, string Journaalpost, ref string Foutmelding) {
            UpdateJournaalpostRequest inValue = new UpdateJournaalpostRequest();
            inValue.Body = new UpdateJournaalpostRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Primarykey = Primarykey;
            inValue.Body.Journaalpost = Journaalpost;
            inValue.Body.Foutmelding = Foutmelding;
            UpdateJournaalpostResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).UpdateJournaalpost(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.UpdateJournaalpostResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.DeleteJournaalpostResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.DeleteJournaalpost(BRANODEX.Connect.IMuisOnline.Service.DeleteJournaalpostRequest request) {
            return base.Channel.DeleteJournaalpost(request);
        }
        
        public bool DeleteJournaalpost(string PartnerKey, string Omgevingscode, string SessionId, string Primarykey, ref string Foutmelding) {
            DeleteJournaalpostRequest inValue = new DeleteJournaalpostRequest();
            inValue.Body = new DeleteJournaalpostRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Primarykey = Primarykey;
            inValue.Body.Foutmelding = Foutmelding;
            DeleteJournaalpostResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).DeleteJournaalpost(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.DeleteJournaalpostResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.UpdateStamtabelRecordResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.UpdateStamtabelRecord(BRANODEX.Connect.IMuisOnline.Service.UpdateStamtabelRecordRequest request) {
            return base.Channel.UpdateStamtabelRecord(request);
        }
        
        public bool UpdateStamtabelRecord(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, ref string Foutmelding) {
            UpdateStamtabelRecordRequest inValue = new UpdateStamtabelRecordRequest();
            inValue.Body = new UpdateStamtabelRecordRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Mutatie = Mutatie;
            inValue.Body.Foutmelding = Foutmelding;
            UpdateStamtabelRecordResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).UpdateStamtabelRecord(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.UpdateStamtabelRecordResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.DeleteStamtabelRecordResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.DeleteStamtabelRecord(BRANODEX.Connect.IMuisOnline.Service.DeleteStamtabelRecordRequest request) {
            return base.Channel.DeleteStamtabelRecord(request);
        }
        
        public bool DeleteStamtabelRecord(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, ref string Foutmelding) {
            DeleteStamtabelRecordRequest inValue = new DeleteStamtabelRecordRequest();
            inValue.Body = new DeleteStamtabelRecordRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Mutatie = Mutatie;
            inValue.Body.Foutmelding = Foutmelding;
            DeleteStamtabelRecordResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).DeleteStamtabelRecord(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.DeleteStamtabelRecordResult;
        }
        
        public bool CheckConnection() {
            return base.Channel.CheckConnection();
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.CreateSpitsfactuurResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.CreateSpitsfactuur(BRANODEX.Connect.IMuisOnline.Service.CreateSpitsfactuurRequest request) {
            return base.Channel.CreateSpitsfactuur(request);
        }
        
        public bool CreateSpitsfactuur(string PartnerKey, string Omgevingscode, string SessionId, string SessionIdMWsys, string Username, string Password, ref string Verkooporder, ref int ORDNR, ref string SaveOrderMelding, ref string Foutmelding) {
            CreateSpitsfactuurRequest inValue = new CreateSpitsfactuurRequest();
            inValue.Body = new CreateSpitsfactuurRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.SessionIdMWsys = SessionIdMWsys;
            inValue.Body.Username = Username;
            inValue.Body.Password = Password;
            inValue.Body.Verkooporder = Verkooporder;
            inValue.Body.ORDNR = ORDNR;
            inValue.Body.SaveOrderMelding = SaveOrderMelding;
            inValue.Body.Foutmelding = Foutmelding;
            CreateSpitsfactuurResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).CreateSpitsfactuur(inValue);
            Verkooporder = retVal.Body.Verkooporder;
            ORDNR = retVal.Body.ORDNR;
            SaveOrderMelding = retVal.Body.SaveOrderMelding;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.CreateSpitsfactuurResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.CreateVerkoopOrderResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.CreateVerkoopOrder(BRANODEX.Connect.IMuisOnline.Service.CreateVerkoopOrderRequest request) {
            return base.Channel.CreateVerkoopOrder(request);
        }
        
        public bool CreateVerkoopOrder(string PartnerKey, string Omgevingscode, string SessionId, ref string Verkooporder, ref int ORDNR, ref string Foutmelding) {
            CreateVerkoopOrderRequest inValue = new CreateVerkoopOrderRequest();
            inValue.Body = new CreateVerkoopOrderRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Verkooporder = Verkooporder;
            inValue.Body.ORDNR = ORDNR;
            inValue.Body.Foutmelding = Foutmelding;
            CreateVerkoopOrderResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).CreateVerkoopOrder(inValue);
            Verkooporder = retVal.Body.Verkooporder;
            ORDNR = retVal.Body.ORDNR;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.CreateVerkoopOrderResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.CreateInkoopOrderResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.CreateInkoopOrder(BRANODEX.Connect.IMuisOnline.Service.CreateInkoopOrderRequest request) {
            return base.Channel.CreateInkoopOrder(request);
        }
        
        public bool CreateInkoopOrder(string PartnerKey, string Omgevingscode, string SessionId, ref string Inkooporder, ref int ORDNR, ref string Foutmelding) {
            CreateInkoopOrderRequest inValue = new CreateInkoopOrderRequest();
            inValue.Body = new CreateInkoopOrderRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Inkooporder = Inkooporder;
            inValue.Body.ORDNR = ORDNR;
            inValue.Body.Foutmelding = Foutmelding;
            CreateInkoopOrderResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).CreateInkoopOrder(inValue);
            Inkooporder = retVal.Body.Inkooporder;
            ORDNR = retVal.Body.ORDNR;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.CreateInkoopOrderResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.CreateGoederenontvangstResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.CreateGoederenontvangst(BRANODEX.Connect.IMuisOnline.Service.CreateGoederenontvangstRequest request) {
            return base.Channel.CreateGoederenontvangst(request);
        }
        
        public bool CreateGoederenontvangst(string PartnerKey, string Omgevingscode, string SessionId, ref string Goederenontvangst, ref int ONTVANGSTNR, ref string Foutmelding) {
            CreateGoederenontvangstRequest inValue = new CreateGoederenontvangstRequest();
            inValue.Body = new CreateGoederenontvangstRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Goederenontvangst = Goederenontvangst;
            inValue.Body.ONTVANGSTNR = ONTVANGSTNR;
            inValue.Body.Foutmelding = Foutmelding;
            CreateGoederenontvangstResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).CreateGoederenontvangst(inValue);
            Goederenontvangst = retVal.Body.Goederenontvangst;
            ONTVANGSTNR = retVal.Body.ONTVANGSTNR;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.CreateGoederenontvangstResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.GetTimeStampResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.GetTimeStamp(BRANODEX.Connect.IMuisOnline.Service.GetTimeStampRequest request) {
            return base.Channel.GetTimeStamp(request);
        }
        
        public bool GetTimeStamp(string PartnerKey, string Omgevingscode, string SessionId, ref string TimeStamp, ref string Foutmelding) {
            GetTimeStampRequest inValue = new GetTimeStampRequest();
            inValue.Body = new GetTimeStampRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.TimeStamp = TimeStamp;
            inValue.Body.Foutmelding = Foutmelding;
            GetTimeStampResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).GetTimeStamp(inValue);
            TimeStamp = retVal.Body.TimeStamp;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.GetTimeStampResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.CreateInkoopfactuurResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.CreateInkoopfactuur(BRANODEX.Connect.IMuisOnline.Service.CreateInkoopfactuurRequest request) {
            return base.Channel.CreateInkoopfactuur(request);
        }
        
        public bool CreateInkoopfactuur(string PartnerKey, string Omgevingscode, string SessionId, ref string Inkoopfactuur, ref string INKFACTNR, ref string Foutmelding) {
            CreateInkoopfactuurRequest inValue = new CreateInkoopfactuurRequest();
            inValue.Body = new CreateInkoopfactuurRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Inkoopfactuur = Inkoopfactuur;
            inValue.Body.INKFACTNR = INKFACTNR;
            inValue.Body.Foutmelding = Foutmelding;
            CreateInkoopfactuurResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).CreateInkoopfactuur(inValue);
            Inkoopfactuur = retVal.Body.Inkoopfactuur;
            INKFACTNR = retVal.Body.INKFACTNR;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.CreateInkoopfactuurResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.DeleteVerkooporderResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.DeleteVerkooporder(BRANODEX.Connect.IMuisOnline.Service.DeleteVerkooporderRequest request) {
            return base.Channel.DeleteVerkooporder(request);
        }
        
        public bool DeleteVerkooporder(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, ref string Foutmelding) {
            DeleteVerkooporderRequest inValue = new DeleteVerkooporderRequest();
            inValue.Body = new DeleteVerkooporderRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Mutatie = Mutatie;
            inValue.Body.Foutmelding = Foutmelding;
            DeleteVerkooporderResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).DeleteVerkooporder(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.DeleteVerkooporderResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.DeleteInkooporderResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.DeleteInkooporder(BRANODEX.Connect.IMuisOnline.Service.DeleteInkooporderRequest request) {
            return base.Channel.DeleteInkooporder(request);
        }
        
        public bool DeleteInkooporder(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, ref string Foutmelding) {
            DeleteInkooporderRequest inValue = new DeleteInkooporderRequest();
            inValue.Body = new DeleteInkooporderRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Mutatie = Mutatie;
            inValue.Body.Foutmelding = Foutmelding;
            DeleteInkooporderResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).DeleteInkooporder(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.DeleteInkooporderResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.CreateVerkooporderRegelResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.CreateVerkooporderRegel(BRANODEX.Connect.IMuisOnline.Service.CreateVerkooporderRegelRequest request) {
            return base.Channel.CreateVerkooporderRegel(request);
        }
        
        public bool CreateVerkooporderRegel(string PartnerKey, string Omgevingscode, string SessionId, ref string Verkooporder, ref int ORDNR, ref string Foutmelding) {
            CreateVerkooporderRegelRequest inValue = new CreateVerkooporderRegelRequest();
            inValue.Body = new CreateVerkooporderRegelRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Verkooporder = Verkooporder;
            inValue.Body.ORDNR = ORDNR;
            inValue.Body.Foutmelding = Foutmelding;
            CreateVerkooporderRegelResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).CreateVerkooporderRegel(inValue);
            Verkooporder = retVal.Body.Verkooporder;
            ORDNR = retVal.Body.ORDNR;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.CreateVerkooporderRegelResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.CreateInkooporderRegelResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.CreateInkooporderRegel(BRANODEX.Connect.IMuisOnline.Service.CreateInkooporderRegelRequest request) {
            return base.Channel.CreateInkooporderRegel(request);
        }
        
        public bool CreateInkooporderRegel(string PartnerKey, string Omgevingscode, string SessionId, ref string Inkooporder, ref int ORDNR, ref string Foutmelding) {
            CreateInkooporderRegelRequest inValue = new CreateInkooporderRegelRequest();
            inValue.Body = new CreateInkooporderRegelRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Inkooporder = Inkooporder;
            inValue.Body.ORDNR = ORDNR;
            inValue.Body.Foutmelding = Foutmelding;
            CreateInkooporderRegelResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).CreateInkooporderRegel(inValue);
            Inkooporder = retVal.Body.Inkooporder;
            ORDNR = retVal.Body.ORDNR;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.CreateInkooporderRegelResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.UpdateVerkooporderRegelResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.UpdateVerkooporderRegel(BRANODEX.Connect.IMuisOnline.Service.UpdateVerkooporderRegelRequest request) {
            return base.Channel.UpdateVerkooporderRegel(request);
        }
        
        public bool UpdateVerkooporderRegel(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, ref string Foutmelding) {
            UpdateVerkooporderRegelRequest inValue = new UpdateVerkooporderRegelRequest();
            inValue.Body = new UpdateVerkooporderRegelRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Mutatie = Mutatie;
            inValue.Body.Foutmelding = Foutmelding;
            UpdateVerkooporderRegelResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).UpdateVerkooporderRegel(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.UpdateVerkooporderRegelResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.UpdateInkooporderRegelResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.UpdateInkooporderRegel(BRANODEX.Connect.IMuisOnline.Service.UpdateInkooporderRegelRequest request) {
            return base.Channel.UpdateInkooporderRegel(request);
        }
        
        public bool UpdateInkooporderRegel(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, ref string Foutmelding) {
            UpdateInkooporderRegelRequest inValue = new UpdateInkooporderRegelRequest();
            inValue.Body = new UpdateInkooporderRegelRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Mutatie = Mutatie;
            inValue.Body.Foutmelding = Foutmelding;
            UpdateInkooporderRegelResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).UpdateInkooporderRegel(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.UpdateInkooporderRegelResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.CreateVerkooporderPickbonResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.CreateVerkooporderPickbon(BRANODEX.Connect.IMuisOnline.Service.CreateVerkooporderPickbonRequest request) {
            return base.Channel.CreateVerkooporderPickbon(request);
        }
        
        public bool CreateVerkooporderPickbon(string PartnerKey, string Omgevingscode, string SessionId, string Selectie, ref string Foutmelding) {
            CreateVerkooporderPickbonRequest inValue = new CreateVerkooporderPickbonRequest();
            inValue.Body = new CreateVerkooporderPickbonRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Selectie = Selectie;
            inValue.Body.Foutmelding = Foutmelding;
            CreateVerkooporderPickbonResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).CreateVerkooporderPickbon(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.CreateVerkooporderPickbonResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.UpdateVerkooporderPickBonGepaktResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.UpdateVerkooporderPickBonGepakt(BRANODEX.Connect.IMuisOnline.Service.UpdateVerkooporderPickBonGepaktRequest request) {
            return base.Channel.UpdateVerkooporderPickBonGepakt(request);
        }
        
        public bool UpdateVerkooporderPickBonGepakt(string PartnerKey, string Omgevingscode, string SessionId, string Selectie, ref string Foutmelding) {
            UpdateVerkooporderPickBonGepaktRequest inValue = new UpdateVerkooporderPickBonGepaktRequest();
            inValue.Body = new UpdateVerkooporderPickBonGepaktRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Selectie = Selectie;
            inValue.Body.Foutmelding = Foutmelding;
            UpdateVerkooporderPickBonGepaktResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).UpdateVerkooporderPickBonGepakt(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.UpdateVerkooporderPickBonGepaktResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.UpdateVerkooporderPickbonGereedResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.UpdateVerkooporderPickbonGereed(BRANODEX.Connect.IMuisOnline.Service.UpdateVerkooporderPickbonGereedRequest request) {
            return base.Channel.UpdateVerkooporderPickbonGereed(request);
        }
        
        public bool UpdateVerkooporderPickbonGereed(string PartnerKey, string Omgevingscode, string SessionId, string Selectie, ref string Foutmelding) {
            UpdateVerkooporderPickbonGereedRequest inValue = new UpdateVerkooporderPickbonGereedRequest();
            inValue.Body = new UpdateVerkooporderPickbonGereedRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Selectie = Selectie;
            inValue.Body.Foutmelding = Foutmelding;
            UpdateVerkooporderPickbonGereedResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).UpdateVerkooporderPickbonGereed(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.UpdateVerkooporderPickbonGereedResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.DeleteVerkooporderRegelResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.DeleteVerkooporderRegel(BRANODEX.Connect.IMuisOnline.Service.DeleteVerkooporderRegelRequest request) {
            return base.Channel.DeleteVerkooporderRegel(request);
        }
        
        public bool DeleteVerkooporderRegel(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, ref string Foutmelding) {
            DeleteVerkooporderRegelRequest inValue = new DeleteVerkooporderRegelRequest();
            inValue.Body = new DeleteVerkooporderRegelRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Mutatie = Mutatie;
            inValue.Body.Foutmelding = Foutmelding;
            DeleteVerkooporderRegelResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).DeleteVerkooporderRegel(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.DeleteVerkooporderRegelResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.DeleteInkooporderRegelResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.DeleteInkooporderRegel(BRANODEX.Connect.IMuisOnline.Service.DeleteInkooporderRegelRequest request) {
            return base.Channel.DeleteInkooporderRegel(request);
        }
        
        public bool DeleteInkooporderRegel(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, ref string Foutmelding) {
            DeleteInkooporderRegelRequest inValue = new DeleteInkooporderRegelRequest();
            inValue.Body = new DeleteInkooporderRegelRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Mutatie = Mutatie;
            inValue.Body.Foutmelding = Foutmelding;
            DeleteInkooporderRegelResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).DeleteInkooporderRegel(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.DeleteInkooporderRegelResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.CreateVerkoopContractResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.CreateVerkoopContract(BRANODEX.Connect.IMuisOnline.Service.CreateVerkoopContractRequest request) {
            return base.Channel.CreateVerkoopContract(request);
        }
        
        public bool CreateVerkoopContract(string PartnerKey, string Omgevingscode, string SessionId, ref string Contract, ref string ONDERHCTR, ref string Foutmelding) {
            CreateVerkoopContractRequest inValue = new CreateVerkoopContractRequest();
            inValue.Body = new CreateVerkoopContractRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Contract = Contract;
            inValue.Body.ONDERHCTR = ONDERHCTR;
            inValue.Body.Foutmelding = Foutmelding;
            CreateVerkoopContractResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).CreateVerkoopContract(inValue);
            Contract = retVal.Body.Contract;
            ONDERHCTR = retVal.Body.ONDERHCTR;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.CreateVerkoopContractResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.DeleteVerkoopContractResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.DeleteVerkoopContract(BRANODEX.Connect.IMuisOnline.Service.DeleteVerkoopContractRequest request) {
            return base.Channel.DeleteVerkoopContract(request);
        }
        
        public bool DeleteVerkoopContract(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, ref string Foutmelding) {
            DeleteVerkoopContractRequest inValue = new DeleteVerkoopContractRequest();
            inValue.Body = new DeleteVerkoopContractRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Mutatie = Mutatie;
            inValue.Body.Foutmelding = Foutmelding;
            DeleteVerkoopContractResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).DeleteVerkoopContract(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.DeleteVerkoopContractResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.CreateVerkoopContractRegelResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.CreateVerkoopContractRegel(BRANODEX.Connect.IMuisOnline.Service.CreateVerkoopContractRegelRequest request) {
            return base.Channel.CreateVerkoopContractRegel(request);
        }
        
        public bool CreateVerkoopContractRegel(string PartnerKey, string Omgevingscode, string SessionId, ref string Contract, ref int ONDERHCTR, ref string Foutmelding) {
            CreateVerkoopContractRegelRequest inValue = new CreateVerkoopContractRegelRequest();
            inValue.Body = new CreateVerkoopContractRegelRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Contract = Contract;
            inValue.Body.ONDERHCTR = ONDERHCTR;
            inValue.Body.Foutmelding = Foutmelding;
            CreateVerkoopContractRegelResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).CreateVerkoopContractRegel(inValue);
            Contract = retVal.Body.Contract;
            ONDERHCTR = retVal.Body.ONDERHCTR;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.CreateVerkoopContractRegelResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.UpdateVerkoopContractRegelResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.UpdateVerkoopContractRegel(BRANODEX.Connect.IMuisOnline.Service.UpdateVerkoopContractRegelRequest request) {
            return base.Channel.UpdateVerkoopContractRegel(request);
        }
        
        public bool UpdateVerkoopContractRegel(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, ref string Foutmelding) {
            UpdateVerkoopContractRegelRequest inValue = new UpdateVerkoopContractRegelRequest();
            inValue.Body = new UpdateVerkoopContractRegelRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Mutatie = Mutatie;
            inValue.Body.Foutmelding = Foutmelding;
            UpdateVerkoopContractRegelResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).UpdateVerkoopContractRegel(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.UpdateVerkoopContractRegelResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.DeleteVerkoopContractRegelResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.DeleteVerkoopContractRegel(BRANODEX.Connect.IMuisOnline.Service.DeleteVerkoopContractRegelRequest request) {
            return base.Channel.DeleteVerkoopContractRegel(request);
        }
        
        public bool DeleteVerkoopContractRegel(string PartnerKey, string Omgevingscode, string SessionId, string Mutatie, ref string Foutmelding) {
            DeleteVerkoopContractRegelRequest inValue = new DeleteVerkoopContractRegelRequest();
            inValue.Body = new DeleteVerkoopContractRegelRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Mutatie = Mutatie;
            inValue.Body.Foutmelding = Foutmelding;
            DeleteVerkoopContractRegelResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).DeleteVerkoopContractRegel(inValue);
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.DeleteVerkoopContractRegelResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.GetLaatsteBoekingPeriodeResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.GetLaatsteBoekingPeriode(BRANODEX.Connect.IMuisOnline.Service.GetLaatsteBoekingPeriodeRequest request) {
            return base.Channel.GetLaatsteBoekingPeriode(request);
        }
        
        public bool GetLaatsteBoekingPeriode(string PartnerKey, string Omgevingscode, string SessionId, string Selectie, ref string Records, ref string Foutmelding) {
            GetLaatsteBoekingPeriodeRequest inValue = new GetLaatsteBoekingPeriodeRequest();
            inValue.Body = new GetLaatsteBoekingPeriodeRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Selectie = Selectie;
            inValue.Body.Records = Records;
            inValue.Body.Foutmelding = Foutmelding;
            GetLaatsteBoekingPeriodeResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).GetLaatsteBoekingPeriode(inValue);
            Records = retVal.Body.Records;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.GetLaatsteBoekingPeriodeResult;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        BRANODEX.Connect.IMuisOnline.Service.GetPredefindQueryResponse BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap.GetPredefindQuery(BRANODEX.Connect.IMuisOnline.Service.GetPredefindQueryRequest request) {
            return base.Channel.GetPredefindQuery(request);
        }
        
        public bool GetPredefindQuery(string PartnerKey, string Omgevingscode, string SessionId, string Selectie, ref string Records, ref string Foutmelding) {
            GetPredefindQueryRequest inValue = new GetPredefindQueryRequest();
            inValue.Body = new GetPredefindQueryRequestBody();
            inValue.Body.PartnerKey = PartnerKey;
            inValue.Body.Omgevingscode = Omgevingscode;
            inValue.Body.SessionId = SessionId;
            inValue.Body.Selectie = Selectie;
            inValue.Body.Records = Records;
            inValue.Body.Foutmelding = Foutmelding;
            GetPredefindQueryResponse retVal = ((BRANODEX.Connect.IMuisOnline.Service.ws1_xmlSoap)(this)).GetPredefindQuery(inValue);
            Records = retVal.Body.Records;
            Foutmelding = retVal.Body.Foutmelding;
            return retVal.Body.GetPredefindQueryResult;
        }
    }
}
