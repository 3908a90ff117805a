/*
 * Stores, reads and clears a set of login credentials as four named values on an
 * IPropertyAccessor, through extension methods. SetCredentials always writes the numeric id,
 * writes each non-empty string and removes the key of an empty one, and encrypts the password
 * before storing it. GetCredentials reads the values back, returns null when no id is stored, and
 * decrypts the password only when EncryptionService reports it can. IsAuthenticated checks only
 * that keys are present, and RemoveCredentials deletes all four keys.
 */
using System;
using BRANODEX.Base;
using BRANODEX.Security.Cryptography;

namespace BRANODEX.Configuration;

public static class AuthenticationExtensions
{
    private const string EmployeeIdKey = "PersoonId";
    private const string EmployeeCodeKey = "PersooneelsId";
    private const string UsernameKey = "GebruikersNaam";
    private const string PasswordKey = "Wachtwoord";

    public static bool IsAuthenticated(this IPropertyAccessor propertyAccessor)
    {
        if (propertyAccessor is null)
            throw new ArgumentNullException("propertyAccessor");

        // Only the id and username keys are checked; a stored code or password is not needed, and
        // the values themselves are never read.
        if (!propertyAccessor.Has(EmployeeIdKey)) return false;

        return propertyAccessor.Has(UsernameKey) ? true : false;
    }

    public static Credentials? GetCredentials(this IPropertyAccessor propertyAccessor)
    {
        if (propertyAccessor is null)
            throw new ArgumentNullException("propertyAccessor");

        int? employeeId = propertyAccessor.ValueOf<int?>(EmployeeIdKey);
        // Without an id no Credentials object is built, even if username or password are still
        // stored.
        if (!employeeId.HasValue) return null;
        var employeeCode = propertyAccessor.ValueOf<string>(EmployeeCodeKey);
        var username = propertyAccessor.ValueOf<string>(UsernameKey);
        var password = propertyAccessor.ValueOf<string>(PasswordKey);
        // A stored password that cannot be decrypted is returned as stored rather than failing, so
        // a value written without SetCredentials still comes back.
        if (password != null && EncryptionService.CanDecryptString(password))
            password = EncryptionService.DecryptString(password);
        return new Credentials { PersoonId = employeeId.Value, PersoneelsId = employeeCode, Gebruikersnaam = username, Wachtwoord = password };
    }

    /// <summary>
    /// Generic over T so the same instance comes back with its concrete type, letting calls be
    /// chained.
    /// </summary>
    public static T RemoveCredentials<T>(this T propertyAccessor)
        where T : IPropertyAccessor
    {
        if (propertyAccessor is null)
            throw new ArgumentNullException("propertyAccessor");

        // Each Remove result is chained into the next.
        propertyAccessor
            .Remove(EmployeeIdKey)
            .Remove(EmployeeCodeKey)
            .Remove(UsernameKey)
            .Remove(PasswordKey);

        return propertyAccessor;
    }

    public static T SetCredentials<T>(this T propertyAccessor, Credentials credentials)
        where T : IPropertyAccessor
    {
        if (propertyAccessor is null)
            throw new ArgumentNullException("propertyAccessor");
        if (credentials is null)
            throw new ArgumentNullException("credentials");

        // The id is written unconditionally, so a PersoonId of 0 is stored as 0 and GetCredentials
        // will return it.
        propertyAccessor.SetValueOf(EmployeeIdKey, credentials.PersoonId);

        // Null and empty both remove the key, so a value left by an earlier SetCredentials call
        // does not survive alongside the new ones.
        if (!string.IsNullOrEmpty(credentials.PersoneelsId))
        {
            propertyAccessor.SetValueOf(EmployeeCodeKey, credentials.PersoneelsId);
        }
        else
        {
            propertyAccessor.Remove(EmployeeCodeKey);
        }

        if (!string.IsNullOrEmpty(credentials.Gebruikersnaam))
            propertyAccessor.SetValueOf(UsernameKey, credentials.Gebruikersnaam);
        else
            propertyAccessor.Remove(UsernameKey);

        if (!string.IsNullOrEmpty(credentials.Wachtwoord))
        {
            var password = EncryptionService.EncryptString(credentials.Wachtwoord);
            propertyAccessor.SetValueOf(PasswordKey, password);
        }
        else
        {
            propertyAccessor.Remove(PasswordKey);
        }

        return propertyAccessor;
    }
}
