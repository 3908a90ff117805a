/*
 * Serializable holder of four public string fields, two of them passwords, with no logic or
 * validation of its own.
 */
using System;

namespace BRANODEX.SBR
{
    /// <summary>
    /// Authentication class
    /// </summary>
    [Serializable]
    public class PMAuthenticate
    {
        public PMAuthenticate()
        {
        }

        public string Licentie;
        public string PMAccessPassword;
        public string EmailAdres;
        public string Password;
    }
}
