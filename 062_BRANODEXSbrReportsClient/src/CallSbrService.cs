/*
 * Wraps a WCF channel to the SBR reports service in one class whose methods each forward a call
 * together with the stored credentials. The constructor builds the credentials and takes the
 * endpoint URL from the description of the service-location enum. It then sets up a
 * BasicHttpBinding, creates the channel and probes the service at once, so a constructed instance
 * has already had one call return without an exception. Every public method reuses that single
 * channel and the same pmAuth object. Most methods turn failures into AcceptSbrException, version
 * faults from the two list calls become WrongVersionException, and the two registration-related
 * calls return empty responses instead of throwing.
 */
using BRANODEX.SBR;
using BRANODEX.SBR.Library.Classes.Exceptions;
using BRANODEX.SbrReportsClient.SbrReportsService;
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using System.ServiceModel.Channels;
using BRANODEX.Security.Cryptography;
using BRANODEX.Services;

namespace BRANODEX.SbrReportsClient
{
    public class CallSbrService
    {
        /// <summary>
        /// The one channel shared by every method; it is created in the constructor and never
        /// replaced.
        /// </summary>
        private SbrReportsService.iSbrReportsSvcChannel reportsClient { get; set; }
        /// <summary>
        /// Credentials sent as the first argument of every service call; the setter is public, so a
        /// caller can swap them after construction.
        /// </summary>
        public BRANODEX.SBR.PMAuthenticate pmAuth { get; set; }

        /// <summary>
        /// True when the endpoint URL starts with "https:" in any letter case; it decides whether
        /// transport security is switched on.
        /// </summary>
        private bool https { get; set; }// set in constructor


        /// <summary>
        /// Fills pmAuth first because the online check at the end of the constructor already sends
        /// it. The manager password is stored only in the form returned by
        /// EncryptionService.EncryptText.
        /// </summary>
        public CallSbrService(
            string licentieNummer,
            string SbrManagerAccount,
            string SbrManagerWachtwoord,
            PmSbrReportsServiceLocatie serviceLocatie = 0
        )
        {
            this.pmAuth = new SBR.PMAuthenticate();
            this.pmAuth.Licentie = licentieNummer;
            this.pmAuth.PMAccessPassword = BRANODEX.SBR.AuthenticateSbrService.PMAccesPassword;
            this.pmAuth.EmailAdres = SbrManagerAccount;
            this.pmAuth.Password = EncryptionService.EncryptText(SbrManagerWachtwoord);
            // The location is turned into its name and parsed back through ParseEnum. If that
            // gives None, construction stops before any binding is built.
            PmSbrReportsServiceLocatie serviceLocatieEnum = serviceLocatie.ToString().ParseEnum<PmSbrReportsServiceLocatie>();
            if (serviceLocatieEnum == PmSbrReportsServiceLocatie.None)
            {
                throw new AcceptSbrException("Er is een niet geldige PmServiceLocatie gekozen. Er is geen webserviceadres beschikbaar!");
            }
            // The enum value's description attribute holds the endpoint URL, used both for the
            // scheme test and as the EndpointAddress.
            string strPmServiceLocatieValue = EnumService.DescriptionAttr(serviceLocatieEnum);
            https = strPmServiceLocatieValue.ToLower().StartsWith("https:");
            var httpBinding = new BasicHttpBinding();
            if (https)
            {
                // BasicHttpBinding with its default security accepts only http addresses, so an
                // https endpoint needs Transport mode. No client certificate or HTTP credential is
                // sent; authentication travels in pmAuth.
                httpBinding.Security.Mode = BasicHttpSecurityMode.Transport;
                httpBinding.Security.Transport.ClientCredentialType = HttpClientCredentialType.None;
            }
            // Receive, close and send may each take 10 minutes, but opening the connection is
            // limited to 15 seconds.
            httpBinding.ReceiveTimeout = new TimeSpan(0, 10, 0);
            httpBinding.OpenTimeout = new TimeSpan(0, 0, 15);
            httpBinding.CloseTimeout = new TimeSpan(0, 10, 0);
            httpBinding.SendTimeout = new TimeSpan(0, 10, 0);
            // In buffered mode WCF requires MaxBufferSize to equal MaxReceivedMessageSize, so both
            // are raised to int.MaxValue together.
            httpBinding.MaxReceivedMessageSize = int.MaxValue;
            httpBinding.MaxBufferSize = int.MaxValue;
            httpBinding.TransferMode = TransferMode.Buffered;

            var httpTransPortBindingElement = new HttpTransportBindingElement();
            httpTransPortBindingElement.TransferMode = TransferMode.Buffered;
            var endpointAddress = new EndpointAddress(strPmServiceLocatieValue);
            var channelFactory = new ChannelFactory<iSbrReportsSvcChannel>(httpBinding, endpointAddress);
            var builder = new EndpointAddressBuilder(channelFactory.Endpoint.Address);
            builder.Headers.Add(AddressHeader.CreateAddressHeader("Accept-Encodin", string.Empty, "gzip,deflate"));
            // Every later call goes through this channel; the factory is not kept in a field.
            reportsClient = channelFactory.CreateChannel();

            // The return value is ignored: a service that answers false still lets construction
            // succeed, but an exception from the call aborts it as AcceptSbrException.
            SbrReportsServiceIsOnline();
        }

