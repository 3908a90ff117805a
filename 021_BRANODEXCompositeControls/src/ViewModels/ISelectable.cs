/*
 * Contract for selectable objects: a settable IsSelected flag with a cancellable Selecting event,
 * using CancelEventHandler, and a plain Selected event.
 */
using System;
using System.ComponentModel;

namespace BRANODEX.CompositeControls.ViewModels
{
    public interface ISelectable
    {
        event CancelEventHandler Selecting;
        event EventHandler Selected;

        bool IsSelected { get; set; }
    }
}
