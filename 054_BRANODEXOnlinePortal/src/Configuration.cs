/*
 * Holds a URI and scope that are checked once in the constructor and cannot be changed afterwards.
 */
using System;

namespace BRANODEX.Online.Portal
{
    public class Configuration : IConfiguration
    {
        public Configuration(Uri uri, string scope)
        {
            Uri = uri ?? throw new ArgumentNullException(nameof(uri));
            // An empty scope throws the same ArgumentNullException as a null one.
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
