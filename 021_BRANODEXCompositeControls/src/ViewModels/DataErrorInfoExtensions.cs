/*
 * Runs the DataAnnotations validators declared on a single property of an IDataErrorInfo object
 * and reduces the outcome to one message or an empty string. ValidateProperty finds the property
 * by reflection, builds a ValidationContext that names it, and asks Validator for the result.
 * IsPropertyValid wraps that result as a boolean.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Reflection;

namespace BRANODEX.CompositeControls.ViewModels
{
    public static class DataErrorInfoExtensions
    {
        public static string ValidateProperty(this IDataErrorInfo instance, string propertyName, string displayName = null)
        {
            if (instance == null)
            {
                throw new ArgumentNullException("instance");
            }

            if (string.IsNullOrEmpty(propertyName))
            {
                throw new ArgumentNullException("propertyName");
            }

            PropertyInfo property = instance.GetType().GetProperty(propertyName);
            // A name that matches no public property returns an empty string, the same result as a
            // valid value.
            if (property == null)
            {
                return string.Empty;
            }

            ValidationContext validationContext = new ValidationContext(instance, null, null)
            {
                MemberName = property.Name
            };

            // The display name is chosen in this order: the explicit argument, then a
            // DisplayNameAttribute on the property (inherited ones included), else the context's
            // default. Validators use it when they format their messages.
            if (!string.IsNullOrEmpty(displayName))
            {
                validationContext.DisplayName = displayName;
            }
            else if (property.GetCustomAttributes(typeof(DisplayNameAttribute), true).Any())
            {
                validationContext.DisplayName = ((DisplayNameAttribute)property.GetCustomAttributes(typeof(DisplayNameAttribute), true).FirstOrDefault())?.DisplayName;
            }

            List<ValidationResult> validationResults = new List<ValidationResult>();
            // Only the attributes on this one property are checked, not the whole object. If
            // several attributes fail, only the first message is returned.
            if (Validator.TryValidateProperty(property.GetValue(instance, null), validationContext, validationResults))
            {
                return string.Empty;
            }
            else
            {
                return validationResults.First().ErrorMessage;
            }
        }

        public static bool IsPropertyValid(this IDataErrorInfo instance, string propertyName, string displayName = null)
        {
            if (instance == null)
            {
                throw new ArgumentNullException("instance");
            }

            if (string.IsNullOrEmpty(propertyName))
            {
                throw new ArgumentNullException("propertyName");
            }

            // Because ValidateProperty returns an empty string both for valid values and for
            // unknown names, both count as valid here.
            string error = ValidateProperty(instance, propertyName, displayName);
            return string.IsNullOrEmpty(error);
        }
    }
}
