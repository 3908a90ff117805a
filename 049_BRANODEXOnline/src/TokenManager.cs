/*
 * Starts the token manager executable from the program folder unless a process with that name
 * already runs in the current session; a missing executable raises FileNotFoundException.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using BRANODEX.Configuration;

namespace BRANODEX.Online
{
   internal static class TokenManager
   {
      public static void EnsureRunning()
      {
         if (IsRunning()) return;
         var path = GetPath();
         if (!File.Exists(path)) throw new FileNotFoundException("Kan de Token Manager niet vinden", path);
         Process.Start(path);
      }

      private static string GetPath()
      {
         return Path.Combine(ConfigService.Current.ProgPath, "BRANODEX-TokenManager.exe");
      }

      private static bool IsRunning()
      {
         var sessionId = Process.GetCurrentProcess().SessionId;
         // Only processes in the caller's session count, so an instance running under another
         // logged-on user does not stop a start here.
         return Process.GetProcesses().Any(p => p.SessionId==sessionId && p.ProcessName.Equals("BRANODEX-TokenManager"));
      }
   }
}
