using System;

namespace PM_Facturatie.MVVM
{
    /// <summary>
    /// Marks a view-model property whose value is a user preference (for example a grouping)
    /// rather than data of the screen.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property)]
    public sealed class SettingAttribute : Attribute
    {
    }
}