        /// <summary>
        /// Returns the service's own answer; any failure of the call is rethrown as
        /// AcceptSbrException carrying the original exception as inner exception.
        /// </summary>
        public bool SbrReportsServiceIsOnline()
        {
            try
            {
                return reportsClient.SbrReportsServiceIsOnline(pmAuth);
            }
            catch (Exception err)
            {
                throw new AcceptSbrException($"Het was niet mogelijk om binnen 5 seconden verbinding te maken met de SbrReportsService\r\n{err.Message}", err);
            }
        }

        /// <summary>
        /// The service reply is turned into the list by the Deserialize extension, and a null
        /// bedrijfsNummer is passed through unchanged.
        /// </summary>
        public List<SbrReportInfo> GetOpenSbrReports(bool showClosedReports, string bedrijfsNummer = null)
        {
            try
            {
                return reportsClient.GetOpenSbrReports(pmAuth, bedrijfsNummer, showClosedReports).Deserialize<List<SbrReportInfo>>();
            }
            catch (Exception err)
            {
                throw new AcceptSbrException(err.Message, err);
            }
        }

        public SbrClientResponseCreateOpenSbrReport CheckSbrReportExists(
            string entrypoint,
            string kvkNummerKlant,
            int pmRecordRelatieId,
            int pmPersoneelEigenId,
            string berichtsoort,
            BRANODEX.SBR.XBRLParameters xbrlParameters
            )
        {
            // The explicit operator in the proxy builds a new proxy XBRLParameters by copying
            // values from the library object.
            SbrReportsService.XBRLParameters xBRLParameters = (SbrReportsService.XBRLParameters)xbrlParameters;
            try
            {
                return reportsClient.CheckSbrReportExists(pmAuth, entrypoint, kvkNummerKlant, pmRecordRelatieId, pmPersoneelEigenId, berichtsoort, xBRLParameters);
            }
            catch (Exception err)
            {
                throw new AcceptSbrException(err.Message, err);
            }
        }

        /// <summary>
        /// Same parameters as CheckSbrReportExists plus the dataset and forceNewSbrReport, and the
        /// same response type.
        /// </summary>
        public SbrClientResponseCreateOpenSbrReport CreateSbrReport(
            string dataset,
            string entrypoint,
            string kvkNummerKlant,
            int pmRecordRelatieId,
            int pmPersoneelEigenId,
            string berichtsoort,
            BRANODEX.SBR.XBRLParameters xbrlParameters,
            bool forceNewSbrReport
        )
        {
            SbrReportsService.XBRLParameters xBRLParameters = (SbrReportsService.XBRLParameters)xbrlParameters;
            try
            {
                return reportsClient.CreateSbrReport(
                    pmAuth,
                    dataset,
                    entrypoint,
                    kvkNummerKlant,
                    pmRecordRelatieId,
                    pmPersoneelEigenId,
                    berichtsoort,
                    xBRLParameters,
                    forceNewSbrReport);
            }
            catch (Exception err)
            {
                throw new AcceptSbrException(err.Message, err);
            }
        }

        public SbrClientResponseCreateOpenSbrReport EditClosedSbrReport(
            int aanleveringIdent,
            int pmPersoneelEigenId,
            int bestemmendeBank
            )
        {
            try
            {
                return reportsClient.EditClosedSbrReport(pmAuth, aanleveringIdent, pmPersoneelEigenId, bestemmendeBank);
            }
            catch (Exception err)
            {
                throw new AcceptSbrException(err.Message, err);
            }
        }

        /// <summary>
        /// Both public stop methods go through the private helper below, which picks the service
        /// call.
        /// </summary>
        public bool StopEditingSbrReportOnAcceptServer(int sbrReportEditId, PmSbrReportStatus reportStatus)
        {
            return stopEditingSbrReportOnAcceptServer(sbrReportEditId, reportStatus);
        }

        /// <summary>
        /// Passes edit id 0 and relies on the token; with a null or empty token the helper would
        /// instead call StopEditingSbrReportOnAcceptServer with id 0.
        /// </summary>
        public bool StopEditingSbrReportForWebManager(string token, PmSbrReportStatus reportStatus)
        {
            return stopEditingSbrReportOnAcceptServer(0, reportStatus, token);
        }

