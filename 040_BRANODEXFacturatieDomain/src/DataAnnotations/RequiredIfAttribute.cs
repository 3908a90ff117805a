using System;

namespace BRANODEX.Facturatie.Domain.DataAnnotations
{
    /// <summary>
    /// Makes the decorated member required only while another property of the same object
    /// compares to the given value; the rule itself is the domain's RequiredIf.
    /// </summary>
    [AttributeUsage(AttributeTargets.Field | AttributeTargets.Property, AllowMultiple = false)]
    public class RequiredIfAttribute : BRANODEX.Domain.DataAnnotations.RequiredIfAttribute
    {
        public RequiredIfAttribute(string otherPropertyName, Comparison comparison, object targetValue)
            : base(otherPropertyName, (BRANODEX.Domain.DataAnnotations.Comparison)comparison, targetValue)
        {
            ErrorMessageResourceType = typeof(Resources.ValidationMessages);
            ErrorMessageResourceName = nameof(Resources.ValidationMessages.Required);
        }

        public new enum Comparison
        {
            IsEqualTo = BRANODEX.Domain.DataAnnotations.Comparison.IsEqualTo,
            IsNotEqualTo = BRANODEX.Domain.DataAnnotations.Comparison.IsNotEqualTo
        }
    }
}
