/*
 * Maps each deployment environment to the base address of the license file service. A static list
 * holds one entry per environment value. The two static lookups scan that list in order and return
 * the first match, or throw ArgumentException when nothing matches. The constructor that takes an
 * environment uses the same lookup, so it fails the same way for an unlisted value.
 */
using System;
using System.Collections.Generic;
using BRANODEX.Webservice.Base;

namespace BRANODEX.WebServices
{
    public class LicenseFileServiceLocation
    {
        public OtapEnvironments Name { get; set; }
        public Uri Uri { get; set; }

        public LicenseFileServiceLocation() { }
        
        /// <summary>
        /// Copies Name and Uri into this new instance instead of handing out the list entry, so
        /// reassigning this object's properties leaves the static table unchanged.
        /// </summary>
        public LicenseFileServiceLocation(OtapEnvironments otapEnvironment)
        {
            var location =  GetLicenseFileServiceLocationByOtapEnvironment(otapEnvironment);
            this.Name = location.Name;
            this.Uri = location.Uri;
        }

        /// <summary>
        /// The field is readonly but its entries have public setters, so any caller holding an
        /// entry can change it for every later lookup.
        /// </summary>
        public static readonly IEnumerable<LicenseFileServiceLocation> LicenseFileServiceLocations = new List<LicenseFileServiceLocation>
        {
            new LicenseFileServiceLocation
            {
                Name = OtapEnvironments.development,
                Uri = new Uri("https://localhost:5001")
            },
            new LicenseFileServiceLocation
            {
                Name = OtapEnvironments.test,
                Uri = new Uri("https://licensefileservice-tst.example")
            },
            new LicenseFileServiceLocation
            {
                Name = OtapEnvironments.acceptance,
                Uri = new Uri("https://licensefileservice-acc.example")
            },
            new LicenseFileServiceLocation
            {
                Name = OtapEnvironments.production,
                Uri = new Uri("https://licensefileservice.example")
            }
        };

        /// <summary>
        /// Returns the shared list entry itself, not a new instance; for example, passing test
        /// returns the same object on every call.
        /// </summary>
        public static LicenseFileServiceLocation GetLicenseFileServiceLocationByOtapEnvironment(OtapEnvironments otapEnvironment)
        {
            foreach (LicenseFileServiceLocation lfservice in LicenseFileServiceLocations)
            {
                if (otapEnvironment == lfservice.Name)
                {
                    return lfservice;
                }
            }
            throw new ArgumentException("otapEnvironment");
        }

        /// <summary>
        /// Same scan as the method above, but returns only the address.
        /// </summary>
        public static Uri GetLicenseFileServiceUriByOtapEnvironment(OtapEnvironments otapEnvironment)
        {
            foreach (LicenseFileServiceLocation lfservice in LicenseFileServiceLocations)
            {
                if (otapEnvironment == lfservice.Name)
                {
                    return lfservice.Uri;
                }
            }
            throw new ArgumentException("otapEnvironment");
        }
    }
}
