/*
 * Declares a settable salutation record: its own id, a name, a description and a creation
 * timestamp.
 */
using System;

namespace BRANODEX.Online.Crm
{

    ///////////////////////////////////////////////////////////
    public interface ISalutation
    {

        Guid Id { get; set; }

        string Name { get; set; }

        string Description { get; set; }

        DateTimeOffset Created { get; set; }

    } // public interface ISalutation
}
