/*
 * Declares numeric codes for the three license file kinds and for the errors that fetching a
 * license file can report.
 */
using System.Runtime.Serialization.Json;
using System.Security.Cryptography;

namespace BRANODEX.LicenseFileService.Base
{
    public enum LicenseFileTypeName
    { 
        /// <summary>
        /// These values equal the IDs in the LicenseFileType table, and their names, taken through
        /// nameof, become that table's Name strings.
        /// </summary>
        PmLicense = 1,
        PmRecord = 2,
        PmReport = 3        
    }

    enum GetLicenseFileErrorCodes
    { 
        NotAuthorizedForLicensee = 0,
        LicenseFileNotAvailableOnService = 1,
        UnableToWriteToDestination = 2        
    }
}
