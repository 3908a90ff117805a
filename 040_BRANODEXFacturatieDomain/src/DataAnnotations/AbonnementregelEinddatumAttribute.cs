/*
 * A property validation attribute that hands the end-date check for a subscription line to
 * AbonnementregelEinddatumValidator, along with the object being validated.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain.DataAnnotations
{
    [AttributeUsage(AttributeTargets.Property, AllowMultiple = false, Inherited = true)]
    public class AbonnementregelEinddatumAttribute : ValidationAttribute
    {
        public AbonnementregelEinddatumAttribute() : base()
        {
        }

        protected override ValidationResult IsValid(object value, ValidationContext validationContext)
        {
            var abonnementregel = validationContext.ObjectInstance as Abonnementregel;
            // The direct cast accepts null or a boxed DateTime; a value of any other type throws
            // InvalidCastException.
            var einddatum = (DateTime?)value;

            if (!AbonnementregelEinddatumValidator.IsValid(abonnementregel, einddatum))
            {
                // ErrorMessageString fills its {0} placeholder with the property's display name.
                return new ValidationResult(string.Format(ErrorMessageString, validationContext.DisplayName));
            }

            return ValidationResult.Success;
        }
    }
}
