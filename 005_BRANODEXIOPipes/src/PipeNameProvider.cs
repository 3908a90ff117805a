/*
 * Static form of the per-user pipe name: the base name, a slash, then the current user's SID.
 */
using System.Security.Principal;

namespace BRANODEX.IO.Pipes;

public static class PipeNameProvider
{
    public static string GetUserPipeName(string name)
    {
        var userSid = WindowsIdentity.GetCurrent().User?.Value;

        return $"{name}/{userSid}";
    }
}
