/*
 * Exposes read-only Created and Modified timestamps as DateTimeOffset values, which keep their UTC
 * offset.
 */
using System;

namespace BRANODEX.CompositeControls
{
    public interface ITrackable
    {
        DateTimeOffset Created { get; }
        DateTimeOffset Modified { get; }
    }
}
