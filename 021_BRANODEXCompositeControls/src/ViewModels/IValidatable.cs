/*
 * Exposes a read-only IsValid flag for objects that report their validity.
 */
namespace BRANODEX.CompositeControls.ViewModels
{
    public interface IValidatable
    {
        bool IsValid { get; }
    }
}
