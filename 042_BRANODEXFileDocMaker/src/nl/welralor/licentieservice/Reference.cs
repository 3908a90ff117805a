namespace BRANODEX.File.DocMaker.nl.welralor.licentieservice
{
    /// <summary>
    /// Client of the licence web service (SOAP, namespace http://www.welralor.nl/); DocMaker only creates it.
    /// </summary>
    [System.Web.Services.WebServiceBinding(Name = "ServiceSoap", Namespace = "http://www.welralor.nl/")]
    public class Service : System.Web.Services.Protocols.SoapHttpClientProtocol
    {
    }
}