        /// <summary>
        /// A non-empty token selects the web-manager call and the edit id is ignored; otherwise the
        /// id is used. For example, (12, status, "") stops edit 12, while (0, status, "abc") stops
        /// the session for token "abc".
        /// </summary>
        private bool stopEditingSbrReportOnAcceptServer(int PmSbrReportEditId, PmSbrReportStatus reportStatus, string token = ""
            , int aanleverIDENT = 0)
        {
            bool success = false;
            try
            {
                if (!string.IsNullOrEmpty(token))
                {
                    success = reportsClient.StopEditingSbrReportForWebManager(pmAuth, token, reportStatus);
                }
                else
                {
                    success = reportsClient.StopEditingSbrReportOnAcceptServer(pmAuth, PmSbrReportEditId, reportStatus);
                }
            }
            catch (Exception err)
            {
                throw new AcceptSbrException(err.Message, err.InnerException);
            }
            // Only reached when the service call returned; success is then exactly the service's
            // answer.
            return success;
        }

        /// <summary>
        /// Shares one service call with CancelSbrReportByAanleverIdent: this variant passes the
        /// report id and 0 as the last argument, the other passes 0 as id and the aanlever ident
        /// last.
        /// </summary>
        public ResponseCancelSbrReport CancelSbrReport(int sbrReportId, int pmPersoneelEigenId, string cancellationReason, bool forceCancellation)
        {
            try
            {
                return reportsClient.CancelSbrReport(pmAuth, sbrReportId, pmPersoneelEigenId, cancellationReason, forceCancellation, 0);
            }
            catch (Exception err)
            {
                throw new AcceptSbrException(err.Message, err.InnerException);
            }
        }

        public ResponseCancelSbrReport CancelSbrReportByAanleverIdent(int aanleverIDENT, int pmPersoneelEigenId, string cancellationReason, bool forceCancellation)
        {
            try
            {
                return reportsClient.CancelSbrReport(pmAuth, 0, pmPersoneelEigenId, cancellationReason, forceCancellation, aanleverIDENT);
            }
            catch (Exception err)
            {
                throw new AcceptSbrException(err.Message, err.InnerException);
            }
        }

        /// <summary>
        /// sequenceId defaults to 0 and is forwarded as is.
        /// </summary>
        public string GetDataSetSbrReport(int sbrReportId, int sequenceId = 0)
        {
            try
            {
                return (reportsClient.GetDataSetSbrReport(pmAuth, sbrReportId, sequenceId));
            }
            catch (Exception err)
            {
                throw new AcceptSbrException(err.Message, err.InnerException);
            }
        }

        /// <summary>
        /// Sends SupportedSbrEntrypoint.Version so the service can check the client version. A null
        /// reply, a null deserialization or an empty filtered list all give null, never an empty
        /// list.
        /// </summary>
        public List<SupportedSbrEntrypoint> GetSbrSupportedEntrypoints(bool isBetaAlso = false)
        {
            string result = null;
            try
            {
                result = reportsClient.GetSbrSupportedEntrypoints(pmAuth, SupportedSbrEntrypoint.Version);
            }
            catch (FaultException err)
            {
                // A fault named "426" becomes WrongVersionException; other faults become a plain
                // Exception. Neither is caught by the general handler below, because sibling catch
                // clauses do not catch each other's throws.
                if (err.Code.Name == "426")
                {
                    throw new WrongVersionException(err.Message);
                }
                throw new Exception(err.Message, err.InnerException);
            }

            catch (Exception err)
            {
                // Only non-fault failures reach here, wrapped with a fixed message and the
                // original as inner exception.
                throw new AcceptSbrException("Er is iets fout gegaan bij het ophalen van de lijst met ondersteunde rapportages.", err);
            }

            if (result == null)
            {
                return null;
            }

            var entryPoints = result.Deserialize<List<SupportedSbrEntrypoint>>();
            if (entryPoints == null)
            {
                return null;
            }

            // often you don't want the beta versions of an entrypoint to show up
            entryPoints = entryPoints.Where(s => !s.IsBeta || s.IsBeta == isBetaAlso).ToList();

            return entryPoints.Count == 0 ? null : entryPoints;
        }

        /// <summary>
        /// Same version handling as GetSbrSupportedEntrypoints, but sends PmSbrElement.Version, and
        /// the reply is Base64 text that is decoded to bytes before deserializing.
        /// </summary>
        public List<PmSbrElement> GetSbrElements(string pmSbrDefinitionFile)
        {
            string result = null;
            try
            {
                result = reportsClient.GetSbrReportDataDefinition(pmAuth, pmSbrDefinitionFile, PmSbrElement.Version);
            }
            catch (FaultException err)
            {
                if (err.Code.Name == "426")
                {
                    throw new WrongVersionException(err.Message);
                }
                throw new Exception(err.Message, err.InnerException);
            }

            catch (Exception err)
            {
                throw new AcceptSbrException("Er is iets fout gegaan bij het ophalen van de rapport datadefinities.", err);
            }

            return result == null
               ? null
               : Convert.FromBase64String(result).Deserialize<List<PmSbrElement>>();
        }

