/*
 * Contract for expandable objects: a settable IsExpanded flag with a cancellable Expanding event,
 * using CancelEventHandler, and a plain Expanded event.
 */
using System;
using System.ComponentModel;

namespace BRANODEX.CompositeControls.ViewModels
{
    public interface IExpandable
    {
        event CancelEventHandler Expanding;
        event EventHandler Expanded;

        bool IsExpanded { get; set; }
    }
}
