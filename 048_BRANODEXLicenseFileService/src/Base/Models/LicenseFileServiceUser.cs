/*
 * Carries a username and password pair; the class is Serializable and both properties carry
 * DataMember.
 */
using System;
using System.Runtime.Serialization;

namespace BRANODEX.LicenseFileService.Base.Models
{
    [Serializable]
    public class LicenseFileServiceUser
    {
        [DataMember]
        public string Username { get; set; }
        
        [DataMember]
        public string Password { get; set; }
    }
}
