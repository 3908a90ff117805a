using System;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain.DataAnnotations
{
    /// <summary>
    /// Makes the decorated member required only while another property of the same object
    /// compares to the given value, e.g. a name that is needed only for the kind "Tekst".
    /// </summary>
    [AttributeUsage(AttributeTargets.Field | AttributeTargets.Property, AllowMultiple = false)]
    public class RequiredIfAttribute : ValidationAttribute
    {
        public string OtherPropertyName { get; }
        public Comparison Comparison { get; }
        public object TargetValue { get; }

        public RequiredIfAttribute(string otherPropertyName, Comparison comparison, object targetValue)
        {
            OtherPropertyName = otherPropertyName ?? throw new ArgumentNullException(nameof(otherPropertyName));
            Comparison = comparison;
            TargetValue = targetValue;
            ErrorMessageResourceType = typeof(ValidationMessages);
            ErrorMessageResourceName = nameof(ValidationMessages.Required);
        }

        protected override ValidationResult IsValid(object value, ValidationContext validationContext)
        {
            var otherProperty = validationContext.ObjectType.GetProperty(OtherPropertyName);
            if (otherProperty == null)
                return new ValidationResult(string.Format("Unknown property: {0}.", OtherPropertyName));

            var otherValue = otherProperty.GetValue(validationContext.ObjectInstance, null);
            bool isEqual = Equals(otherValue, TargetValue);
            bool isRequired = Comparison == Comparison.IsEqualTo ? isEqual : !isEqual;

            if (!isRequired || (value != null && !(value is string text && string.IsNullOrWhiteSpace(text))))
                return ValidationResult.Success;

            return new ValidationResult(FormatErrorMessage(validationContext.DisplayName),
                validationContext.MemberName == null ? null : new[] { validationContext.MemberName });
        }
    }
}
