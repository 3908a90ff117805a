/*
 * Vertical text alignment; Top, at 0, is the default.
 */
namespace BRANODEX.Facturatie.Domain
{
    public enum VerticalAlign
    {
        Top = 0,
        Middle = 1,
        Bottom = 2
    }
}
