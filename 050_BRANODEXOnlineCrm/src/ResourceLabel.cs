/*
 * Links one label to one resource, which is identified by its id and an integer resource type.
 */
namespace BRANODEX.Online.Crm
{
    using System;

    public class ResourceLabel : IResourceLabel
    {
        #region Properties

        public Guid Id { get; set; }

        public Guid ResourceId { get; set; }

        public int ResourceType { get; set; }

        public Guid LabelId { get; set; }

        public DateTimeOffset Created { get; set; }
        
        #endregion
    }
}
