using System.ServiceModel;
using System.Runtime.Serialization;

namespace BRANODEX.Connect.EBoekhouden.ServiceReference
{
    // The request and response messages of the e-Boekhouden.nl SOAP operations and their bodies: each body
    // is the element that carries the operation's name, holding the parameters (or the result) of the call.

    [MessageContract(IsWrapped = false)]
    public class GetAdministratiesRequest
    {
        [MessageBodyMember(Name = "GetAdministraties", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetAdministratiesRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetAdministratiesRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

    }

    [MessageContract(IsWrapped = false)]
    public class GetAdministratiesResponse
    {
        [MessageBodyMember(Name = "GetAdministratiesResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetAdministratiesResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetAdministratiesResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultGetAdministraties GetAdministratiesResult;

    }

    [MessageContract(IsWrapped = false)]
    public class GetSaldoRequest
    {
        [MessageBodyMember(Name = "GetSaldo", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetSaldoRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetSaldoRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public cSaldoFilter cFilter;

    }

    [MessageContract(IsWrapped = false)]
    public class GetSaldoResponse
    {
        [MessageBodyMember(Name = "GetSaldoResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetSaldoResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetSaldoResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultGetSaldo GetSaldoResult;

    }

    [MessageContract(IsWrapped = false)]
    public class AddFactuurRequest
    {
        [MessageBodyMember(Name = "AddFactuur", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public AddFactuurRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class AddFactuurRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public cFactuur oFact;

    }

    [MessageContract(IsWrapped = false)]
    public class AddFactuurResponse
    {
        [MessageBodyMember(Name = "AddFactuurResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public AddFactuurResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class AddFactuurResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultAddFactuur AddFactuurResult;

    }

    [MessageContract(IsWrapped = false)]
    public class GetFacturenRequest
    {
        [MessageBodyMember(Name = "GetFacturen", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetFacturenRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetFacturenRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public cFactuurFilter cFilter;

    }

    [MessageContract(IsWrapped = false)]
    public class GetFacturenResponse
    {
        [MessageBodyMember(Name = "GetFacturenResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetFacturenResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetFacturenResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultGetFacturen GetFacturenResult;

    }

    [MessageContract(IsWrapped = false)]
    public class AddMutatieRequest
    {
        [MessageBodyMember(Name = "AddMutatie", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public AddMutatieRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class AddMutatieRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public cMutatie oMut;

    }

    [MessageContract(IsWrapped = false)]
    public class AddMutatieResponse
    {
        [MessageBodyMember(Name = "AddMutatieResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public AddMutatieResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class AddMutatieResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultAddMutatie AddMutatieResult;

    }

    [MessageContract(IsWrapped = false)]
    public class GetMutatiesRequest
    {
        [MessageBodyMember(Name = "GetMutaties", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetMutatiesRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetMutatiesRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public cMutatieFilter cFilter;

    }

    [MessageContract(IsWrapped = false)]
    public class GetMutatiesResponse
    {
        [MessageBodyMember(Name = "GetMutatiesResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetMutatiesResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetMutatiesResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultGetMutaties GetMutatiesResult;

    }

    [MessageContract(IsWrapped = false)]
    public class AddGrootboekrekeningRequest
    {
        [MessageBodyMember(Name = "AddGrootboekrekening", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public AddGrootboekrekeningRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class AddGrootboekrekeningRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public cGrootboekrekening oGb;

    }

    [MessageContract(IsWrapped = false)]
    public class AddGrootboekrekeningResponse
    {
        [MessageBodyMember(Name = "AddGrootboekrekeningResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public AddGrootboekrekeningResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class AddGrootboekrekeningResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultAddGrootboekrekening AddGrootboekrekeningResult;

    }

    [MessageContract(IsWrapped = false)]
    public class UpdateGrootboekrekeningRequest
    {
        [MessageBodyMember(Name = "UpdateGrootboekrekening", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public UpdateGrootboekrekeningRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class UpdateGrootboekrekeningRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public cGrootboekrekening oGb;

    }

    [MessageContract(IsWrapped = false)]
    public class UpdateGrootboekrekeningResponse
    {
        [MessageBodyMember(Name = "UpdateGrootboekrekeningResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public UpdateGrootboekrekeningResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class UpdateGrootboekrekeningResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cError UpdateGrootboekrekeningResult;

    }

    [MessageContract(IsWrapped = false)]
    public class GetGrootboekrekeningenRequest
    {
        [MessageBodyMember(Name = "GetGrootboekrekeningen", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetGrootboekrekeningenRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetGrootboekrekeningenRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public cGrootboekrekeningFilter cFilter;

    }

    [MessageContract(IsWrapped = false)]
    public class GetGrootboekrekeningenResponse
    {
        [MessageBodyMember(Name = "GetGrootboekrekeningenResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetGrootboekrekeningenResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetGrootboekrekeningenResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultGetGrootboekrekeningen GetGrootboekrekeningenResult;

    }

    [MessageContract(IsWrapped = false)]
    public class AddRelatieRequest
    {
        [MessageBodyMember(Name = "AddRelatie", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public AddRelatieRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class AddRelatieRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public cRelatie oRel;

    }

    [MessageContract(IsWrapped = false)]
    public class AddRelatieResponse
    {
        [MessageBodyMember(Name = "AddRelatieResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public AddRelatieResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class AddRelatieResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultAddRelatie AddRelatieResult;

    }

    [MessageContract(IsWrapped = false)]
    public class UpdateRelatieRequest
    {
        [MessageBodyMember(Name = "UpdateRelatie", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public UpdateRelatieRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class UpdateRelatieRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public cRelatie oRel;

    }

    [MessageContract(IsWrapped = false)]
    public class UpdateRelatieResponse
    {
        [MessageBodyMember(Name = "UpdateRelatieResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public UpdateRelatieResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class UpdateRelatieResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cError UpdateRelatieResult;

    }

    [MessageContract(IsWrapped = false)]
    public class GetRelatiesRequest
    {
        [MessageBodyMember(Name = "GetRelaties", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetRelatiesRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetRelatiesRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public cRelatieFilter cFilter;

    }

    [MessageContract(IsWrapped = false)]
    public class GetRelatiesResponse
    {
        [MessageBodyMember(Name = "GetRelatiesResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetRelatiesResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetRelatiesResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultGetRelaties GetRelatiesResult;

    }

    [MessageContract(IsWrapped = false)]
    public class GetOpenPostenRequest
    {
        [MessageBodyMember(Name = "GetOpenPosten", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetOpenPostenRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetOpenPostenRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public enOpenpostenSoort OpSoort;

    }

    [MessageContract(IsWrapped = false)]
    public class GetOpenPostenResponse
    {
        [MessageBodyMember(Name = "GetOpenPostenResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetOpenPostenResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetOpenPostenResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultGetOpenPosten GetOpenPostenResult;

    }

    [MessageContract(IsWrapped = false)]
    public class OpenSessionRequest
    {
        [MessageBodyMember(Name = "OpenSession", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public OpenSessionRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class OpenSessionRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string Username;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode1;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public string SecurityCode2;

    }

    [MessageContract(IsWrapped = false)]
    public class OpenSessionResponse
    {
        [MessageBodyMember(Name = "OpenSessionResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public OpenSessionResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class OpenSessionResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultOpenSession OpenSessionResult;

    }

    [MessageContract(IsWrapped = false)]
    public class CloseSessionRequest
    {
        [MessageBodyMember(Name = "CloseSession", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public CloseSessionRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class CloseSessionRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

    }

    [MessageContract(IsWrapped = false)]
    public class CloseSessionResponse
    {
        [MessageBodyMember(Name = "CloseSessionResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public CloseSessionResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class CloseSessionResponseBody
    {
    }

    [MessageContract(IsWrapped = false)]
    public class AutoLoginRequest
    {
        [MessageBodyMember(Name = "AutoLogin", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public AutoLoginRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class AutoLoginRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string Username;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public string SecurityCode2;

    }

    [MessageContract(IsWrapped = false)]
    public class AutoLoginResponse
    {
        [MessageBodyMember(Name = "AutoLoginResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public AutoLoginResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class AutoLoginResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultAutoLogin AutoLoginResult;

    }

    [MessageContract(IsWrapped = false)]
    public class GetKostenplaatsenRequest
    {
        [MessageBodyMember(Name = "GetKostenplaatsen", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetKostenplaatsenRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetKostenplaatsenRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public cKostenplaatsFilter cFilter;

    }

    [MessageContract(IsWrapped = false)]
    public class GetKostenplaatsenResponse
    {
        [MessageBodyMember(Name = "GetKostenplaatsenResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetKostenplaatsenResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetKostenplaatsenResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultGetKostenplaatsen GetKostenplaatsenResult;

    }

    [MessageContract(IsWrapped = false)]
    public class GetArtikelenRequest
    {
        [MessageBodyMember(Name = "GetArtikelen", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetArtikelenRequestBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetArtikelenRequestBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public string SessionID;

        [DataMember(EmitDefaultValue = false, Order = 1)]
        public string SecurityCode2;

        [DataMember(EmitDefaultValue = false, Order = 2)]
        public cArtikelFilter cFilter;

    }

    [MessageContract(IsWrapped = false)]
    public class GetArtikelenResponse
    {
        [MessageBodyMember(Name = "GetArtikelenResponse", Namespace = "http://www.e-boekhouden.nl/soap", Order = 0)]
        public GetArtikelenResponseBody Body;
    }

    [DataContract(Namespace = "http://www.e-boekhouden.nl/soap")]
    public class GetArtikelenResponseBody
    {
        [DataMember(EmitDefaultValue = false, Order = 0)]
        public cResultGetArtikelen GetArtikelenResult;

    }

}
