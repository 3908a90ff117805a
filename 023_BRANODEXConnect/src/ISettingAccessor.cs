using BRANODEX.Configuration;
using System;
using System.ComponentModel;
namespace BRANODEX.Connect;

/// <summary>
/// Define an object that allows key-value-pair-based access to settings.
/// </summary>
/// <remarks>Copied from the BRANODEX.App Shell. Future refactoring may remove the need for this object: implementations of this object are supposed to persist the settings in a persistent datastore, allowing usage of the persistent datastore instead</remarks>
public interface ISettingAccessor : IPropertyAccessor
{
    /// <summary>
    /// Occur before configuration is saved.
    /// </summary>
    /// <remarks>
    /// Can use it to serialize temporary data to properties before they are persisted.
    /// </remarks>
    event CancelEventHandler Saving;

    /// <summary>
    /// Occur after configuration is saved.
    /// </summary>
    event EventHandler Saved;

    /// <summary>
    /// Saves this instance.
    /// </summary>
    void Save();

    /// <summary>
    /// Occur before configuration is deleted.
    /// </summary>
    event CancelEventHandler Deleting;

    /// <summary>
    /// Occur after configuration is deleted.
    /// </summary>
    event EventHandler Deleted;

    /// <summary>
    /// Deletes this instance, including all its settings.
    /// </summary>
    void Delete();
}
