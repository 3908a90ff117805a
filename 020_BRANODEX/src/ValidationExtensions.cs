using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Linq;

namespace BRANODEX
{
  /// <summary>
  /// Contains a number of extension methods simplifying working with the <see cref="ModelValidator{T}"/> class.
  /// </summary>
  internal static class ValidationExtensions
  {
    /// <summary>
    /// Returns all <see cref="ValidationResult"/> for all the properties which are part of the provided
    /// <paramref name="validationObject"/>.
    /// </summary>
    /// <typeparam name="T">The type of object to return the <see cref="ValidationResult"/>s for.</typeparam>
    /// <param name="validationObject">The object to return the <see cref="ValidationResult"/> for.</param>
    /// <returns>
    /// The <see cref="ValidationResult"/>s for the object hold by the provided <paramref name="validationObject"/>.
    /// </returns>
    public static IEnumerable<ValidationResult> GetValidationResults<T>(this T validationObject)
      where T : class
    {
      if (validationObject == null)
      {
        throw new System.ArgumentNullException(nameof(validationObject));
      }

      var validationResults = new List<ValidationResult>();
      var validationContext = new ValidationContext(validationObject);
      // The last argument set to true makes every validation attribute run, not only Required; the
      // return value is ignored because the result list already tells the outcome.
      Validator.TryValidateObject(validationObject, validationContext, validationResults, true);

      return validationResults;
    }

    /// <summary>
    /// Returns all <see cref="ValidationResult"/>s for the property hold by the <paramref name="validationObject"/>,
    /// identified by the <paramref name="propertyName"/>.
    /// </summary>
    /// <typeparam name="T">The type of object to return the <see cref="ValidationResult"/>s for.</typeparam>
    /// <param name="validationObject">The object to return the <see cref="ValidationResult"/> for.</param>
    /// <param name="propertyName">The name of the property to return the <see cref="ValidationResult"/>s for.</param>
    /// <returns>
    /// The <see cref="ValidationResult"/>s for the property hold by the <paramref name="validationObject"/>,
    /// identified by the <paramref name="propertyName"/>.
    /// </returns>
    public static IEnumerable<ValidationResult> GetValidationResults<T>(this T validationObject, string propertyName)
      where T : class
    {
      if (validationObject == null)
      {
        throw new System.ArgumentNullException(nameof(validationObject));
      }

      var validationResults = new List<ValidationResult>();
      // An empty name or a property that does not exist produces no errors rather than an
      // exception.
      if (string.IsNullOrEmpty(propertyName))
      {
        return validationResults;
      }

      var property = validationObject.GetType().GetProperty(propertyName);
      if (property == null)
      {
        return validationResults;
      }

      // Without MemberName the property-level attributes cannot be resolved, and
      // TryValidateProperty throws.
      var validationPropertyContext = new ValidationContext(validationObject) { MemberName = propertyName };
      Validator.TryValidateProperty(
        property.GetValue(validationObject, null),
        validationPropertyContext,
        validationResults);

      return validationResults;
    }

    /// <summary>
    /// Returns a value indicating whether or not the provided <paramref name="validationObject"/> is valid.
    /// </summary>
    /// <typeparam name="T">The type of object to return the <see cref="ValidationResult"/>s for.</typeparam>
    /// <param name="validationObject">The object to return the <see cref="ValidationResult"/> for.</param>
    /// <returns>
    /// The <see langword="true"/> if the <paramref name="validationObject"/> is valid; otherwise <see langword="false"/>.
    /// </returns>
    public static bool IsValid<T>(this T validationObject)
      where T : class
    {
      if (validationObject == null)
      {
        throw new System.ArgumentNullException(nameof(validationObject));
      }

      // ToArray forces the validation to run once before Any is checked.
      return !validationObject.GetValidationResults().ToArray().Any();
    }

    /// <summary>
    /// Returns a value indicating whether or not the property identified by <paramref name="propertyName"/>
    /// is valid.
    /// </summary>
    /// <typeparam name="T">The type of object to return the <see cref="ValidationResult"/>s for.</typeparam>
    /// <param name="validationObject">The object to return the <see cref="ValidationResult"/> for.</param>
    /// <param name="propertyName">The name of the property to return the <see cref="ValidationResult"/>s for.</param>
    /// <returns>
    /// The <see langword="true"/> if the property identified by <paramref name="propertyName"/>
    /// is valid; otherwise <see langword="false"/>.
    /// </returns>
    public static bool IsValid<T>(this T validationObject, string propertyName)
      where T : class
    {
      if (validationObject == null)
      {
        throw new System.ArgumentNullException(nameof(validationObject));
      }

      if (string.IsNullOrEmpty(propertyName))
      {
        // An empty property name counts as valid, which matches GetValidationResults returning no
        // results for it.
        return true;
      }

      return !validationObject.GetValidationResults(propertyName).ToArray().Any();
    }
  }
}
