/*
 * Contract for one license file: license number, file type, Base64 content with a decoded view, a
 * storage key and a license number check.
 */
using System.Runtime.Serialization.Json;


namespace BRANODEX.LicenseFileService.Base.Models
{
    public interface ILicenseFile
    {
        string LicenseNumber { get; set; }
        LicenseFileType LicenseFileType { get; set; }
        string Content { get; set; }
        string DecodedContent { get; }
        string FileUri { get; }
        string ToString();

        bool LicenseNumberValidation(string licenseNumber);
    }
}
