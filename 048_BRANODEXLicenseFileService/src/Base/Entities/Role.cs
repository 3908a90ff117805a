/*
 * Holds the two role names, Admin and User, as string constants.
 */
namespace BRANODEX.LicenseFileService.Base.Entities
{
    public static class Role
    {
        public const string Admin = "Admin";
        public const string User = "User";
    }
}
