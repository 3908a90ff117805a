/*
 * Declares the enums for licence errors, sign-in errors, Office applications and Office versions;
 * none of them carries logic.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using System.Data.Entity;
using System.Net.NetworkInformation;
using System.Windows;

namespace BRANODEX.Services
{
    public enum LicentieError
    {
        NotFound = 0,
        InvalidKey = 1
    }

    public enum AuthenticatieError
    {
        OngeldigeCredentials = 0,
        GebruikerNietAangemeld = 1,
        PersoneelslidNietActief = 2,
        TeVeelActievePersoneelsleden = 3,
        AangemeldOpAndereComputer = 4,

        // Names the sign-in screens use.
        PasswordIncorrect = OngeldigeCredentials,
        /// <summary>
        /// These aliases share the numeric values of the Dutch members, so comparisons treat them
        /// as equal.
        /// </summary>
        IsNotActive = PersoneelslidNietActief,
        ConcurrentUsageExceed = TeVeelActievePersoneelsleden,
        MultiLogin = AangemeldOpAndereComputer,
        /// <summary>
        /// A new value, distinct from every other member.
        /// </summary>
        EmployeeNotFound = 5
    }

    public enum OfficeComponent
    {
        Word = 0,
        Excel = 1,
        PowerPoint = 2,
        Outlook = 3,
        Access = 4
    }

    public enum OfficeVersion
    {
        Office95 = 7,
        Office97 = 8,
        Office2000 = 9,
        OfficeXP = 10,
        Office2003 = 11,
        Office2007 = 12,
        /// <summary>
        /// The numbering jumps from 12 to 14, so a cast from 13 gives no named member.
        /// </summary>
        Office2010 = 14,
        Office2013 = 15,
        Other = 0
    }
}
