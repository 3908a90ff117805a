/*
 * Declares a settable user record: id, last, middle and first names, user name, UI culture, time
 * zone id and creation time.
 */
using System;

namespace BRANODEX.Online.Crm
{

    ///////////////////////////////////////////////////////////
    public interface IUser
    {

        Guid Id { get; set; }

        string LastName { get; set; }

        string MiddleName { get; set; }

        string FirstName { get; set; }

        string UserName { get; set; }

        string UICulture { get; set; }

        string TimeZoneId { get; set; }

        DateTimeOffset Created { get; set; }

    } // public interface IUser
}
