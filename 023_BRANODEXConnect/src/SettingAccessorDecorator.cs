using BRANODEX.Configuration;
using System;
using System.ComponentModel;
namespace BRANODEX.Connect;

/// <summary>
/// Defines a class that decorates an instance of the <see cref="ISettingAccessor"/> interface, by forwarding all base interface members to it.
/// </summary>
public abstract class SettingAccessorDecorator : ISettingAccessor
{
    /// <summary>
    /// Initializes a new instance of the <see cref="SettingAccessorDecorator"/> class.
    /// </summary>
    /// <param name="settingAccessor">Designated <see cref="ISettingAccessor"/> instance.</param>
    protected SettingAccessorDecorator(ISettingAccessor settingAccessor)
    {
        // A null inner accessor is rejected at construction, so the forwarding members never meet
        // a null.
        SettingAccessor = settingAccessor ?? throw new ArgumentNullException(nameof(settingAccessor));
    }

    /// <summary>
    /// The underlying <see cref="ISettingAccessor"/> instance.
    /// </summary>
    protected ISettingAccessor SettingAccessor { get; }

    #region IPropertyAccessor forwarding members

    /// <inheritdoc/>
    public virtual bool Has(string key) => SettingAccessor.Has(key);

    /// <inheritdoc/>
    public virtual T ValueOf<T>(string key, T defaultValue = default) => SettingAccessor.ValueOf(key, defaultValue);

    /// <inheritdoc/>
    public virtual IPropertyAccessor SetValueOf<T>(string key, T value) => SettingAccessor.SetValueOf(key, value);

    /// <inheritdoc/>
    public virtual IPropertyAccessor Remove(string key) => SettingAccessor.Remove(key);

    #endregion

    #region Saving

    /// <inheritdoc/>
    public event CancelEventHandler Saving;

    /// <summary>
    /// Occurs before settings are saved.
    /// </summary>
    /// <param name="eventArgs">Provides data for the event.</param>
    /// <remarks>This method is also responsible to invoke the <see cref="Saving"/> event handler.</remarks>
    protected virtual void OnSaving(CancelEventArgs eventArgs) => Saving?.Invoke(this, eventArgs);

    /// <inheritdoc/>
    public event EventHandler Saved;

    /// <summary>
    /// Occurs after settings are saved.
    /// </summary>
    /// <remarks>This method is also responsible to invoke the <see cref="Saved"/> event handler.</remarks>
    protected virtual void OnSaved() => Saved?.Invoke(this, EventArgs.Empty);

    /// <inheritdoc/>
    public void Save()
    {
        // Handlers can cancel through e.Cancel; then neither the inner Save nor Saved runs.
        CancelEventArgs e = new CancelEventArgs();
        OnSaving(e);

        // The inner accessor's own Saving event is raised separately by its own Save; this check
        // only covers handlers on the decorator.
        if (e.Cancel)
            return;

        // If the inner Save throws, Saved is not raised.
        SettingAccessor.Save();

        OnSaved();
    }

    #endregion

    #region Deleting

    /// <inheritdoc/>
    public event CancelEventHandler Deleting;

    /// <summary>
    /// Occurs before settings are discarded.
    /// </summary>
    /// <param name="eventArgs">Provides data for the event.</param>
    /// <remarks>This method is also responsible to invoke the <see cref="Deleting"/> event handler.</remarks>
    protected virtual void OnDeleting(CancelEventArgs eventArgs) => Deleting?.Invoke(this, eventArgs);

    /// <inheritdoc/>
    public event EventHandler Deleted;

    /// <summary>
    /// Occurs after settings are discarded.
    /// </summary>
    /// <remarks>This method is also responsible to invoke the <see cref="Deleted"/> event handler.</remarks>
    protected virtual void OnDeleted() => Deleted?.Invoke(this, EventArgs.Empty);

    /// <inheritdoc/>
    public void Delete()
    {
        // Same order as Save: Deleting, stop if cancelled, inner Delete, then Deleted.
        var e = new CancelEventArgs();
        OnDeleting(e);

        if (e.Cancel)
            return;

        // If the inner Delete throws, Deleted is not raised.
        SettingAccessor.Delete();

        OnDeleted();
    }

    #endregion
}
