/*
 * Holds the CRM endpoint address and access scope. The constructor rejects a null Uri and a null
 * or empty scope, so a built instance always has both.
 */
using System;

namespace BRANODEX.Online.Crm
{
    public class Configuration : IConfiguration, ICrmConfiguration
    {

        public Configuration(Uri uri, string scope)
        {
            Uri = uri ?? throw new ArgumentNullException(nameof(uri));
            if (string.IsNullOrEmpty(scope))
            {
                throw new ArgumentNullException(nameof(scope));
            }
            Scope = scope;
        }

        public Uri Uri { get; }
        public string Scope { get; }
    }
}
