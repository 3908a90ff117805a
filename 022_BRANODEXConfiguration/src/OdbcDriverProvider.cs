/*
 * Lists installed ODBC drivers and reads file details of one driver from the local-machine
 * registry. Both public methods first locate a parent key, ODBCINST.INI and then ODBC.INI as
 * fallback, which must contain an "ODBC Drivers" subkey, and close it when done. Driver names come
 * from the values under "ODBC Drivers" whose string data is "Installed"; details come from the
 * driver's own subkey, whose "Driver" value gives the file path read for versions and last write
 * time. A missing key, value or file yields an empty sequence or null.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using Microsoft.Win32;

namespace BRANODEX.Configuration;

public class OdbcDriverProvider
{
    /// <summary>
    /// This is an iterator, so the registry is opened only when enumeration starts, and the finally
    /// block closes the key when enumeration ends or the enumerator is disposed.
    /// </summary>
    public IEnumerable<string> GetOdbcDriverNames()
    {
        RegistryKey? driversRegistryKey = null;
        try
        {
            driversRegistryKey = GetOdbcDriversRegistryKey(Registry.LocalMachine);
            if (driversRegistryKey is null) yield break;

            IEnumerable<string> odbcDriversNames = GetOdbcDriverNames(driversRegistryKey);
            foreach (string odbcDriverName in odbcDriversNames) yield return odbcDriverName;
        }
        finally
        {
            if (driversRegistryKey is not null)
            {
                driversRegistryKey.Close();
                driversRegistryKey.Dispose();
            }
        }
    }

    /// <summary>
    /// Returns null when no parent key is found, when the driver has no subkey or Driver value, or
    /// when the file does not exist.
    /// </summary>
    public OdbcDriverInfo? GetOdbcDriver(string name)
    {
        RegistryKey? driversRegistryKey = null;
        try
        {
            driversRegistryKey = GetOdbcDriversRegistryKey(Registry.LocalMachine);
            if (driversRegistryKey is null) return null;

            return GetOdbcDriverInfo(driversRegistryKey, name);
        }
        finally
        {
            if (driversRegistryKey is not null)
            {
                driversRegistryKey.Close();
                driversRegistryKey.Dispose();
            }
        }
    }

    /// <summary>
    /// The fallback to ODBC.INI is tried only when ODBCINST.INI is missing or lacks an "ODBC
    /// Drivers" subkey.
    /// </summary>
    private static RegistryKey? GetOdbcDriversRegistryKey(RegistryKey localMachineRegistryKey)
    {
        return
            GetOdbcDriversRegistryKey(localMachineRegistryKey, "SOFTWARE\\ODBC\\ODBCINST.INI") ??
            GetOdbcDriversRegistryKey(localMachineRegistryKey, "SOFTWARE\\ODBC\\ODBC.INI");
    }

    private static RegistryKey? GetOdbcDriversRegistryKey(RegistryKey localMachineRegistryKey, string name)
    {
        if (localMachineRegistryKey is null) throw new ArgumentNullException("localMachineRegistryKey");
        if (string.IsNullOrEmpty(name)) throw new ArgumentNullException("name");

        RegistryKey? driversRegistryKey = localMachineRegistryKey.OpenSubKey(name, false);
        // A key without an "ODBC Drivers" subkey, matched ignoring case, is closed here, so
        // callers receive either a key they must close or null.
        if (driversRegistryKey is not null)
            if (!driversRegistryKey.GetSubKeyNames().Any(key => string.Equals(key, "ODBC Drivers",
                StringComparison.OrdinalIgnoreCase)))
            {
                driversRegistryKey.Close();
                driversRegistryKey.Dispose();

                return null;
            }

        return driversRegistryKey;
    }

    private static IEnumerable<string> GetOdbcDriverNames(RegistryKey driversRegistryKey)
    {
        if (driversRegistryKey is null) throw new ArgumentNullException("driversRegistryKey");

        RegistryKey? odbcSourcesRegistryKey = null;
        try
        {
            odbcSourcesRegistryKey = driversRegistryKey.OpenSubKey("ODBC Drivers");
            if (odbcSourcesRegistryKey is null) yield break;

            // Only string values whose data equals "Installed" ignoring case count; for a value
            // named "Foo Driver" with data "installed", "Foo Driver" is yielded, while values of
            // other kinds are skipped, which keeps the string cast valid.
            foreach (string valueName in odbcSourcesRegistryKey.GetValueNames())
                if (odbcSourcesRegistryKey.GetValueKind(valueName) == RegistryValueKind.String &&
                    string.Equals((string)odbcSourcesRegistryKey.GetValue(valueName), "Installed",
                        StringComparison.OrdinalIgnoreCase))
                    yield return valueName;
        }
        finally
        {
            if (odbcSourcesRegistryKey is not null)
            {
                odbcSourcesRegistryKey.Close();
                odbcSourcesRegistryKey.Dispose();
            }
        }
    }

    private static OdbcDriverInfo? GetOdbcDriverInfo(RegistryKey driversRegistryKey, string name)
    {
        if (driversRegistryKey is null) throw new ArgumentNullException("driversRegistryKey");
        if (string.IsNullOrEmpty(name)) throw new ArgumentNullException("name");

        RegistryKey? driverRegistryKey = null;
        try
        {
            // The driver name is used as a subkey of the parent key itself, not of "ODBC Drivers".
            driverRegistryKey = driversRegistryKey.OpenSubKey(name);
            if (driverRegistryKey is null) return null;

            FileInfo? driverFileInfo = GetFileInfo(driverRegistryKey);
            if (driverFileInfo is null || !driverFileInfo.Exists) return null;

            // Product and file versions are built from four parts each; product parts 17, 10, 1
            // and 1 give Version 17.10.1.1.
            FileVersionInfo fileVersionInfo = FileVersionInfo.GetVersionInfo(driverFileInfo.FullName);
            var driverVersion = new Version(fileVersionInfo.ProductMajorPart, fileVersionInfo.ProductMinorPart,
                fileVersionInfo.ProductBuildPart, fileVersionInfo.ProductPrivatePart);
            var driverFileVersion = new Version(fileVersionInfo.FileMajorPart, fileVersionInfo.FileMinorPart,
                fileVersionInfo.FileBuildPart, fileVersionInfo.FilePrivatePart);
            return new OdbcDriverInfo(name, driverFileInfo.FullName, driverVersion, driverFileVersion,
                driverFileInfo.LastWriteTime);
        }
        finally
        {
            if (driverRegistryKey is not null)
            {
                driverRegistryKey.Close();
                driverRegistryKey.Dispose();
            }
        }
    }

    private static FileInfo? GetFileInfo(RegistryKey driverRegistryKey)
    {
        if (driverRegistryKey is null) throw new ArgumentNullException("driverRegistryKey");

        // The Driver value name is matched ignoring case; without it no path is known and null is
        // returned.
        if (!driverRegistryKey.GetValueNames().Any(valueName => string.Equals(valueName, "Driver",
                StringComparison.OrdinalIgnoreCase))) return null;

        var driver = (string)driverRegistryKey.GetValue("Driver");
        // A null or empty Driver value also yields null; otherwise the text goes through
        // PathExtensions.ExpandEnvironmentVariables before becoming a FileInfo.
        return string.IsNullOrEmpty(driver) ? null : new FileInfo(PathExtensions.ExpandEnvironmentVariables(driver));
    }
}
