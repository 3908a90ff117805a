/*
 * Pairs an entity with an error message; the constructor sets both, and both stay writable.
 */
using BRANODEX.Domain;

namespace BRANODEX.Domain
{
    public class EntityError
    {
        public EntityBase Entity { get; set; }
        public string Error { get; set; }

        public EntityError(EntityBase entity, string error)
        {
            Entity = entity;
            Error = error;
        }
    }
}
