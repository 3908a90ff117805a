/*
 * Holds an immutable endpoint URI and scope, checked once in the constructor and exposed through
 * two configuration interfaces.
 */
namespace BRANODEX.Online.DigiRecord
{
    using System;

    public class Configuration : IConfiguration, IDigiRecordConfiguration
    {
        public Configuration(Uri uri, string scope)
        {
            this.Uri = uri ?? throw new ArgumentNullException(nameof(uri));

            // An empty scope is rejected the same way as null, with ArgumentNullException.
            if (string.IsNullOrEmpty(scope))
            {
                throw new ArgumentNullException(nameof(scope));
            }

            this.Scope = scope;
        }

        public Uri Uri { get; }

        public string Scope { get; }
    }
}
