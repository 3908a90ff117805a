/*
 * Groups string-valued settings into nested property bags, one per concern: document rendering
 * service credentials, submission and status endpoints with their certificate files and passwords,
 * processing provider choices, mail server, logo locations, logging paths and an external control
 * service. The outer class holds no state and its constructor does nothing. Each nested class is a
 * separate type with only auto-properties, so a new instance starts with every value null, and
 * nothing here fills or validates them. Where a setting has production, test and acceptance
 * variants, these classes keep them side by side and leave the choice to the caller.
 */
using System;

namespace BRANODEX.Webservice.Base
{
    /// <summary>
    /// Declared without an access modifier, so it is internal: the public nested classes can only
    /// be named from inside this assembly, for example as Configuration.MailserverSettings.
    /// </summary>
    class Configuration
    {
        /// <summary>
        /// Empty; creating a Configuration does not create any of the nested settings objects,
        /// which must be instantiated on their own.
        /// </summary>
        public Configuration()
        {
        }

        public class SemansysSettings
        {
            public String SemansysUserName { get; set; }
            public String SemansysPassword { get; set; }
            public String SemansysRenderURL { get; set; }
            public String SemansysGenerateURL { get; set; }
        }

        public class DigipoortSettings
        {
            /// <summary>
            /// Each certificate is described by a file property and a matching password property;
            /// nothing here ties the two together beyond their names, so a consumer reading one has
            /// to read its partner itself.
            /// </summary>
            public String DigipoortCertificaatBestand { get; set; }
            public String DigipoortCertificaatPassword { get; set; }
            public String TestDigipoortCertificaatBestand { get; set; }
            public String TestDigipoortCertificaatPassword { get; set; }
            public String FinanCertificaatBestand { get; set; }
            public String FinanCertificaatPassword { get; set; }
            public String TestFinanCertificaatBestand { get; set; }            
            public String TestFinanCertificaatPassword { get; set; }
            public String WelraLorKvKNummer { get; set; }
            public String DigipoortAanleverURL { get; set; }
            public String DigipoortStatusURL { get; set; }
            public String DigipoortMachtigingRaadpleegURL { get; set; }
            public String DigipoortOphaalURL { get; set; }
            public String DigipoortAansluitsuiteAanleverURL { get; set; }
            public String DigipoortAansluitsuiteStatusURL { get; set; }
            /// <summary>
            /// The test values for the rendering service live in this class, not beside the
            /// production values in the class above, so code picking the test variant has to read
            /// them from here.
            /// </summary>
            public String TestSemansysRenderURL { get; set; }
            public String TestSemansysGenerateURL { get; set; }
            public String TestSemansysPassword { get; set; }
            public String TestDigipoortAanleverURL { get; set; }
            public String TestDigipoortStatusURL { get; set; }
            public String TestDigipoortMachtigingRaadpleegURL { get; set; }
            public String TestDigipoortOphaalURL { get; set; }            
            public String TestDigipoortTransportCertificaatBestand { get; set; }
            public String CSPEndPointDigipoort { get; set; }
            public String TestDigipoortTransportCertificaatPassword { get; set; }
            public String DigipoortTransportCertificaatBestand { get; set; }
            public String DigipoortTransportCertificaatPassword { get; set; }
            public String DigipoortAansluitsuiteTransportCertificaatBestand { get; set; }
            public String DigipoortAansluitsuiteTransportCertificaatPassword { get; set; }
            public String DigipoortEndPoint { get; set; }
        }

        /// <summary>
        /// Holds a second submission infrastructure in three tiers: unprefixed for production, plus
        /// Acceptatie and Test. Each tier has a transport certificate pair and four URLs.
        /// </summary>
        public class BivSettigns
        {
            public String CSPEndPointFinan { get; set; }
            public String FinanTransportCertificaatBestand { get; set; }
            public String FinanTransportCertificaatPassword { get; set; }
            public String AcceptatieFinanTransportCertificaatBestand { get; set; }
            public String AcceptatieFinanTransportCertificaatPassword { get; set; }
            public String TestFinanTransportCertificaatBestand { get; set; }
            public String TestFinanTransportCertificaatPassword { get; set; }
            public String AcceptatieFinanAanleverURL { get; set; }
            public String AcceptatieFinanStatusURL { get; set; }
            public String AcceptatieFinanOphaalURL { get; set; }
            public String AcceptatieFinanMeldingenURL { get; set; }
            public String TestFinanAanleverURL { get; set; }
            public String TestFinanStatusURL { get; set; }
            public String TestFinanOphaalURL { get; set; }
            public String TestFinanMeldingenURL { get; set; }
            public String FinanEndPoint { get; set; }
            public String FinanAanleverURL { get; set; }
            public String FinanOphaalURL { get; set; }
            public String FinanStatusURL { get; set; }
            public String FinanMeldingenURL { get; set; }
        }

        public class VerwerkingSettings
        {
            public String VerwerkJaarrekeningProvider { get; set; }
            public String VerwerkBtwProvider { get; set; }
            public String VerwerkIcpProvider { get; set; }
            public String VerwerkKredietProvider { get; set; }
            public String VerwerkProductiestatistiekProvider { get; set; }
            /// <summary>
            /// Kept as a string, not a bool; any on/off reading of it is left to the consumer.
            /// </summary>
            public String AanleveringViaAccept { get; set; }
        }

        public class AcceptSettings
        {
            public String AcceptSbrverwerkerEndpointAcceptatie { get; set; }
            public String AcceptSbrverwerkerEndpointTest { get; set; }
            public String AcceptUserName { get; set; }
            public String AcceptPassword { get; set; }
            public String AcceptXMLEndpoint { get; set; }
            public String TestAcceptXMLEndpoint { get; set; }
            public String AcceptSbrverwerkerEndpoint { get; set; }
        }

        public class ClientLogoSettings
        {
            public String BasisUrlIntermediairLogos { get; set; }
            public String LogoPmWebservice { get; set; }
            public String PathIntermediairLogos { get; set; } 
        }

        public class MailserverSettings
        {
            public String MailserverAddress { get; set; }
            /// <summary>
            /// The port number and the SSL flag below are strings too, so callers must parse them
            /// and decide what an empty or malformed value means.
            /// </summary>
            public String MailServerPortnumber { get; set; }
            public String MailServerLoginName { get; set; }
            public String MailServerPassword { get; set; }
            public String MailServerUseSsl { get; set; }
            public String TestSendAllMailTo { get; set; }
            public String MailAdresAbonnementenPM { get; set;}
        }

        public class Logging
        {
            public String TestLoggingPath { get; set; }
            public String BankSoapDevLog { get; set; } 
            public String TestBankSoapDevLog { get; set; }
            public String LoggingPath { get; set; }
            public String LocatieSettingsFile { get; set; }
        }

        /// <summary>
        /// Credentials plus a production and test pair of control URLs for an external control
        /// service.
        /// </summary>
        public class DeloitteConfig
        {
            public String TestDeloitteControlURL { get; set; }
            public String DeloitteControlURL { get; set; }
            public String DeloitteUserName { get; set; }
            public String DeloitteWachtwoord { get; set; }
        }
    }
}
