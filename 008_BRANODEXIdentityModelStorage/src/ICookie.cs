/*
 * Describes a cookie tied to an authority, with name, value, path and flags, SameSite taking a
 * SameSiteKind.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public interface ICookie
    {
        string Authority { get; set; }
        string Name { get; set; }
        string Value { get; set; }
        string Path { get; set; }
        bool IsHttpOnly { get; set; }
        SameSiteKind SameSite { get; set; }
        bool IsSecure { get; set; }
        bool IsSession { get; set; }
    }
}
