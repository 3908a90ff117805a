/*
 * Exposes a settable IsVisible flag for objects whose visibility can change.
 */
namespace BRANODEX.CompositeControls.ViewModels
{
    public interface IVisible
    {
        bool IsVisible { get; set; }
    }
}
