/*
 * WCF service contract for the bookkeeping SOAP service: each method is one operation, bound to
 * the SOAP action named in its attribute, and takes and returns wrapper messages whose Body
 * carries the parameters and the result. ReplyAction "*" lets a reply with any action be accepted.
 * soapAppSoapClient implements the interface explicitly, forwards each call to its channel, and
 * adds flattened overloads that build the request bodies. In those overloads every operation
 * except OpenSession takes a SessionID, and all but CloseSession also take SecurityCode2.
 */
using System.CodeDom.Compiler;
using System.ServiceModel;
using System.ServiceModel.Channels;

namespace BRANODEX.Connect.EBoekhouden.ServiceReference
{
    [ServiceContract(ConfigurationName="ServiceReference.soapAppSoap")]
    public interface soapAppSoap
    {
        /// <summary>
        /// Called by Session.GetAdministration, which matches the returned administrations against
        /// SecurityCode2.
        /// </summary>
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/GetAdministraties", ReplyAction="*")]
        GetAdministratiesResponse GetAdministraties(GetAdministratiesRequest request);
        
        /// <summary>
        /// Called by both ledger balance classes with a cSaldoFilter holding the account code and
        /// date bounds; only the profit-and-loss variant also sets a start date.
        /// </summary>
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/GetSaldo", ReplyAction="*")]
        GetSaldoResponse GetSaldo(GetSaldoRequest request);
        
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/AddFactuur", ReplyAction="*")]
        AddFactuurResponse AddFactuur(AddFactuurRequest request);
        
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/GetFacturen", ReplyAction="*")]
        GetFacturenResponse GetFacturen(GetFacturenRequest request);
        
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/AddMutatie", ReplyAction="*")]
        AddMutatieResponse AddMutatie(AddMutatieRequest request);
        
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/GetMutaties", ReplyAction="*")]
        GetMutatiesResponse GetMutaties(GetMutatiesRequest request);
        
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/AddGrootboekrekening", ReplyAction="*")]
        AddGrootboekrekeningResponse AddGrootboekrekening(AddGrootboekrekeningRequest request);
        
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/UpdateGrootboekrekening", ReplyAction="*")]
        UpdateGrootboekrekeningResponse UpdateGrootboekrekening(UpdateGrootboekrekeningRequest request);
        
        /// <summary>
        /// Called by Session.GetLedgerAccounts with an optional category filter; the reply's
        /// Rekeningen are mapped to LedgerAccount objects.
        /// </summary>
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/GetGrootboekrekeningen", ReplyAction="*")]
        GetGrootboekrekeningenResponse GetGrootboekrekeningen(GetGrootboekrekeningenRequest request);
        
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/AddRelatie", ReplyAction="*")]
        AddRelatieResponse AddRelatie(AddRelatieRequest request);
        
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/UpdateRelatie", ReplyAction="*")]
        UpdateRelatieResponse UpdateRelatie(UpdateRelatieRequest request);
        
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/GetRelaties", ReplyAction="*")]
        GetRelatiesResponse GetRelaties(GetRelatiesRequest request);
        
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/GetOpenPosten", ReplyAction="*")]
        GetOpenPostenResponse GetOpenPosten(GetOpenPostenRequest request);
        
        /// <summary>
        /// Used by ServiceClient.CreateSession with a user name and both security codes; the
        /// SessionID in the reply is kept in a Session for later calls.
        /// </summary>
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/OpenSession", ReplyAction="*")]
        OpenSessionResponse OpenSession(OpenSessionRequest request);
        
        /// <summary>
        /// Called from Session.Dispose with only the SessionID, before the client itself is
        /// disposed.
        /// </summary>
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/CloseSession", ReplyAction="*")]
        CloseSessionResponse CloseSession(CloseSessionRequest request);
        
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/AutoLogin", ReplyAction="*")]
        AutoLoginResponse AutoLogin(AutoLoginRequest request);
        
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/GetKostenplaatsen", ReplyAction="*")]
        GetKostenplaatsenResponse GetKostenplaatsen(GetKostenplaatsenRequest request);
        
        [OperationContract(Action="http://www.e-boekhouden.nl/soap/GetArtikelen", ReplyAction="*")]
        GetArtikelenResponse GetArtikelen(GetArtikelenRequest request);
    }
}
