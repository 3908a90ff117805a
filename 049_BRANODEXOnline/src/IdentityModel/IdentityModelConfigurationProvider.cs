/*
 * Turns an environment name into the identity-server configuration to use. There are four named
 * environments, and any other value falls to a default branch. Each branch sets its own base
 * address and display name but the same endpoint paths, the same client and header settings, and
 * the same shared lists held in the fields. A new configuration object is built on every call.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using BRANODEX.IdentityModel;

namespace BRANODEX.Online.IdentityModel
{
   /// <summary>
   /// The environment string is fixed in the constructor, so one instance always answers for the
   /// same environment.
   /// </summary>
   internal class IdentityModelConfigurationProvider : IIdentityModelConfigurationProvider
   {
      /// <summary>
      /// Includes offline_access, which in OpenID Connect asks for a refresh token alongside the
      /// access token.
      /// </summary>
      private readonly IEnumerable<string> _scopes = new[] { "openid", "email", "profile", "phone", "address", "role", "offline_access" };
      /// <summary>
      /// Together these cover the code, implicit and hybrid flow combinations that OpenID Connect
      /// defines.
      /// </summary>
      private readonly IEnumerable<string> _responseTypes = new[] { "code", "token", "id_token", "id_token token", "code id_token", "code token", "code id_token token" };
      private readonly IEnumerable<string> _responseModes = new[] { "form_post", "query", "fragment" };
      /// <summary>
      /// The last entry is the URN form of the device authorization grant type, not a short name
      /// like the others.
      /// </summary>
      private readonly IEnumerable<string> _grantTypes = new[] { "authorization_code", "client_credentials", "refresh_token", "implicit", "password", "urn:ietf:params:oauth:grant-type:device_code" };
      private readonly IEnumerable<string> _subjectTypes = new[] { "public" };
      /// <summary>
      /// The standard OpenID Connect claim names come first, then four claim names in URI form,
      /// then role.
      /// </summary>
      private readonly IEnumerable<string> _claims = new[]
      {
         "sub", "email", "email_verified", "name", "family_name", "given_name", "middle_name", "nickname", "preferred_username", "profile", "picture", "website", "gender",
         "birthdate", "zoneinfo", "locale", "updated_at", "phone_number", "phone_number_verified", "address", "https://vendor.example/account_type", "https://vendor.example/license", "https://vendor.example/client_type",
         "https://vendor.example/recovery_email", "role"
      };

      public IdentityModelConfigurationProvider(string environment)
      {
         // Null or empty is rejected here; a whitespace-only value passes and ends up in the
         // default branch.
         if (string.IsNullOrEmpty(environment)) throw new ArgumentNullException(nameof(environment));
         Environment = environment;
      }

      protected string Environment { get; }

      public IIdentityModelConfiguration GetConfiguration()
      {
         IIdentityModelConfiguration configuration;

         // Lower-casing with the invariant culture makes matching case-insensitive independent of
         // the machine's culture: "Acceptance" becomes "acceptance" and picks the acceptance
         // branch.
         switch (Environment.ToLower(CultureInfo.InvariantCulture))
         {
            case "development":
               // Arguments run: issuer, display name, client authentication method, redirect URI,
               // then the six endpoints from authorize to end session, a null, the six shared
               // lists, and the header and basic authentication methods. Only the issuer, the
               // endpoint hosts and the display name differ between branches.
               configuration = new IdentityModelConfiguration(new Uri("https://localhost:5001"), "BRANODEX Online - Development", ClientAuthenticationMethod.PostValues, new Uri("pmoidc://callback/"),
                  new Uri("https://localhost:5001/connect/authorize"), new Uri("https://localhost:5001/connect/token"), new Uri("https://localhost:5001/connect/introspect"), new Uri("https://localhost:5001/connect/revocation"), new Uri("https://localhost:5001/connect/userinfo"), new Uri("https://localhost:5001/connect/endsession"), null,
                  _scopes, _responseTypes, _responseModes, _grantTypes, _subjectTypes, _claims, AuthorizationHeaderMethod.Scheme, BasicAuthenticationMethod.Header);
               break;
            case "alneviadevelopment1":
               configuration = new IdentityModelConfiguration(new Uri("https://sts-dev1.vendor.example"), "BRANODEX Online - Partner - Development 1", ClientAuthenticationMethod.PostValues, new Uri("pmoidc://callback/"),
                  new Uri("https://sts-dev1.vendor.example/connect/authorize"), new Uri("https://sts-dev1.vendor.example/connect/token"), new Uri("https://sts-dev1.vendor.example/connect/introspect"), new Uri("https://sts-dev1.vendor.example/connect/revocation"), new Uri("https://sts-dev1.vendor.example/connect/userinfo"), new Uri("https://sts-dev1.vendor.example/connect/endsession"), null,
                  _scopes, _responseTypes, _responseModes, _grantTypes, _subjectTypes, _claims, AuthorizationHeaderMethod.Scheme, BasicAuthenticationMethod.Header);
               break;
            case "test":
               configuration = new IdentityModelConfiguration(new Uri("https://sts-tst.vendor.example"), "BRANODEX Online - Test", ClientAuthenticationMethod.PostValues, new Uri("pmoidc://callback/"),
                  new Uri("https://sts-tst.vendor.example/connect/authorize"), new Uri("https://sts-tst.vendor.example/connect/token"), new Uri("https://sts-tst.vendor.example/connect/introspect"), new Uri("https://sts-tst.vendor.example/connect/revocation"), new Uri("https://sts-tst.vendor.example/connect/userinfo"), new Uri("https://sts-tst.vendor.example/connect/endsession"), null,
                  _scopes, _responseTypes, _responseModes, _grantTypes, _subjectTypes, _claims, AuthorizationHeaderMethod.Scheme, BasicAuthenticationMethod.Header);
               break;
            case "acceptance":
               configuration = new IdentityModelConfiguration(new Uri("https://sts-acc.vendor.example"), "BRANODEX Online - Acceptance", ClientAuthenticationMethod.PostValues, new Uri("pmoidc://callback/"),
                  new Uri("https://sts-acc.vendor.example/connect/authorize"), new Uri("https://sts-acc.vendor.example/connect/token"), new Uri("https://sts-acc.vendor.example/connect/introspect"), new Uri("https://sts-acc.vendor.example/connect/revocation"), new Uri("https://sts-acc.vendor.example/connect/userinfo"), new Uri("https://sts-acc.vendor.example/connect/endsession"), null,
                  _scopes, _responseTypes, _responseModes, _grantTypes, _subjectTypes, _claims, AuthorizationHeaderMethod.Scheme, BasicAuthenticationMethod.Header);
               break;
            // Every unmatched value lands here, including "Production", the fallback used by
            // ServiceCollectionExtensions.GetEnvironment: "Production" lowers to "production",
            // which matches no case.
            default:
               configuration = new IdentityModelConfiguration(new Uri("https://sts.vendor.example"), "BRANODEX Online", ClientAuthenticationMethod.PostValues, new Uri("pmoidc://callback/"),
                  new Uri("https://sts.vendor.example/connect/authorize"), new Uri("https://sts.vendor.example/connect/token"), new Uri("https://sts.vendor.example/connect/introspect"), new Uri("https://sts.vendor.example/connect/revocation"), new Uri("https://sts.vendor.example/connect/userinfo"), new Uri("https://sts.vendor.example/connect/endsession"), null,
                  _scopes, _responseTypes, _responseModes, _grantTypes, _subjectTypes, _claims, AuthorizationHeaderMethod.Scheme, BasicAuthenticationMethod.Header);
               break;
         }

         return configuration;
      }
   }
}
