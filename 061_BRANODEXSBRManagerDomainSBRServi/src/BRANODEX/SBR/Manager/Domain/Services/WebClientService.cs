/*
 * Opens a SOAP channel to the SBR web service at an address chosen by service location. The
 * constructor takes the endpoint URI from the location's description attribute and throws for
 * Ongedefinieerd. It switches to transport security for https addresses and uses ten-minute
 * timeouts with Int32.MaxValue buffered limits. The channel is kept in a private property.
 */
using System;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using System.ServiceModel;
using System.ServiceModel.Channels;
using BRANODEX.Services;
using System.ServiceModel.Description;
using BRANODEX.Base;


namespace BRANODEX.SBR.Manager.Domain.Services
{
    public class WebClientService
    {
        private WebServicesSBRSoapChannel SbrClient { get; set; }
        private Boolean https { get; set; }

        public WebClientService(PmSbrServiceLocatie serviceLocatie = PmSbrServiceLocatie.Ongedefinieerd)
        {

            // The location is turned into text and parsed back. Ongedefinieerd, which is also the
            // default argument, stops construction with an exception.
            var _serviceLocateion = EnumService.ParseEnum<PmSbrServiceLocatie>(serviceLocatie.ToString());
            if (_serviceLocateion == PmSbrServiceLocatie.Ongedefinieerd)
                throw new Exception("Er is een niet geldige PmSbrServiceLocatie gekozen. Er is geen webserviceadres beschikbaar!");


            // The endpoint address is the enum member's description text, so each usable location
            // needs one.
            string uri = EnumService.DescriptionAttr<PmSbrServiceLocatie>(_serviceLocateion);
            https = uri.ToLower().StartsWith("https:");

            var binding = new BasicHttpBinding();
            if (https)
            {
                binding.Security.Mode = BasicHttpSecurityMode.Transport;
            }

            binding.ReceiveTimeout = new System.TimeSpan(0, 10, 0);
            binding.OpenTimeout = new System.TimeSpan(0, 10, 0);
            binding.CloseTimeout = new System.TimeSpan(0, 10, 0);
            binding.SendTimeout = new System.TimeSpan(0, 10, 0);
            binding.MaxReceivedMessageSize = Int32.MaxValue;
            binding.MaxBufferSize = Int32.MaxValue;
            binding.TransferMode = TransferMode.Buffered;

            var bindingElement = new HttpTransportBindingElement();
            bindingElement.TransferMode = TransferMode.Buffered;
            EndpointAddress endpointAddress = new EndpointAddress(uri);
            ChannelFactory<WebServicesSBRSoapChannel> factory = new ChannelFactory<WebServicesSBRSoapChannel>(binding, endpointAddress);


            SbrClient = factory.CreateChannel();

        }
    }
}
