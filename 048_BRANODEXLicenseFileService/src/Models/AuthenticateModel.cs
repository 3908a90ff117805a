/*
 * Login request body; model validation fails unless both licensee number and password are present
 * and non-empty.
 */
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.LicenseFileService.Models
{
    public class AuthenticateModel
    {
        [Required]
        public string LicenseeNumber { get; set; }
        
        [Required]
        public string Password { get; set; }
    }
}
