/*
 * Builds a per-user pipe name by appending a slash and the current Windows user's SID to the base
 * name.
 */
using System.Security.Principal;

namespace BRANODEX.IO.Pipes;

public class NamedPipeNameProvider : INamedPipeNameProvider
{
    public string GetUserPipeName(string name)
    {
        var userSid = WindowsIdentity.GetCurrent().User?.Value;

        return $"{name}/{userSid}";
    }
}
