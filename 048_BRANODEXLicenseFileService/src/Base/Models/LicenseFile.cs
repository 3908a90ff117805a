/*
 * Data contract for one license file, addressed by license number and file type, whose content
 * travels as Base64 text. SetContent encodes readable text into Content, and DecodedContent turns
 * it back into text. Both choose UTF-8 or Windows-1252 from the type's file name. Setting
 * LicenseFileTypeName looks up the matching entry in the LicenseFileType table and assigns it.
 * Both constructors reject license numbers that fail ValidateLicenseNumber.
 */
using System;
using System.Runtime.Serialization;
using System.Text;

namespace BRANODEX.LicenseFileService.Base.Models
{
    [DataContract]
    public class LicenseFile : ILicenseFile
    {
        public const string LicenseXmlFileName = "BRANODEX-License.xml";

        [DataMember(IsRequired=true)]
        public string _licenseFileTypeName;

        [DataMember(IsRequired = true)]
        public string LicenseNumber { get; set; }
        public string LicenseFileTypeName 
        {
            get
            {
                return _licenseFileTypeName;
            }
            set
            {
                _licenseFileTypeName = value;
                // Only a null name throws here; an unknown name stores null in LicenseFileType,
                // because the lookup returns null rather than throwing.
                LicenseFileType = LicenseFileType.GetLicenseFileTypeByName(_licenseFileTypeName ?? throw new ArgumentNullException(nameof(_licenseFileTypeName)));
            }
        }

        [DataMember(IsRequired = true)]
        public LicenseFileType LicenseFileType { get; set; }

        [DataMember(IsRequired = true)]
        public string Content { get; set; }

        [DataMember(IsRequired = false)]
        public string DecodedContent
        {
            get
            {
                // UTF-8 is used only when the type's file name matches the XML file name
                // case-insensitively and LicenseFileTypeName was never set; every other case
                // decodes as Windows-1252.
                if (LicenseFileType.FileName.ToLower() == LicenseXmlFileName.ToLower() && LicenseFileTypeName == null)
                {
                    var bytes = System.Convert.FromBase64String(Content);
                    return Encoding.UTF8.GetString(bytes); 
                }
                else
                {
                    var bytes = System.Convert.FromBase64String(Content);
                    return Encoding.GetEncoding("Windows-1252").GetString(bytes);
                }
            }
        }

        public LicenseFile()
        {            
        }

        public LicenseFile(string licenseNumber, string licenseFileTypeName)
        {
            // A null number throws ArgumentNullException from Regex.Match before this message is
            // built.
            if (!ValidateLicenseNumber(licenseNumber))
            {
                throw new Exception(string.Format("LicenseNumber may only contain numbers 0-9 and need to be at least 5 characters long, current value {0} does not comply.", licenseNumber));
            }

            this.LicenseNumber = licenseNumber;
            // Same lookup behaviour as the LicenseFileTypeName setter: a null name throws, and an
            // unknown name leaves LicenseFileType null.
            LicenseFileType = LicenseFileType.GetLicenseFileTypeByName(licenseFileTypeName ?? throw new ArgumentNullException(nameof(LicenseFileTypeName)));                        
        }

        public LicenseFile(string licenseNumber, LicenseFileType licenseFileType)
        {
            this.LicenseNumber = licenseNumber;
            if (!ValidateLicenseNumber(LicenseNumber))
            {
                throw new Exception(string.Format("LicenseNumber may only contain numbers 0-9 and need to be at leeast 5 characters long, current value {0} does not comply.", licenseNumber));
            }
            
            // A null type is rejected here, but the number has already been assigned.
            this.LicenseFileType = licenseFileType ?? throw new ArgumentNullException(nameof(LicenseFileType));            
        }

        public void SetContent(string readableContent)
        {
            // The XML type is encoded as UTF-8 and every other type as Windows-1252; for example,
            // é becomes two bytes in the first case and one byte in the second.
            if (LicenseFileType.FileName.ToLower() == LicenseXmlFileName.ToLower())
            {
                var bytes = Encoding.UTF8.GetBytes(readableContent);
                Content = System.Convert.ToBase64String(bytes); 
            }
            else
            {
                var bytes = Encoding.GetEncoding("Windows-1252").GetBytes(readableContent);
                Content = System.Convert.ToBase64String(bytes);
            }
        }

        public bool LicenseNumberValidation(string licenseNumber)
        { 
            return ValidateLicenseNumber(licenseNumber);
        }

        public static bool ValidateLicenseNumber(string licenseNumber)
        {
            string pattern = @"^[0-9]+$";

            // Accepts one or more ASCII digits and nothing else, so 01234 passes, while 12a4 and
            // an empty string fail; IgnoreCase does not change the result for this pattern.
            return System.Text.RegularExpressions.Regex.Match(licenseNumber, pattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase).Success;
        }
        
        public string FileUri
        {
            get
            {
                // Builds the storage key; for example, number 12345 with type PmLicense gives
                // 12345--BRANODEX-License.xml, and a null type gives 12345--.
                return $"{this?.LicenseNumber}--{this?.LicenseFileType?.FileName}";
            }
        }

        public override string ToString()
        {
            return string.Format("LicenseNumer = {0}" + Environment.NewLine +
                    "LicensefileType = {1}" + Environment.NewLine,
                    LicenseNumber,
                    LicenseFileType.ToString());
        }
    }
}
