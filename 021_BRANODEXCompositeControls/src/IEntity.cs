/*
 * Contract for objects exposing a read-only identifier of the generic type TIdentity.
 */
namespace BRANODEX.CompositeControls
{
    public interface IEntity<TIdentity>
    {
        TIdentity Id { get; }
    }
}
