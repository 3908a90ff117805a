/*
 * Status codes for comparing module and database versions; OK is zero.
 */
namespace BRANODEX.Services
{
    public enum ModuleVersionStatus
    {
        OK = 0,
        DatabaseUpdateRequired = 1,
        ModuleUpdateRequired = 2,
        ModuleUpdateAvailable = 3
    }
}
