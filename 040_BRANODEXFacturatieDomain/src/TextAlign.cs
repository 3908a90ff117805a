/*
 * Horizontal text alignment; Left, at 0, is the default.
 */
namespace BRANODEX.Facturatie.Domain
{
    public enum TextAlign
    {
        Left = 0,
        Center = 1,
        Right = 2
    }
}
