namespace BRANODEX.Configuration
{
    /// <summary>
    /// Access to configuration
    /// </summary>
    public interface ISettingAccessor : IPropertyAccessor
    {
        /// <summary>
        /// True when the backing file has the read-only attribute; writes then throw
        /// UnauthorizedAccessException.
        /// </summary>
        bool IsReadOnly { get; }
    }
}
