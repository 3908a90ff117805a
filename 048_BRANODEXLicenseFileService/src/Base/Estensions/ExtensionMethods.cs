/*
 * Helpers that clear passwords from User objects; the sequence form maps each element through the
 * single form, and both return null for null input.
 */
using BRANODEX.LicenseFileService.Base.Entities;
using System.Collections.Generic;
using System.Linq;

namespace BRANODEX.LicenseFileService.Base.Estensions
{
    public static class ExtensionMethods
    {
        public static IEnumerable<User> WithoutPasswords(this IEnumerable<User> users)
        {
            if (users == null)
            {
                return null;
            }

            // Select is lazy, so passwords are cleared only when the returned sequence is
            // enumerated, and again on each enumeration.
            return users.Select(x => x.WithoutPassword());
        }

        public static User WithoutPassword(this User user)
        {
            if (user == null)
            {
                return null;
            }

            user.Password = null;
            return user;
        }
    }
}
