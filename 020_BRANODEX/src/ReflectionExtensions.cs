using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Reflection;

namespace BRANODEX
{
  /// <summary>
  /// Contains a number of extension methods simplifying working with the reflection API.
  /// </summary>
  public static class ReflectionExtensions
  {
    /// <summary>
    /// Returns the metadata attribute <typeparamref name="T"/> configured on the provided
    /// <paramref name="member"/>, or <see langword="null"/> in case it hasn't been configured.
    /// </summary>
    /// <typeparam name="T">
    /// The type of <see cref="Attribute"/> that should be returned from the <paramref name="member"/>.
    /// </typeparam>
    /// <param name="member">
    /// The <see cref="MemberInfo"/> from which to return the configured metadata attribute.
    /// </param>
    /// <param name="inherit">Whether or not to inhert the metadata attribute from the base class.</param>
    /// <returns>
    /// The metadata attribute <typeparamref name="T"/> configured on the provided <paramref name="member"/>.
    /// If the metadata attribute hasn't been configured, <see langword="null"/> will be returned instead.
    /// </returns>
    public static T GetAttribute<T>(this MemberInfo member, bool inherit = true)
      where T : Attribute
    {
      if (member == null)
      {
        throw new ArgumentNullException(nameof(member));
      }

      // When several attributes of type T are applied, only the first one returned by reflection
      // is used.
      return member.GetCustomAttributes(typeof(T), inherit).FirstOrDefault() as T;
    }

    /// <summary>
    /// Returns the metadata attributes <typeparamref name="T"/> configured on the provided
    /// <paramref name="member"/>, or an empty <see cref="IEnumerable{T}"/> in case no metadata
    /// attributes of the requested type has been configured.
    /// </summary>
    /// <typeparam name="T">
    /// The type of <see cref="Attribute"/> that should be returned from the <paramref name="member"/>.
    /// </typeparam>
    /// <param name="member">
    /// The <see cref="MemberInfo"/> from which to return the configured metadata attributes.
    /// </param>
    /// <param name="inherit">Whether or not to inhert the metadata attribute from the base class.</param>
    /// <returns>
    /// The metadata attributes <typeparamref name="T"/> configured on the provided
    /// <paramref name="member"/>, or an empty <see cref="IEnumerable{T}"/> in case no metadata
    /// attributes of the requested type has been configured.
    /// </returns>
    public static IEnumerable<T> GetAttributes<T>(this MemberInfo member, bool inherit = true)
      where T : Attribute
    {
      if (member == null)
      {
        throw new ArgumentNullException(nameof(member));
      }

      // GetCustomAttributes(Type, bool) returns an array whose element type is the requested
      // attribute type, so the cast to IEnumerable<T> succeeds through array covariance.
      var attributes = member.GetCustomAttributes(typeof(T), inherit) as IEnumerable<T>;
      if (attributes != null)
      {
        foreach (var attribute in attributes)
        {
          // This is an iterator, so the null check above runs only on first enumeration, not at
          // call time.
          yield return attribute;
        }
      }
    }

    /// <summary>
    /// Returns the display name configured on the provided <paramref name="member"/> by a
    /// <see cref="DisplayAttribute"/> or a <see cref="DisplayNameAttribute"/>.
    /// </summary>
    /// <param name="member">
    /// The <see cref="MemberInfo"/> to inspect.
    /// </param>
    /// <returns>
    /// The name from the configured <see cref="DisplayAttribute"/>, otherwise the display name from the
    /// configured <see cref="DisplayNameAttribute"/>; <see langword="null"/> if neither has been configured.
    /// </returns>
    public static string GetDisplayName(this MemberInfo member)
    {
      if (member == null)
      {
        throw new ArgumentNullException(nameof(member));
      }

      // DisplayAttribute takes precedence over DisplayNameAttribute when both are present.
      var displayAttribute = member.GetAttribute<DisplayAttribute>();
      if (displayAttribute != null)
      {
        // GetName can return null when the DisplayAttribute sets no Name, and the method then does
        // not fall back to DisplayNameAttribute.
        return displayAttribute.GetName();
      }

      return member.GetAttribute<DisplayNameAttribute>()?.DisplayName;
    }

