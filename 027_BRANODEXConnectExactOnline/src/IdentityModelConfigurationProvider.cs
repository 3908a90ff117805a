using System;
using System.Collections.Generic;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.ExactOnline
{
	/// <summary>
	/// Supplies the OAuth endpoints of Exact Online; it has no introspection, user information or end session
	/// endpoint.
	/// </summary>
	internal class IdentityModelConfigurationProvider : IIdentityModelConfigurationProvider
	{
		private const string Authority = "https://start.exactonline.nl";

		private readonly IEnumerable<string> _scopes = Array.Empty<string>();
		private readonly IEnumerable<string> _responseTypes = new[] { "code" };
		private readonly IEnumerable<string> _responseModes = new[] { "query" };
		private readonly IEnumerable<string> _grantTypes = new[] { "authorization_code", "refresh_token" };
		private readonly IEnumerable<string> _subjectTypes = new[] { "public" };
		private readonly IEnumerable<string> _claims = Array.Empty<string>();

		public IIdentityModelConfiguration GetConfiguration()
		{
			return new IdentityModelConfiguration(
				new Uri(Authority),
				"Exact Online",
				ClientAuthenticationMethod.ClientSecretPost,
				new Uri("pmoidc://callback/"),
				new Uri(Authority + "/api/oauth2/auth"),
				new Uri(Authority + "/api/oauth2/token"),
				null,
				null,
				null,
				null,
				null,
				_scopes,
				_responseTypes,
				_responseModes,
				_grantTypes,
				_subjectTypes,
				_claims);
		}
	}
}
