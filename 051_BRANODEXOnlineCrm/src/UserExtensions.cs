using System;
using System.Collections.Generic;

namespace BRANODEX.Online.Crm
{
    public static class UserExtensions
    {
        /// <summary>
        /// Joins first, middle and last name with single spaces, skipping empty parts; null when
        /// all three are empty.
        /// </summary>
        public static String GetFullName(this IUser user)
        {
            if (user == null) throw new ArgumentNullException(nameof(user));
            if (String.IsNullOrEmpty(user.FirstName) && String.IsNullOrEmpty(user.MiddleName) && String.IsNullOrEmpty(user.LastName)) return (null);
            var names = new List<String>();
            if (!String.IsNullOrWhiteSpace(user.FirstName)) names.Add(user.FirstName);
            if (!String.IsNullOrWhiteSpace(user.MiddleName)) names.Add(user.MiddleName);
            if (!String.IsNullOrWhiteSpace(user.LastName)) names.Add(user.LastName);
            return String.Join(" ", names);
        }
    }
}
