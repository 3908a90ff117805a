/*
 * Validates one property against another property of the same object, by equality or by ordering,
 * reading the other property through reflection each time validation runs. IsValid looks up the
 * named property, checks that the two types match, reads the other value and applies the chosen
 * Comparison; on failure it calls FormatErrorMessage, which fills the localized message text. The
 * two methods share the otherDisplayName field: IsValid stores the other property's display name
 * there before comparing, so FormatErrorMessage only has that name after an IsValid call has
 * reached that step.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.Reflection;
using BRANODEX.Facturatie.Domain.Resources;

namespace BRANODEX.Facturatie.Domain.DataAnnotations
{

    [AttributeUsage(AttributeTargets.Field | AttributeTargets.Property | AttributeTargets.Parameter, AllowMultiple = false)]
    public class CompareAttribute : ValidationAttribute
    {
        /// <summary>
        /// Name looked up on the validated object's runtime type at each validation; it stays fixed
        /// after construction.
        /// </summary>
        private string otherPropertyName;
        /// <summary>
        /// Filled by IsValid just before the values are compared, and read by FormatErrorMessage as
        /// placeholder {2}; it is null until the first validation reaches that step.
        /// </summary>
        private string otherDisplayName;

        private Comparison comparison;

        public CompareAttribute(string otherPropertyName, Comparison comparison)
        {
            // Rejecting a null name here means the reflection lookup in IsValid never receives
            // null.
            if (otherPropertyName == null)
            {
                throw new ArgumentNullException("otherPropertyName");
            }

            this.otherPropertyName = otherPropertyName;
            this.comparison = comparison;
            // The static resource text is copied into ErrorMessage, and FormatErrorMessage formats
            // it with the property name, the comparison wording and the other display name.
            ErrorMessage = ErrorMessageText;
        }

        protected override ValidationResult IsValid(object value, ValidationContext validationContext)
        {
            // A null value passes; returning null from IsValid is the same as
            // ValidationResult.Success.
            if (value == null)
            {
                return null;
            }

            PropertyInfo otherProperty = validationContext.ObjectType.GetProperty(otherPropertyName);

            if (otherProperty == null)
            {
                return new ValidationResult(string.Format("Unknown property: {0}.", otherPropertyName));
            }

            // The types must be identical, so an int compared with an int? is reported as a type
            // mismatch instead of being compared.
            if (validationContext.ObjectType.GetProperty(validationContext.MemberName).PropertyType != otherProperty.PropertyType)
            {
                return new ValidationResult(string.Format("The types of {0} and {1} must be the same.", validationContext.DisplayName, otherPropertyName));
            }

            otherDisplayName = DisplayNameHelper.GetDisplayName(otherProperty);
            object otherPropertyValue = otherProperty.GetValue(validationContext.ObjectInstance, null);

            // A missing other value also passes, so the rule only applies when both sides are set.
            if (otherPropertyValue == null)
            {
                return null;
            }

            if (comparison == Comparison.IsEqualTo)
            {
                if (object.Equals(value, otherPropertyValue))
                {
                    return null;
                }
            }
            else if (comparison == Comparison.IsNotEqualTo)
            {
                if (!object.Equals(value, otherPropertyValue))
                {
                    return null;
                }
            }
            else
            {
                // Both values must implement IComparable; because the types were already checked
                // to be equal, the check on one side normally settles the other.
                if (value is IComparable && otherPropertyValue is IComparable)
                {
                    // The result is negative when value sorts first, zero when equal and positive
                    // when after. For value 5 and other 3 it is positive, so IsGreaterThan and
                    // IsGreatThanOrEqualTo pass.
                    int iComparerResult = System.Collections.Comparer.Default.Compare(value, otherPropertyValue);

                    switch (comparison)
                    {
                        case (Comparison.IsGreaterThan) :
                            if (iComparerResult > 0) return null;
                            break;

                        case (Comparison.IsLessThan) :
                            if (iComparerResult < 0) return null;
                            break;

                        case (Comparison.IsGreatThanOrEqualTo) :
                            if (iComparerResult >= 0) return null;
                            break;

                        case (Comparison.IsLessThanOrEqualTo) :
                            if (iComparerResult <= 0) return null;
                            break;
                    }
                }
                else
                {
                    return new ValidationResult(string.Format("{0} and {1} must both implement IComparable", validationContext.DisplayName, otherPropertyName));
                }
            }

            // Reached by every failed comparison, including a Comparison value outside the six
            // listed members.
            return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
        }

        public override string FormatErrorMessage(string name)
        {
            string comparisonDescription = null;
            switch (comparison)
            {
                case (Comparison.IsEqualTo) :
                    comparisonDescription = "gelijk is aan";
                    break;

                case (Comparison.IsNotEqualTo) :
                    comparisonDescription = "ongelijk is aan";
                    break;

                case (Comparison.IsGreaterThan) :
                    comparisonDescription = "groter is dan";
                    break;

                case (Comparison.IsLessThan) :
                    comparisonDescription = "kleiner is dan";
                    break;

                case (Comparison.IsGreatThanOrEqualTo) :
                    comparisonDescription = "groter of gelijk is aan";
                    break;

                case (Comparison.IsLessThanOrEqualTo) :
                    comparisonDescription = "kleiner of gelijk is aan";
                    break;
            }

            // Only a Comparison value outside the listed members leaves the description unset, and
            // then no message text is produced.
            if (string.IsNullOrWhiteSpace(comparisonDescription))
            {
                return null;
            }
            else
            {
                return string.Format(ErrorMessage, name, comparisonDescription, otherDisplayName);
            }
        }
        /// <summary>
        /// The member names are matched by both switches above; IsGreatThanOrEqualTo keeps its
        /// spelling, and renaming it means changing both switches.
        /// </summary>
        public enum Comparison
        {
            IsEqualTo,
            IsNotEqualTo,
            IsGreaterThan,
            IsLessThan,
            IsGreatThanOrEqualTo,
            IsLessThanOrEqualTo
        }

        #region Localize the error message
        /// <summary>
        /// The static initializer runs before the first constructor call, so each new attribute
        /// copies this resource text into ErrorMessage.
        /// </summary>
        private static string ErrorMessageText = ValidationMessages.Compare;
        #endregion
    }
}
