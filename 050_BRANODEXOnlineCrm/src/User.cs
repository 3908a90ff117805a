/*
 * Plain data holder for a user account, with name parts, login name, UI culture and time zone. The
 * owner lookup returns these records.
 */
namespace BRANODEX.Online.Crm
{
    using System;

    public class User : IUser
    {
        #region Properties

        public Guid Id { get; set; }

        public string LastName { get; set; }

        public string MiddleName { get; set; }

        public string FirstName { get; set; }

        public string UserName { get; set; }

        public string UICulture { get; set; }

        public string TimeZoneId { get; set; }

        public DateTimeOffset Created { get; set; }

        #endregion

        #region Overrides

        public override string ToString()
        {
            // Combines the full name with the login name, giving text of the form "<full name>
            // (<UserName>)". An empty UserName still leaves the parentheses.
            return $"{this.GetFullName()} ({UserName})";
        }

        #endregion
    }
}
