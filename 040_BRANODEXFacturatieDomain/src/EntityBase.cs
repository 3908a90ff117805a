namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Base of the invoicing entities: change notification and DataAnnotations validation, as for
    /// the domain entities.
    /// </summary>
    public class EntityBase : BRANODEX.Domain.EntityBase
    {
    }

    /// <summary>
    /// An invoicing entity with an integer primary key.
    /// </summary>
    public interface IEntity : BRANODEX.Domain.Interfaces.IEntity
    {
    }
}

namespace BRANODEX.EF.LooselyCoupled
{
    /// <summary>
    /// An entity with an integer primary key, as the invoicing entities that other models refer to
    /// name it.
    /// </summary>
    public interface IEntity : BRANODEX.Domain.Interfaces.IEntity
    {
    }
}
