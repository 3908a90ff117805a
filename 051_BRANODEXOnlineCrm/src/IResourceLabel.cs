/*
 * Declares a settable record pairing a label id with a resource id, integer resource type and
 * creation time.
 */
using System;

namespace BRANODEX.Online.Crm
{

    ///////////////////////////////////////////////////////////
    public interface IResourceLabel
    {
        Guid Id { get; set; }

        Guid ResourceId { get; set; }

        int ResourceType { get; set; }

        Guid LabelId { get; set; }

        DateTimeOffset Created { get; set; }

    } // public interface IResourceLabel
}
