/*
 * Declares a settable title record shaped like ITitlesAfter: id, name, description, disabled flag,
 * integer order number, created and modified timestamps.
 */
using System;

namespace BRANODEX.Online.Crm
{

    ///////////////////////////////////////////////////////////
    public interface ITitlesBefore
    {

        Guid Id { get; set; }

        string Name { get; set; }

        string Description { get; set; }

        bool Disabled { get; set; }

        int OrderNo { get; set; }

        DateTimeOffset Created { get; set; }

        DateTimeOffset Modified { get; set; }

    } // public interface ITitlesBefore
}