    /// <summary>
    /// Returns a value indicating whether or not the provided
    /// <paramref name="property"/> has any <see cref="ValidationAttribute"/>s configured.
    /// </summary>
    /// <param name="property">
    /// The <see cref="PropertyInfo"/> to inspect.
    /// </param>
    /// <returns>
    /// <see langword="true"/> in case the <paramref name="property"/> has a configured
    /// <see cref="ValidationAttribute"/>; otherwise <see langword="false"/>.
    /// </returns>
    public static bool HasValidationAttributes(this PropertyInfo property)
    {
      if (property == null)
      {
        throw new ArgumentNullException(nameof(property));
      }

      // Inherited attributes are included, and any subclass of ValidationAttribute counts.
      return property.GetCustomAttributes(typeof(ValidationAttribute), true).Any();
    }

    /// <summary>
    /// Returns a value indicating whether or not the index of the provided <paramref name="property"/>
    /// is extended with any <see cref="ParameterInfo"/> properties.
    /// </summary>
    /// <param name="property">The <see cref="PropertyInfo"/> to inspect.</param>
    /// <returns>
    /// <see langword="true"/> if the provided <paramref name="property"/> has configured <see cref="ParameterInfo"/> as its index; otherwise <see langword="false"/>.
    /// </returns>
    public static bool HasIndexParameters(this PropertyInfo property)
    {
      if (property == null)
      {
        throw new ArgumentNullException(nameof(property));
      }

      // True only for indexers, which cannot be read without arguments.
      return property.GetIndexParameters().Any();
    }

    /// <summary>
    /// Returns a value indicating whether or not the provided <paramref name="property"/> is an
    /// implementation of <see cref="IEnumerable"/>.
    /// </summary>
    /// <param name="property">The <see cref="PropertyInfo"/> to inspect.</param>
    /// <returns>
    /// <see langword="true"/> if the type of <paramref name="property"/> is assigneable
    /// from <see cref="IEnumerable"/>; otherwise <see langword="false"/>.
    /// </returns>
    public static bool IsEnumerable(this PropertyInfo property)
    {
      if (property == null)
      {
        throw new ArgumentNullException(nameof(property));
      }

      // Because string implements IEnumerable, string properties also return true.
      return typeof(IEnumerable).IsAssignableFrom(property.PropertyType);
    }

    /// <summary>
    /// Returns a value indicating whether or not the provided
    /// <paramref name="propertyName"/> is a registered property on
    /// the provided <paramref name="type"/>.
    /// </summary>
    /// <param name="type">
    /// The <see cref="Type"/> to inspect.
    /// </param>
    /// <param name="propertyName">
    /// The name of the property to validate against.
    /// </param>
    /// <returns>
    /// <see langword="true"/> in case the <paramref name="propertyName"/>
    /// is a registered property on the provided <paramref name="type"/>;
    /// otherwise <see langword="false"/>.
    /// </returns>
    public static bool HasProperty(this Type type, string propertyName)
    {
      if (type == null)
      {
        throw new ArgumentNullException(nameof(type));
      }

      if (string.IsNullOrEmpty(propertyName))
      {
        throw new ArgumentNullException(nameof(propertyName));
      }

      // GetProperty throws AmbiguousMatchException when more than one property has this name, for
      // example through hiding with new.
      return type.GetProperty(propertyName) != null;
    }

    /// <summary>
    /// Returns the type of the meta data class associated with the provided
    /// <paramref name="type"/>, or <see langword="null"/> in case no meta data
    /// class has been associated with the <paramref name="type"/>.
    /// </summary>
    /// <param name="type">
    /// The <see cref="Type"/> from where to return the type of the associated
    /// meta data class.
    /// </param>
    /// <returns>
    /// The type of meta data class associated with the provided <paramref name="type"/>, or
    /// <see langword="null"/> in case no meta data class has been associated with
    /// the <paramref name="type"/>.
    /// </returns>
    public static Type GetMetadataClassType(this Type type)
    {
      if (type == null)
      {
        throw new ArgumentNullException(nameof(type));
      }

      var attribute = type.GetAttribute<MetadataTypeAttribute>();

      // Returns null both when the type has no MetadataTypeAttribute and when that attribute has
      // no class type.
      return attribute?.MetadataClassType;
    }
  }
}
