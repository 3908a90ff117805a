/*
 * Holds server settings. By default the server runs 50 instances and uses a pipe security
 * descriptor whose single allow rule names the current Windows user's SID.
 */
using System.IO.Pipes;
using System.Security.AccessControl;
using System.Security.Principal;

namespace BRANODEX.IO.Pipes;

public class NamedPipeServerOptions
{
    public string? PipeName { get; set; }

    public int NumberOfInstances { get; set; } = 50;

    public PipeSecurity PipeSecurity { get; set; } = GetCurrentUserPipeSecurity();

    private static PipeSecurity GetCurrentUserPipeSecurity()
    {
        var pipeSecurity = new PipeSecurity();
        // The rule allows reading and writing data and attributes, creating further server
        // instances and reading permissions, but not changing permissions or taking ownership.
        var accessRule = new PipeAccessRule(
            WindowsIdentity.GetCurrent().User!,
            PipeAccessRights.ReadData
            | PipeAccessRights.WriteData
            | PipeAccessRights.ReadAttributes
            | PipeAccessRights.WriteAttributes
            | PipeAccessRights.ReadExtendedAttributes
            | PipeAccessRights.WriteExtendedAttributes
            | PipeAccessRights.CreateNewInstance
            | PipeAccessRights.ReadPermissions,
            AccessControlType.Allow);

        pipeSecurity.AddAccessRule(accessRule);

        return pipeSecurity;
    }
}
