/*
 * Finds a named settings key by trying, in order, the local-machine 64-bit view (only in a 64-bit
 * process), the local-machine 32-bit view, and then the current-user default view. Each location
 * is opened writable first and read-only as fallback, and the flag records which open succeeded. A
 * local-machine key whose RegKeyLevel value names the current-user hive is discarded so the search
 * moves on to the current user; when this happens in the 64-bit view, the 32-bit machine view is
 * skipped too. The first key kept is wrapped in a RegistryKeySettingAccessor, or null is returned.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Security;
using Microsoft.Win32;

namespace BRANODEX.Configuration;

internal static class RegistryKeyProvider
{
    public static ISettingAccessor? GetRegistryKeySettingAccessor(string name)
    {
        if (string.IsNullOrEmpty(name)) throw new ArgumentNullException("name");

        RegistryKey? registryKey = null;
        var isReadOnlyRegistryKey = false;
        // Set only by a redirect found in the 64-bit view, so that the 32-bit machine view is not
        // consulted and the search goes straight to the current user.
        var hasCurrentUserRegistryKeyRedirect = false;
        if (Environment.Is64BitProcess)
        {
            if (TryOpenWritableSubKey(RegistryHive.LocalMachine, RegistryView.Registry64, name, out registryKey))
                isReadOnlyRegistryKey = false;
            else if (TryOpenReadOnlySubKey(RegistryHive.LocalMachine, RegistryView.Registry64, name, out registryKey))
                isReadOnlyRegistryKey = true;

            if (registryKey is not null && registryKey.HasCurrentUserRedirect())
            {
                hasCurrentUserRegistryKeyRedirect = true;

                registryKey.Dispose();
                registryKey = null;
            }
        }

        if (registryKey is null && !hasCurrentUserRegistryKeyRedirect)
        {
            if (TryOpenWritableSubKey(RegistryHive.LocalMachine, RegistryView.Registry32, name, out registryKey))
                isReadOnlyRegistryKey = false;
            else if (TryOpenReadOnlySubKey(RegistryHive.LocalMachine, RegistryView.Registry32, name, out registryKey))
                isReadOnlyRegistryKey = true;

            // A redirect here needs no flag, because the current-user lookup follows next anyway.
            if (registryKey is not null && registryKey.HasCurrentUserRedirect())
            {
                registryKey.Dispose();
                registryKey = null;
            }
        }

        if (registryKey is null)
        {
            // The current-user key is never checked for a redirect, so this is the last location
            // tried.
            if (TryOpenWritableSubKey(RegistryHive.CurrentUser, RegistryView.Default, name, out registryKey))
                isReadOnlyRegistryKey = false;
            else if (TryOpenReadOnlySubKey(RegistryHive.CurrentUser, RegistryView.Default, name, out registryKey))
                isReadOnlyRegistryKey = true;
        }

        if (registryKey is null) return null;
        return new RegistryKeySettingAccessor(registryKey, isReadOnlyRegistryKey);
    }

    /// <summary>
    /// Only SecurityException is turned into false; other exceptions propagate. The base key is
    /// disposed by the using block, while the returned subkey belongs to the caller.
    /// </summary>
    private static bool TryOpenReadOnlySubKey(RegistryHive registryHive, RegistryView registryView, string name,
        out RegistryKey? registryKey)
    {
        if (!Enum.IsDefined(typeof(RegistryHive), registryHive))
            throw new InvalidEnumArgumentException("registryHive", (int)registryHive, typeof(RegistryHive));
        if (!Enum.IsDefined(typeof(RegistryView), registryView))
            throw new InvalidEnumArgumentException("registryView", (int)registryView, typeof(RegistryView));
        if (string.IsNullOrEmpty(name)) throw new ArgumentNullException("name");

        try
        {
            using (RegistryKey localMachineRegistryKey = RegistryKey.OpenBaseKey(registryHive, registryView))
            {
                registryKey = localMachineRegistryKey.OpenSubKey(name);
                return registryKey is not null;
            }
        }
        catch (SecurityException)
        {
            registryKey = null;
            return false;
        }
    }

    /// <summary>
    /// Opening for writing without write permission raises SecurityException, which is caught, so
    /// the caller then falls back to TryOpenReadOnlySubKey.
    /// </summary>
    private static bool TryOpenWritableSubKey(RegistryHive registryHive, RegistryView registryView, string name,
        out RegistryKey? registryKey)
    {
        if (!Enum.IsDefined(typeof(RegistryHive), registryHive))
            throw new InvalidEnumArgumentException("registryHive", (int)registryHive, typeof(RegistryHive));
        if (!Enum.IsDefined(typeof(RegistryView), registryView))
            throw new InvalidEnumArgumentException("registryView", (int)registryView, typeof(RegistryView));
        if (string.IsNullOrEmpty(name)) throw new ArgumentNullException("name");

        try
        {
            using (RegistryKey localMachineRegistryKey = RegistryKey.OpenBaseKey(registryHive, registryView))
            {
                registryKey = localMachineRegistryKey.OpenSubKey(name, true);
                return registryKey is not null;
            }
        }
        catch (SecurityException)
        {
            registryKey = null;
            return false;
        }
    }

    private static bool HasCurrentUserRedirect(this RegistryKey registryKey)
    {
        if (registryKey is null) throw new ArgumentNullException("registryKey");

        // The value name must match RegKeyLevel exactly and case-sensitively; a value whose data
        // is not a string compares as null and so never counts as a redirect.
        if (!registryKey.GetValueNames().Any(valueName =>
                valueName.Equals("RegKeyLevel", StringComparison.Ordinal))) return false;

        return string.Equals(registryKey.GetValue("RegKeyLevel") as string,
            Registry.CurrentUser.Name);
    }
}
