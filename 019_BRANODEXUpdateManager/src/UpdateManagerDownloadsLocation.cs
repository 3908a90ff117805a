/*
 * Holds a fixed table pairing each environment with its downloads URI and looks up the URI for a
 * given environment. SettingsInit passes the configured environment here.
 */
using System;
using System.Collections.Generic;
using BRANODEX.Webservice.Base;

namespace BRANODEX.UpdateManager
{
    public class UpdateManagerDownloadsLocation
    {
        /// <summary>
        /// One entry per environment; the lookup scans this list in order and returns the first
        /// entry whose Name matches.
        /// </summary>
        public static readonly IEnumerable<UpdateManagerDownloadsLocation> UpdateManagerDownloadsLocations = new List<UpdateManagerDownloadsLocation>()
        {
            new UpdateManagerDownloadsLocation()
            {
                Name = OtapEnvironments.development,
                Uri = new Uri("https://localhost:5001/downloads/")
            },
            new UpdateManagerDownloadsLocation()
            {
                Name = OtapEnvironments.test,
                Uri = new Uri("https://teststorage.example/updatemanager")
            },
            new UpdateManagerDownloadsLocation()
            {
                Name = OtapEnvironments.acceptance,
                Uri = new Uri("https://acceptancestorage.example/updatemanager")
            },
            new UpdateManagerDownloadsLocation()
            {
                Name = OtapEnvironments.production,
                Uri = new Uri("https://services.example/downloads/")
            }
        };

        /// <summary>
        /// Settable properties, filled by the object initializers above.
        /// </summary>
        public OtapEnvironments Name { get; set; }
        public Uri Uri { get; set; }

        public static Uri GetUpdateManagerDownloadsLocationUriByOtapEnvironment(OtapEnvironments otapEnvironment)
        {
            foreach (var updateManagerDownloadsLocation in UpdateManagerDownloadsLocations)
            {
                if (otapEnvironment == updateManagerDownloadsLocation.Name)
                {
                    return updateManagerDownloadsLocation.Uri;
                }
            }

            // Reached for any environment value absent from the list, such as an undefined numeric
            // enum value; the parameter name is passed as the exception message.
            throw new ArgumentException(nameof(otapEnvironment));
        }
    }
}
