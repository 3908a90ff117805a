using BRANODEX.Configuration;
using BRANODEX.Webservice.Base;

namespace BRANODEX.File.DocMaker.nl.welralor.licentieservice
{
    /// <summary>
    /// Client of the licence web service (SOAP, namespace http://www.welralor.nl/): DocMaker creates it, the
    /// dossier module reads the folder schemas it publishes (GetWebXML).
    /// </summary>
    [System.Web.Services.WebServiceBinding(Name = "ServiceSoap", Namespace = "http://www.welralor.nl/")]
    public class Service : System.Web.Services.Protocols.SoapHttpClientProtocol
    {
        /// <summary>The address is that of the environment the server settings name (production by default).</summary>
        public Service()
        {
            var otapEnvironment = OtapEnvironments.production;
            ConfigService.Current.RaiseException = false;
            if (ConfigService.Current.ServerSettings != null)
                otapEnvironment = ConfigService.Current.ServerSettings.ValueOf("BRANODEX.LicenseService.Environment", OtapEnvironments.production);
            ConfigService.Current.RaiseException = true;
            Url = LicenseServiceLocation.GetLicenseServiceLocationByOtapEnvironment(otapEnvironment).Uri.ToString();
        }

        /// <summary>A table published as XML by the service, from the folder Locatie (e.g. "XMLRecord\Dossiers").</summary>
        [System.Web.Services.Protocols.SoapDocumentMethod("http://www.welralor.nl/GetWebXML", RequestNamespace = "http://www.welralor.nl/", ResponseNamespace = "http://www.welralor.nl/", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable GetWebXML(string Locatie, string BestandsNaam)
        {
            object[] results = Invoke("GetWebXML", new object[] { Locatie, BestandsNaam });
            return (System.Data.DataTable)results[0];
        }
    }
}
