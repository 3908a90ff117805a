using System.Runtime.Serialization;
using System.ServiceModel;
using System.Xml.Serialization;

namespace BRANODEX.Connect.Twinfield.ProcessXmlService
{
    /// <summary>
    /// The ProcessXml web service of a Twinfield cluster: one operation that takes an XML request as text and
    /// answers with XML as text. Who asks and for which company travels in the SOAP header.
    /// </summary>
    [ServiceContract(Namespace = "http://www.twinfield.com/", ConfigurationName = "ProcessXmlService.ProcessXmlSoap")]
    [XmlSerializerFormat]
    public interface ProcessXmlSoap
    {
        [OperationContract(Action = "http://www.twinfield.com/ProcessXmlString", ReplyAction = "*")]
        ProcessXmlStringResponse ProcessXmlString(ProcessXmlStringRequest request);
    }

    [XmlType(Namespace = "http://www.twinfield.com/")]
    [DataContract(Namespace = "http://www.twinfield.com/")]
    public class Header
    {
        [DataMember(Order = 0)]
        public string AccessToken { get; set; }

        [DataMember(Order = 1, EmitDefaultValue = false)]
        public string CompanyCode { get; set; }
    }

    [MessageContract(WrapperName = "ProcessXmlString", WrapperNamespace = "http://www.twinfield.com/", IsWrapped = true)]
    public class ProcessXmlStringRequest
    {
        [MessageHeader(Namespace = "http://www.twinfield.com/")]
        public Header Header;

        [MessageBodyMember(Namespace = "http://www.twinfield.com/", Order = 0)]
        public string xmlRequest;
    }

    [MessageContract(WrapperName = "ProcessXmlStringResponse", WrapperNamespace = "http://www.twinfield.com/", IsWrapped = true)]
    public class ProcessXmlStringResponse
    {
        [MessageBodyMember(Namespace = "http://www.twinfield.com/", Order = 0)]
        public string ProcessXmlStringResult;
    }

    public class ProcessXmlSoapClient : ClientBase<ProcessXmlSoap>, ProcessXmlSoap
    {
        public ProcessXmlSoapClient(System.ServiceModel.Channels.Binding binding, EndpointAddress remoteAddress) : base(binding, remoteAddress)
        {
        }

        ProcessXmlStringResponse ProcessXmlSoap.ProcessXmlString(ProcessXmlStringRequest request)
        {
            return Channel.ProcessXmlString(request);
        }

        public string ProcessXmlString(Header header, string xmlRequest)
        {
            var request = new ProcessXmlStringRequest { Header = header, xmlRequest = xmlRequest };
            return ((ProcessXmlSoap)this).ProcessXmlString(request).ProcessXmlStringResult;
        }
    }
}
