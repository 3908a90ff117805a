namespace BRANODEX.ModelRegistratie
{
    /// <summary>
    /// Base of the registration entities: change notification and DataAnnotations validation, as
    /// for the domain entities.
    /// </summary>
    public class EntityBase : BRANODEX.Domain.EntityBase
    {
    }

    /// <summary>
    /// A registration entity with an integer primary key.
    /// </summary>
    public interface IEntity : BRANODEX.Domain.Interfaces.IEntity
    {
    }
}
