namespace BRANODEX.Configuration
{
    /// <summary>
    /// Access to a property of configuartion
    /// </summary>
    public interface IPropertyAccessor
    {
        /// <summary>
        /// Key lookup is case-sensitive, because the dictionary is built with the default comparer.
        /// </summary>
        bool Has(string key);
        T ValueOf<T>(string key, T defaultValue = default(T));
        /// <summary>
        /// Returns the accessor so that calls can be chained.
        /// </summary>
        IPropertyAccessor SetValueOf<T>(string key, T value);
        IPropertyAccessor Remove(string key);
    }
}
