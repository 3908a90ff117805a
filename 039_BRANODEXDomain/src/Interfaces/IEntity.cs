namespace BRANODEX.Domain.Interfaces
{
    /// <summary>
    /// An entity with an integer primary key; an ID of 0 means it is not saved yet.
    /// </summary>
    public interface IEntity
    {
        int ID { get; set; }
    }
}