        public PmSbrReportStatus GetStatusSbrReport(int PmSbrReportId)
        {
            var status = default(PmSbrReportStatus);
            try
            {
                status = reportsClient.GetStatusSbrReport(pmAuth, PmSbrReportId);
            }

            catch (Exception err)
            {
                throw new AcceptSbrException("Er gaat iets fout bij het ophalen van de rapportstatus.", err);
            }

            return status;
        }

        /// <summary>
        /// Passes 0 as the last argument; EditSbrReportByAanleverIdent uses the same call with id 0
        /// and the aanlever ident instead.
        /// </summary>
        public SbrClientResponseCreateOpenSbrReport EditSbrReport(int PmSbrReportId, int pmPersoneelEigenId)
        {
            try
            {
                return reportsClient.EditSbrReport(pmAuth, PmSbrReportId, pmPersoneelEigenId, 0);
            }
            catch (Exception err)
            {
                throw new AcceptSbrException(err.Message, err.InnerException);
            }
        }

        public SbrClientResponseCreateOpenSbrReport EditSbrReportByAanleverIdent(int aanleverIDENT, int pmPersoneelEigenId)
        {
            try
            {
                return reportsClient.EditSbrReport(pmAuth, 0, pmPersoneelEigenId, aanleverIDENT);
            }
            catch (Exception err)
            {
                throw new AcceptSbrException(err.Message, err.InnerException);
            }
        }

        /// <summary>
        /// Passes 0 as the aanlever ident; the ByAanleverIdent variant below passes 0 as the report
        /// id instead. A null deadline is forwarded unchanged.
        /// </summary>
        public SbrReportSubmitStatus SubmitSbrReport(int sbrReportId, int pmPersoneelEigenId, DateTime? deadline)
        {
            SbrReportSubmitStatus submitStatus = default(SbrReportSubmitStatus);
            try
            {
                submitStatus = reportsClient.SubmitSbrReport(pmAuth, sbrReportId, pmPersoneelEigenId, deadline, 0);
            }
            catch (Exception err)
            {
                throw new AcceptSbrException(err.Message, err.InnerException);
            }
            return submitStatus;
        }

        public SbrReportSubmitStatus SubmitSbrReportByAanleverIdent(int aanleverIDENT, int pmPersoneelEigenId, DateTime? deadline)
        {
            SbrReportSubmitStatus submitStatus = default(SbrReportSubmitStatus);
            try
            {
                submitStatus = reportsClient.SubmitSbrReport(pmAuth, 0, pmPersoneelEigenId, deadline, aanleverIDENT);
            }
            catch (Exception err)
            {
                throw new AcceptSbrException(err.Message, err.InnerException);
            }
            return submitStatus;
        }

        public ResponseUpdateSbrClient UpdateSbrClient(string kvkNummer, ServiceKlant bedrijf, ServiceAdres adres, bool forceNew)
        {
            try
            {
                return reportsClient.UpdateSbrClient(this.pmAuth, bedrijf, adres, forceNew);
            }
            catch (Exception err)
            {
                throw new AcceptSbrException(err.Message, err.InnerException);
            }
        }

        /// <summary>
        /// Unlike most methods, any exception is swallowed and a newly constructed, empty response
        /// is returned instead of throwing.
        /// </summary>
        public ResponseRegisterClientWithIntermediair RegisterClientWithIntermediair(string kvkNummer, string berichtSoort, int? PmRecordRelatieId, bool forceChangeOfRegistration)
        {
            try
            {
                return reportsClient.RegisterClientWithIntermediair(pmAuth, kvkNummer, berichtSoort, PmRecordRelatieId, forceChangeOfRegistration);
            }
            catch
            {
                return new ResponseRegisterClientWithIntermediair();
            }
        }

        /// <summary>
        /// Same as RegisterClientWithIntermediair: a failed call yields a new empty response rather
        /// than an exception.
        /// </summary>
        public ResponseCheckIfAccountantIsAssigned CheckIfAccountantIsAssigned(string berichtSoort, string bedrijfsNummer)
        {
            try
            {
                return reportsClient.CheckIfAccountantIsAssigned(pmAuth, berichtSoort, bedrijfsNummer);
            }
            catch
            {
                return new ResponseCheckIfAccountantIsAssigned();
            }
        }
    }
}
