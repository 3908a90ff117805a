/*
 * Holds fixed defaults for fiat settings and contract length, some fixed names, and two web
 * addresses that depend on the deployment environment. The compile-time constants can be read
 * without an instance. The two address properties are get-only and are set once by the constructor
 * from the OtapEnvironments value.
 */
using System;

namespace BRANODEX.Webservice.Base
{
  public class Constants
  {

    /// <summary>
    /// Dit is de standaard certificaatnaam van het certificaat in de Windows Certificaat store
    /// </summary>
    public const string pmVerzamelCertificaatNaam = "Standaard";
    /// <summary>Defaultwaarden voor fiat configuratie</summary>
    public const bool DefaultFiatKlant = false;
    public const bool DefaultFiatIntermediair = false;
    public const bool DefaultFiatGelijkTijdig = false;
    public const int DefaultFiatHerinneringNaarKlantVanafDag = 4;
    public const int DefaultFiatHerinneringNaarIntermediairVanafDag = 2;
    public const int DefaultContractExpirationPeriod = 365;

    #region deloitte
    public const string DeloitteServiceNaam = "WelraLor";
    #endregion

    #region E-mail
    public string SBR_WebAppSite { get; }
    public const string SBR_SitenameShort = "SBR-Webmanager";
    public const string SBR_SendAs = "no-reply@sbrwebmanager.example";
    public string SBR_LogoURL { get; }
    #endregion

    /// <summary>Bestandsnaam van het instellingenbestand</summary>
    public const string instellingenFilename = "Instellingen.xml";

    /// <summary>
    /// Only development, acceptance and production are mapped. Test, customtest and undefined all
    /// reach the default branch and throw, so no Constants instance can be built for those
    /// environments.
    /// </summary>
    public Constants(OtapEnvironments otapEnvironment)
    {
      switch (otapEnvironment)
      {
        case OtapEnvironments.development:
          {
            SBR_WebAppSite = "https://localhost:44330";
            SBR_LogoURL = "https://webservices-tp-test.vendor.example/IntermediairLogos";
          }
          break;
        case OtapEnvironments.acceptance:
          {
            SBR_WebAppSite = "https://test.sbrwebmanager.example";
            SBR_LogoURL = "https://webservices-tp-test.vendor.example/IntermediairLogos";
          }
          break;
        case OtapEnvironments.production:
          {
            SBR_WebAppSite = "https://mijn.sbrwebmanager.example";
            SBR_LogoURL = "https://webservices-tp.vendor.example/IntermediairLogos";
          }
          break;
        default:
          // Thrown as ArgumentNullException even though the argument is a non-null enum value;
          // catch blocks written for ArgumentException still match it, because it derives from
          // that type.
          throw new System.ArgumentNullException("the constants class needs to be created with valid OtapEvironment");
      }
    }
  }
}
