/*
 * Describes one kind of license file and keeps a fixed table of the three known kinds. Each entry
 * has an ID, a Name taken from the LicenseFileTypeName enum, a file name, an extension and a
 * content type. GetLicenseFileTypeByName finds an entry by Name. The string constructor copies the
 * found entry's values into a new instance. LicenseFile relies on this table to resolve type names
 * and compares FileName against its XML file name to pick a text encoding.
 */
using System;
using System.Collections.Generic;

namespace BRANODEX.LicenseFileService.Base.Models
{
    public class LicenseFileType
    {
        public LicenseFileType() {}

        public int ID { get; set; }

        public string Name { get; set; }

        public string FileName { get; set; }

        public string FileExtenstion { get; set; }

        public string ContentType { get; set; }
        
        public LicenseFileType(string licenseFileTypeName)
        {
            // An unknown name makes the lookup return null, which is reported as
            // ArgumentNullException. ID is not copied, so it stays 0 on instances built this way.
            var fileType = GetLicenseFileTypeByName(licenseFileTypeName) ?? throw new ArgumentNullException(nameof(licenseFileTypeName));              

            ContentType = fileType.ContentType;
            FileExtenstion = fileType.FileExtenstion;
            FileName = fileType.FileName;
            Name = fileType.Name;
        }

        public static readonly IEnumerable<LicenseFileType> LicenseFileTypes = new List<LicenseFileType>()
        {
            new LicenseFileType
            { 
                // Each ID equals the numeric value of the enum member used for its Name.
                ID = 1,
                Name = nameof(LicenseFileTypeName.PmLicense),
                FileExtenstion = "xml",
                FileName = LicenseFile.LicenseXmlFileName,
                ContentType = "string"
            },
            new LicenseFileType
            {
                ID = 2,
                Name = nameof(LicenseFileTypeName.PmRecord),
                FileExtenstion = "dll",
                FileName = "Record.dll",
                ContentType = "string"
            },
            new LicenseFileType
            {
                ID = 3,
                Name = nameof(LicenseFileTypeName.PmReport),
                FileExtenstion = "dll",
                FileName = "Report.dll",
                ContentType = "string"
            }
        };

        /// <summary>
        /// Matching is exact and case-sensitive: PmRecord returns the entry with ID 2, while
        /// pmrecord returns null. The loop does not stop early, so with duplicate names the last
        /// match would win.
        /// </summary>
        public static LicenseFileType GetLicenseFileTypeByName(string licenseFileTypeName)
        {
            LicenseFileType licenseFileType = null;
            foreach (var licenseFile in LicenseFileTypes)
            {
                if (licenseFile.Name == licenseFileTypeName)
                {
                    licenseFileType = licenseFile;
                }
            }
            return licenseFileType;
        }
    }
}
