using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Reflection;

namespace BRANODEX
{
  /// <summary>
  /// The <see cref="ModelValidator{T}"/> class is used as an validator on a specific object to do an (on demand) validation
  /// based in all the available validation attributes (see article: https://msdn.microsoft.com/en-us/library/system.componentmodel.dataannotations.aspx).
  /// </summary>
  /// <typeparam name="T">The type of object to validate.</typeparam>
  public sealed class ModelValidator<T> : ObservableObject
    where T : class, INotifyPropertyChanged
  {
    private readonly T _model;
    private bool _includeMetaDataClass;
    private static readonly HashSet<Type> RegisteredMetadataTypes = new HashSet<Type>();

    /// <summary>
    /// Returns a dictionary with all the validation errors for the currently entered data.
    /// </summary>
    public IDictionary<string, IEnumerable<string>> ValidationErrors { get; } = new Dictionary<string, IEnumerable<string>>(StringComparer.OrdinalIgnoreCase);

    /// <summary>
    /// Creates a new initialized instance of <see cref="ModelValidator{T}"/>.
    /// </summary>
    /// <param name="model">The model which will be the object to validate against.</param>
    /// <exception cref="ArgumentNullException">Thrown when the provided <paramref name="model"/> is <see langword="null"/>.</exception>
    public ModelValidator(T model)
    {
      if (model == null)
      {
        throw new ArgumentNullException(nameof(model));
      }

      _model = model;
    }

    /// <summary>
    /// Returns or sets whether or not the <see cref="Validate(bool)"/> method also includes
    /// validation based on attributes defined on model its meta data class.
    /// </summary>
    public bool IncludeMetaDataClass
    {
      get { return _includeMetaDataClass; }
      // SetProperty comes from ObservableObject and raises the change notification for this
      // property.
      set { SetProperty(ref _includeMetaDataClass, value, nameof(IncludeMetaDataClass)); }
    }

    /// <summary>
    /// Validates the contained model of this instance of <see cref="ModelValidator{T}"/>.
    /// If <paramref name="updateValidationErrors"/> is <see langword="true"/>, the result of the validation
    /// will automatically be updated in the contained <see cref="ValidationErrors"/>.
    /// </summary>
    /// <param name="updateValidationErrors">
    /// <see langword="true"/> to automatically update the result of the validation
    /// in the <see cref="ValidationErrors"/> property; otherwise <see langword="false"/>.
    /// </param>
    /// <returns>
    /// By default: <see langword="true"/> in case the model is valid; otherwise <see langword="false"/>.
    /// </returns>
    public bool Validate(bool updateValidationErrors = true)
    {
      var validationErrors = Validate(_model);
      // OnPropertyChanged fires only when the stored errors actually changed, which avoids
      // needless binding refreshes.
      if (updateValidationErrors && UpdateValidationErrors(ValidationErrors, validationErrors))
      {
        OnPropertyChanged(nameof(ValidationErrors));
      }

      // The result is read from this run's errors, so it is accurate even when the stored errors
      // are not updated.
      return validationErrors.Count == 0;
    }

    /// <summary>
    /// Validates the specified <paramref name="propertyName"/> of the contained model of this instance
    /// of <see cref="ModelValidator{T}"/>. If <paramref name="updateValidationErrors"/> is <see langword="true"/>,
    /// the result of the validation will automatically be updated in the contained <see cref="ValidationErrors"/>.
    /// </summary>
    /// <param name="propertyName">The name of the <paramref name="propertyName"/> to validate.</param>
    /// <param name="updateValidationErrors">
    /// <see langword="true"/> to automatically update the result of the validation
    /// in the <see cref="ValidationErrors"/> property; otherwise <see langword="false"/>.
    /// </param>
    /// <returns>
    /// By default: <see langword="true"/> in case the <paramref name="propertyName"/> is valid; otherwise <see langword="false"/>.
    /// </returns>
    public bool Validate(string propertyName, bool updateValidationErrors = true)
    {
      var validationErrors = ValidateProperty(_model, propertyName).ToArray();
      if (updateValidationErrors && UpdateValidationErrors(ValidationErrors, propertyName, validationErrors))
      {
        OnPropertyChanged(nameof(ValidationErrors));
      }

      // Like the whole-model overload, this one returns the fresh result even when the stored
      // errors are not updated.
      return validationErrors.Length == 0;
    }

    #region Private methods

    /// <summary>
    /// Validates the specified <paramref name="propertyName"/> of the
    /// specified <paramref name="validationObject"/>.
    /// </summary>
    /// <param name="validationObject">The object which property to validate.</param>
    /// <param name="propertyName">The name of the property to validate.</param>
    /// <returns>
    /// An <see cref="IEnumerable{T}"/> of type <see cref="string"/>, containing
    /// all the found validation errors for the property identified by the <paramref name="propertyName"/>.
    /// </returns>
    private IEnumerable<string> ValidateProperty(T validationObject, string propertyName)
    {
      string[] validationErrors = Array.Empty<string>();
      if (validationObject == null)
      {
        return validationErrors;
      }

      // Keep in mind the following article with regards to the meta data class:
      // https://msdn.microsoft.com/en-us/library/system.componentmodel.dataannotations.associatedmetadatatypetypedescriptionprovider(v=vs.110).aspx
      // See declaration of AssociatedMetadataModelValidator in MVC source code for more insights:
      // https://github.com/MSOpenTech/aspnetwebstack/blob/master/src/System.Web.Mvc/DataAnnotationsModelValidator.cs
      var validationObjectType = validationObject.GetType();
      if (IncludeMetaDataClass)
      {
        // The provider must be registered before the attributes are read so that the validator
        // also sees those declared on the metadata class.
        RegisterMetadataClass(validationObjectType);
      }

      // A null propertyName makes GetProperty throw ArgumentNullException; an unknown name yields
      // no errors.
      var property = validationObjectType.GetProperty(propertyName);
      if (property == null)
      {
        return validationErrors;
      }

      if (property.HasValidationAttributes())
      {
        // Returns all the errors for this object, not only the ones directly related to the property
        // which has changed, so lets filter them and just return the right ones.
        var validationResults = validationObject.GetValidationResults(property.Name).ToArray();
        if (validationResults.Length != 0)
        {
          validationErrors = validationResults.Select(validationResult => validationResult.ErrorMessage).ToArray();
        }
      }

      return validationErrors;
    }

    /// <summary>
    /// Performs a deep validation of the specified <paramref name="validationObject"/> on all its
    /// properties for which the property itself and/or the proeprty its type has validation attributes
    /// designed to the object to validate.
    /// </summary>
    /// <param name="validationObject">
    /// The object to perform a deep validation on. All its properties which have configured <see cref="ValidationAttribute"/>s,
    /// whether on the property level or the type level, are validated and the result of the validation is added to the
    /// returned collection.
    /// </param>
    /// <param name="keyPrefix">The key prefix for the validation error. Will be set recursively to give each nested object a unique key.</param>
    /// <returns>A collection containing all the validation errors of type <see cref="string"/>.</returns>
    private IDictionary<string, IEnumerable<string>> Validate(T validationObject, string keyPrefix = null)
    {
      // The keyPrefix parameter is applied to keys but never passed down in a recursive call, so
      // every key is a plain property name.
      var validationErrors = new Dictionary<string, IEnumerable<string>>();
      if (validationObject == null)
      {
        return validationErrors;
      }

      // Keep in mind the following article with regards to the meta data class:
      // https://msdn.microsoft.com/en-us/library/system.componentmodel.dataannotations.associatedmetadatatypetypedescriptionprovider(v=vs.110).aspx
      // See declaration of AssociatedMetadataModelValidator in MVC source code for more insights:
      // https://github.com/MSOpenTech/aspnetwebstack/blob/master/src/System.Web.Mvc/DataAnnotationsModelValidator.cs
      var validationObjectType = validationObject.GetType();
      if (IncludeMetaDataClass)
      {
        RegisterMetadataClass(validationObjectType);
      }

      // Only properties with their own validation attributes are checked; class-level attributes
      // and IValidatableObject results are not gathered here.
      foreach (var property in validationObjectType.GetProperties().Where(property => property.HasValidationAttributes()))
      {
        var key = CreateValidationErrorKey(property, keyPrefix);
        // Returns all the errors for this object, not only the ones directly related to the property
        // which has changed, so lets filter them and just return the right ones.
        var validationMessages = validationObject.GetValidationResults(property.Name).ToArray().Select(validationResult => validationResult.ErrorMessage).ToArray();
        if (validationMessages.Length != 0)
        {
          // Properties without errors get no key, so an empty dictionary means the model is valid.
          validationErrors[key] = validationMessages;
        }
      }

      return validationErrors;
    }

    /// <summary>
    /// Returns whether or not the model is valid.
    /// </summary>
    /// <returns><see langword="true"/> in case the model is valid; otherwise <see langword="false"/>.</returns>
    public bool IsValid()
    {
      return ValidationErrors.Count == 0;
    }

    #region Static methods

    /// <summary>
    /// Registers the meta data class type which was provided by a <see cref="MetadataTypeAttribute"/>
    /// on the provided <paramref name="type"/>.
    /// </summary>
    /// <param name="type">The type to register its meta data class for.</param>
    private static void RegisterMetadataClass(Type type)
    {
      if (type == null)
      {
        throw new ArgumentNullException(nameof(type));
      }

      var metaDataClassType = type.GetMetadataClassType();
      if (metaDataClassType == null)
      {
        return;
      }

      // Meta data class is defined with the metadatatype attribute/data annotation,
      // use the provided meta data class type further on in the validation process.
      lock (RegisteredMetadataTypes)
      {
        if (!RegisteredMetadataTypes.Contains(type))
        {
          TypeDescriptor.AddProviderTransparent(new AssociatedMetadataTypeTypeDescriptionProvider(metaDataClassType), type);
          RegisteredMetadataTypes.Add(type);
        }
      }
    }

    /// <summary>
    /// Creates a validation error key for the validation error stored
    /// in a dictionary. The key will have a prefix in case the keyPrefix is
    /// specified (used for composition).
    /// </summary>
    private static string CreateValidationErrorKey(PropertyInfo property, string keyPrefix = null)
    {
      if (property == null)
      {
        throw new ArgumentNullException(nameof(property));
      }

      return string.IsNullOrEmpty(keyPrefix)
        ? property.Name
        : keyPrefix + "." + property.Name;
    }

    /// <summary>
    /// Updates the provided <paramref name="existingValidationErrors"/> with the newly provided
    /// <paramref name="newValidationErrors"/>.
    /// </summary>
    /// <param name="existingValidationErrors">The existing validation errors to update.</param>
    /// <param name="newValidationErrors">The new validation errors to take into account.</param>
    /// <returns>
    /// <see langword="true"/> in case the <paramref name="existingValidationErrors"/> has been
    /// updated; otherwise <see langword="false"/>.
    /// </returns>
    private static bool UpdateValidationErrors(IDictionary<string, IEnumerable<string>> existingValidationErrors, IDictionary<string, IEnumerable<string>> newValidationErrors)
    {
      if (existingValidationErrors == null)
      {
        throw new ArgumentNullException(nameof(existingValidationErrors));
      }

      if (newValidationErrors == null)
      {
        throw new ArgumentNullException(nameof(newValidationErrors));
      }

      bool hasChanged = false;

      // When there are no new errors, the existing ones are cleared and the method reports a
      // change even if there were none before.
      if (newValidationErrors.Count == 0)
      {
        existingValidationErrors.Clear();

        return true;
      }

      // Keys are copied with ToList because removing entries while iterating the live Keys
      // collection would throw.
      foreach (var existingValidationError in existingValidationErrors.Keys.ToList())
      {
        if (!newValidationErrors.ContainsKey(existingValidationError))
        {
          existingValidationErrors.Remove(existingValidationError);
          hasChanged = true;
        }
      }

      foreach (var newValidationError in newValidationErrors.Keys)
      {
        hasChanged |= UpdateValidationErrors(existingValidationErrors, newValidationError, newValidationErrors[newValidationError]);
      }

      return hasChanged;
    }

    /// <summary>
    /// Updates the <paramref name="existingValidationErrors"/> with the newly provided
    /// <paramref name="errorMessages"/> for the property identifier by <paramref name="propertyName"/>.
    /// </summary>
    /// <param name="existingValidationErrors">The existing validation errors to update.</param>
    /// <param name="propertyName">The name of the property for which to update the validation results.</param>
    /// <param name="errorMessages">The new validation errors.</param>
    /// <returns>
    /// <see langword="true"/> in case the <paramref name="existingValidationErrors"/> has been
    /// updated; otherwise <see langword="false"/>.
    /// </returns>
    private static bool UpdateValidationErrors(IDictionary<string, IEnumerable<string>> existingValidationErrors, string propertyName, IEnumerable<string> errorMessages)
    {
      if (existingValidationErrors == null)
      {
        throw new ArgumentNullException(nameof(existingValidationErrors));
      }

      if (string.IsNullOrEmpty(propertyName))
      {
        throw new ArgumentNullException(nameof(propertyName));
      }

      if (errorMessages == null)
      {
        throw new ArgumentNullException(nameof(errorMessages));
      }

      bool existingValidationErrorsHasChanged = false;
      List<string> newErrorMessages = errorMessages.ToList();

      if (newErrorMessages.Count == 0 && existingValidationErrors.ContainsKey(propertyName))
      {
        // Remove existing validation error as the validation error for the specific
        // property has been resolved by providing correct data.
        existingValidationErrors.Remove(propertyName);
        existingValidationErrorsHasChanged = true;
      }
      else if (newErrorMessages.Count > 0)
      {
        if (!existingValidationErrors.ContainsKey(propertyName))
        {
          // New validation error, just add them to the list.
          existingValidationErrors.Add(propertyName, newErrorMessages);
          existingValidationErrorsHasChanged = true;
        }
        else
        {
          // Existing validation error (property), new validation error for this property
          List<string> existingErrorMessages = existingValidationErrors[propertyName].ToList();

          // Messages are compared as sets ignoring order, so a reordered list is not a change;
          // duplicate counts are ignored as well.
          if (existingErrorMessages.Any(existingErrorMessage => !newErrorMessages.Contains(existingErrorMessage)) ||
              newErrorMessages.Any(newErrorMessage => !existingErrorMessages.Contains(newErrorMessage)))
          {
            existingValidationErrors[propertyName] = newErrorMessages;
            existingValidationErrorsHasChanged = true;
          }
        }
      }

      return existingValidationErrorsHasChanged;
    }

    #endregion
    #endregion
  }
}
