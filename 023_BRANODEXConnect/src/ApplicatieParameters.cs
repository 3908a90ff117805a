/*
 * Holds one connector's saved settings: the all-users flag, the serialized parameter string, the
 * credentials and an error text in foutmelding. It converts the flag and the parameter string to
 * and from one delimited text, using the field and value separators from PmConnectHelperService.
 * ApplicatieParametersService stores that text as the applicatieParameters row and reads it back
 * through fromString. The Username and Password values live in rows of their own.
 */
using System;

namespace BRANODEX.Connect
{
    public class ApplicatieParameters
    {
        public bool AllUsers { get; set; }
        private string username;
        public string Username
        {
            get
            {
                return username;
            }
            set
            {
                username = value;
            }
        }
        public string Password { get; set; }
        public string Parameters { get; set; }
        public string foutmelding { get; set; }

        /// <summary>
        /// The output starts with the field separator, and the values sit between the two
        /// separators. fromString can read this back only because it removes the empty entry that
        /// the leading separator produces. Username and Password are not written here.
        /// </summary>
        public override string ToString()
        {
            return (PmConnectHelperService.appFieldSep + "AllUsers" + PmConnectHelperService.appValueSep + AllUsers.ToString() + PmConnectHelperService.appFieldSep + "Parameters" + PmConnectHelperService.appValueSep + Parameters);
        }

        /// <summary>
        /// Ignores the instance it is called on and returns a new object, so every property not
        /// parsed here (foutmelding included) starts empty. The input needs at least two non-empty
        /// fields, each holding a name and a value; fewer fields throw IndexOutOfRangeException.
        /// </summary>
        public ApplicatieParameters fromString(string savedAppParameters)
        {
            string[] fields = savedAppParameters.Split(new[] { PmConnectHelperService.appFieldSep }, StringSplitOptions.RemoveEmptyEntries);
            string[] allUsersField = fields[0].Split(new[] { PmConnectHelperService.appValueSep }, StringSplitOptions.RemoveEmptyEntries);
            // An unparsable or missing-casing-independent value makes TryParse return false, so
            // AllUsers falls back to false instead of throwing.
            bool.TryParse(allUsersField[1], out bool _AllUsers);
            string[] parametersField = fields[1].Split(new[] { PmConnectHelperService.appValueSep }, StringSplitOptions.RemoveEmptyEntries);
            var result = new ApplicatieParameters
            {
                AllUsers = _AllUsers,
                Parameters = parametersField.Length > 1 ? parametersField[1] : string.Empty
            };
            // Username is taken from the third piece only when the parameters field splits into at
            // least four pieces.
            if (parametersField.Length > 3)
            {
                result.Username = parametersField[2];
            }
            // Password is taken from the fourth piece only when there are at least five pieces.
            if (parametersField.Length > 4)
            {
                result.Password = parametersField[3];
            }
            return result;
        }
    }
}
