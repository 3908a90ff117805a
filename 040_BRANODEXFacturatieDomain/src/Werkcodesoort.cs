/*
 * Direct or indirect work code kind; Direct, at 0, is the default.
 */
namespace BRANODEX.Facturatie.Domain
{
    public enum Werkcodesoort
    {
        Direct = 0,
        Indirect = 1
    }
}
