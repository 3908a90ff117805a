/*
 * A validation attribute for a BtwCode property. It rejects a code whose reverse-charge status
 * (Verlegd) differs from that of the code on the owning object's BtwType.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain.DataAnnotations
{
    [AttributeUsage(AttributeTargets.Property, AllowMultiple = false, Inherited = true)]
    public class BtwTypeBtwCodeAttribute : ValidationAttribute
    {
        public BtwTypeBtwCodeAttribute() : base()
        {
        }

        protected override ValidationResult IsValid(object value, ValidationContext validationContext)
        {
            var btwCode = value as BtwCode;
            // A null value, or one that is not a BtwCode, passes; only a code that is present is
            // compared.
            if (btwCode == null)
            {
                return ValidationResult.Success;
            }

            var btwTypeBtwCode = validationContext.ObjectInstance as IBtwTypeBtwCode;
            // With no IBtwTypeBtwCode owner, or no code on its BtwType, there is nothing to
            // compare against, so validation succeeds.
            if (btwTypeBtwCode == null || btwTypeBtwCode.BtwType == null || btwTypeBtwCode.BtwType.BtwCode == null)
            {
                return ValidationResult.Success;
            }

            // Fails when exactly one of the two codes is Verlegd. For example, a type code Verlegd
            // with a property code Btw fails, while Btw with Geen passes because neither is
            // Verlegd.
            if ((btwTypeBtwCode.BtwType.BtwCode.TypeIdentifier == BtwCodeTypeIdentifier.Verlegd && btwCode.TypeIdentifier != BtwCodeTypeIdentifier.Verlegd) ||
                (btwTypeBtwCode.BtwType.BtwCode.TypeIdentifier != BtwCodeTypeIdentifier.Verlegd && btwCode.TypeIdentifier == BtwCodeTypeIdentifier.Verlegd))
            {
                return new ValidationResult(string.Format(ErrorMessageString, validationContext.DisplayName));
            }

            return ValidationResult.Success;
        }
    }
}
