using BRANODEX.Configuration;
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
namespace BRANODEX.Connect;

/// <summary>
/// Makes sure one token manager process runs in the current Windows session.
/// </summary>
public static class TokenManager
{
    /// <summary>
    /// Starts nothing when a process named "BRANODEX-TokenManager" already runs in this session.
    /// </summary>
    public static void EnsureRunning()
    {
        // deze routine doet verder niks: hij is alleen bedoeld om er voor te zorgen dat tokenManager loopt.

        if (IsRunning())
        {
            return;
        }
        string path = GetPath();

        // A missing executable throws FileNotFoundException instead of failing inside
        // Process.Start.
        if (!File.Exists(path))
        {
            throw new FileNotFoundException("Kan de Token Manager niet vinden", path);
        }

        Process.Start(path);
    }

    private static string GetPath()
    {
        return Path.Combine(ConfigService.Current.ProgPath, "BRANODEX-TokenManager.exe");
    }

    private static bool IsRunning()
    {
        // Limiting the check to this session lets each logged-on user get their own token manager.
        int sessionId = Process.GetCurrentProcess().SessionId;
        return Process
            .GetProcesses()
            .Any(p =>
                p.SessionId == sessionId
                &&  p.ProcessName.Equals("BRANODEX-TokenManager"));
    }
}
