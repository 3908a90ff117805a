namespace BRANODEX.Connect.EBoekhouden.ServiceReference
{
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.ServiceModel;

    [GeneratedCode("System.ServiceModel", "4.0.0.0")]
    [DebuggerStepThrough]
    public class soapAppSoapClient : ClientBase<soapAppSoap>, soapAppSoap
    {
        public soapAppSoapClient()
        {
        }

        public soapAppSoapClient(string endpointConfigurationName) : base(endpointConfigurationName)
        {
        }

        public soapAppSoapClient(string endpointConfigurationName, string remoteAddress) : base(endpointConfigurationName, remoteAddress)
        {
        }

        public soapAppSoapClient(string endpointConfigurationName, EndpointAddress remoteAddress) : base(endpointConfigurationName, remoteAddress)
        {
        }

        public soapAppSoapClient(System.ServiceModel.Channels.Binding binding, EndpointAddress remoteAddress) : base(binding, remoteAddress)
        {
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        GetAdministratiesResponse soapAppSoap.GetAdministraties(GetAdministratiesRequest request)
        {
            return base.Channel.GetAdministraties(request);
        }

        public cResultGetAdministraties GetAdministraties(string SessionID, string SecurityCode2)
        {
            GetAdministratiesRequest request = new GetAdministratiesRequest();
            request.Body = new GetAdministratiesRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            return ((soapAppSoap) this).GetAdministraties(request).Body.GetAdministratiesResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        GetSaldoResponse soapAppSoap.GetSaldo(GetSaldoRequest request)
        {
            return base.Channel.GetSaldo(request);
        }

        public cResultGetSaldo GetSaldo(string SessionID, string SecurityCode2, cSaldoFilter cFilter)
        {
            GetSaldoRequest request = new GetSaldoRequest();
            request.Body = new GetSaldoRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.cFilter = cFilter;
            return ((soapAppSoap) this).GetSaldo(request).Body.GetSaldoResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        AddFactuurResponse soapAppSoap.AddFactuur(AddFactuurRequest request)
        {
            return base.Channel.AddFactuur(request);
        }

        public cResultAddFactuur AddFactuur(string SessionID, string SecurityCode2, cFactuur oFact)
        {
            AddFactuurRequest request = new AddFactuurRequest();
            request.Body = new AddFactuurRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.oFact = oFact;
            return ((soapAppSoap) this).AddFactuur(request).Body.AddFactuurResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        GetFacturenResponse soapAppSoap.GetFacturen(GetFacturenRequest request)
        {
            return base.Channel.GetFacturen(request);
        }

        public cResultGetFacturen GetFacturen(string SessionID, string SecurityCode2, cFactuurFilter cFilter)
        {
            GetFacturenRequest request = new GetFacturenRequest();
            request.Body = new GetFacturenRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.cFilter = cFilter;
            return ((soapAppSoap) this).GetFacturen(request).Body.GetFacturenResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        AddMutatieResponse soapAppSoap.AddMutatie(AddMutatieRequest request)
        {
            return base.Channel.AddMutatie(request);
        }

        public cResultAddMutatie AddMutatie(string SessionID, string SecurityCode2, cMutatie oMut)
        {
            AddMutatieRequest request = new AddMutatieRequest();
            request.Body = new AddMutatieRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.oMut = oMut;
            return ((soapAppSoap) this).AddMutatie(request).Body.AddMutatieResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        GetMutatiesResponse soapAppSoap.GetMutaties(GetMutatiesRequest request)
        {
            return base.Channel.GetMutaties(request);
        }

        public cResultGetMutaties GetMutaties(string SessionID, string SecurityCode2, cMutatieFilter cFilter)
        {
            GetMutatiesRequest request = new GetMutatiesRequest();
            request.Body = new GetMutatiesRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.cFilter = cFilter;
            return ((soapAppSoap) this).GetMutaties(request).Body.GetMutatiesResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        AddGrootboekrekeningResponse soapAppSoap.AddGrootboekrekening(AddGrootboekrekeningRequest request)
        {
            return base.Channel.AddGrootboekrekening(request);
        }

        public cResultAddGrootboekrekening AddGrootboekrekening(string SessionID, string SecurityCode2, cGrootboekrekening oGb)
        {
            AddGrootboekrekeningRequest request = new AddGrootboekrekeningRequest();
            request.Body = new AddGrootboekrekeningRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.oGb = oGb;
            return ((soapAppSoap) this).AddGrootboekrekening(request).Body.AddGrootboekrekeningResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        UpdateGrootboekrekeningResponse soapAppSoap.UpdateGrootboekrekening(UpdateGrootboekrekeningRequest request)
        {
            return base.Channel.UpdateGrootboekrekening(request);
        }

        public cError UpdateGrootboekrekening(string SessionID, string SecurityCode2, cGrootboekrekening oGb)
        {
            UpdateGrootboekrekeningRequest request = new UpdateGrootboekrekeningRequest();
            request.Body = new UpdateGrootboekrekeningRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.oGb = oGb;
            return ((soapAppSoap) this).UpdateGrootboekrekening(request).Body.UpdateGrootboekrekeningResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        GetGrootboekrekeningenResponse soapAppSoap.GetGrootboekrekeningen(GetGrootboekrekeningenRequest request)
        {
            return base.Channel.GetGrootboekrekeningen(request);
        }

        public cResultGetGrootboekrekeningen GetGrootboekrekeningen(string SessionID, string SecurityCode2, cGrootboekrekeningFilter cFilter)
        {
            GetGrootboekrekeningenRequest request = new GetGrootboekrekeningenRequest();
            request.Body = new GetGrootboekrekeningenRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.cFilter = cFilter;
            return ((soapAppSoap) this).GetGrootboekrekeningen(request).Body.GetGrootboekrekeningenResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        AddRelatieResponse soapAppSoap.AddRelatie(AddRelatieRequest request)
        {
            return base.Channel.AddRelatie(request);
        }

        public cResultAddRelatie AddRelatie(string SessionID, string SecurityCode2, cRelatie oRel)
        {
            AddRelatieRequest request = new AddRelatieRequest();
            request.Body = new AddRelatieRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.oRel = oRel;
            return ((soapAppSoap) this).AddRelatie(request).Body.AddRelatieResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        UpdateRelatieResponse soapAppSoap.UpdateRelatie(UpdateRelatieRequest request)
        {
            return base.Channel.UpdateRelatie(request);
        }

        public cError UpdateRelatie(string SessionID, string SecurityCode2, cRelatie oRel)
        {
            UpdateRelatieRequest request = new UpdateRelatieRequest();
            request.Body = new UpdateRelatieRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.oRel = oRel;
            return ((soapAppSoap) this).UpdateRelatie(request).Body.UpdateRelatieResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        GetRelatiesResponse soapAppSoap.GetRelaties(GetRelatiesRequest request)
        {
            return base.Channel.GetRelaties(request);
        }

        public cResultGetRelaties GetRelaties(string SessionID, string SecurityCode2, cRelatieFilter cFilter)
        {
            GetRelatiesRequest request = new GetRelatiesRequest();
            request.Body = new GetRelatiesRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.cFilter = cFilter;
            return ((soapAppSoap) this).GetRelaties(request).Body.GetRelatiesResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        GetOpenPostenResponse soapAppSoap.GetOpenPosten(GetOpenPostenRequest request)
        {
            return base.Channel.GetOpenPosten(request);
        }

        public cResultGetOpenPosten GetOpenPosten(string SessionID, string SecurityCode2, enOpenpostenSoort OpSoort)
        {
            GetOpenPostenRequest request = new GetOpenPostenRequest();
            request.Body = new GetOpenPostenRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.OpSoort = OpSoort;
            return ((soapAppSoap) this).GetOpenPosten(request).Body.GetOpenPostenResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        OpenSessionResponse soapAppSoap.OpenSession(OpenSessionRequest request)
        {
            return base.Channel.OpenSession(request);
        }

        public cResultOpenSession OpenSession(string Username, string SecurityCode1, string SecurityCode2)
        {
            OpenSessionRequest request = new OpenSessionRequest();
            request.Body = new OpenSessionRequestBody();
            request.Body.Username = Username;
            request.Body.SecurityCode1 = SecurityCode1;
            request.Body.SecurityCode2 = SecurityCode2;
            return ((soapAppSoap) this).OpenSession(request).Body.OpenSessionResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        CloseSessionResponse soapAppSoap.CloseSession(CloseSessionRequest request)
        {
            return base.Channel.CloseSession(request);
        }

        public void CloseSession(string SessionID)
        {
            CloseSessionRequest request = new CloseSessionRequest();
            request.Body = new CloseSessionRequestBody();
            request.Body.SessionID = SessionID;
            ((soapAppSoap) this).CloseSession(request);
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        AutoLoginResponse soapAppSoap.AutoLogin(AutoLoginRequest request)
        {
            return base.Channel.AutoLogin(request);
        }

        public cResultAutoLogin AutoLogin(string Username, string SessionID, string SecurityCode2)
        {
            AutoLoginRequest request = new AutoLoginRequest();
            request.Body = new AutoLoginRequestBody();
            request.Body.Username = Username;
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            return ((soapAppSoap) this).AutoLogin(request).Body.AutoLoginResult;
        }

        [EditorBrowsable(EditorBrowsableState.Advanced)]
        GetKostenplaatsenResponse soapAppSoap.GetKostenplaatsen(GetKostenplaatsenRequest request)
        {
            return base.Channel.GetKostenplaatsen(request);
        }

        public cResultGetKostenplaatsen GetKostenplaatsen(string SessionID, string SecurityCode2, cKostenplaatsFilter cFilter)
        {
            GetKostenplaatsenRequest request = new GetKostenplaatsenRequest();
            request.Body = new GetKostenplaatsenRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.cFilter = cFilter;
            return ((soapAppSoap) this).GetKostenplaatsen(request).Body.GetKostenplaatsenResult;
        }
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        GetArtikelenResponse soapAppSoap.GetArtikelen(GetArtikelenRequest request)
        {
            return base.Channel.GetArtikelen(request);
        }

        public cResultGetArtikelen GetArtikelen(string SessionID, string SecurityCode2, cArtikelFilter cFilter)
        {
            GetArtikelenRequest request = new GetArtikelenRequest();
            request.Body = new GetArtikelenRequestBody();
            request.Body.SessionID = SessionID;
            request.Body.SecurityCode2 = SecurityCode2;
            request.Body.cFilter = cFilter;
            return ((soapAppSoap) this).GetArtikelen(request).Body.GetArtikelenResult;
        }
    }
}
