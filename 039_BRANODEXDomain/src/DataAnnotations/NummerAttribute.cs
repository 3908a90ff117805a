using System;
using System.ComponentModel.DataAnnotations;
using System.Text.RegularExpressions;

namespace BRANODEX.Domain.DataAnnotations
{
    /// <summary>
    /// Base of the number checks (KvK, BTW): the value must match the Dutch pattern, but only while
    /// the named bool property is true (or always, when no property is named). Empty values pass.
    /// </summary>
    public abstract class NummerAttribute : ValidationAttribute
    {
        private readonly string _pattern;

        protected NummerAttribute(string pattern, string conditionPropertyName)
        {
            _pattern = pattern;
            ConditionPropertyName = conditionPropertyName;
        }

        public string ConditionPropertyName { get; }

        protected override ValidationResult IsValid(object value, ValidationContext validationContext)
        {
            var text = value as string;
            if (string.IsNullOrWhiteSpace(text))
                return ValidationResult.Success;

            if (ConditionPropertyName != null)
            {
                var property = validationContext.ObjectType.GetProperty(ConditionPropertyName);
                if (property != null && !Equals(property.GetValue(validationContext.ObjectInstance, null), true))
                    return ValidationResult.Success;
            }

            if (Regex.IsMatch(text.Replace(" ", ""), _pattern))
                return ValidationResult.Success;

            return new ValidationResult(FormatErrorMessage(validationContext.DisplayName),
                validationContext.MemberName == null ? null : new[] { validationContext.MemberName });
        }
    }

    [AttributeUsage(AttributeTargets.Property, AllowMultiple = false, Inherited = true)]
    public class KvkNummerAttribute : NummerAttribute
    {
        public KvkNummerAttribute() : base(RegularExpressions.KvkNummer, null) { }
        public KvkNummerAttribute(string conditionPropertyName) : base(RegularExpressions.KvkNummer, conditionPropertyName) { }
    }

    [AttributeUsage(AttributeTargets.Property, AllowMultiple = false, Inherited = true)]
    public class BtwNummerAttribute : NummerAttribute
    {
        public BtwNummerAttribute() : base(RegularExpressions.BtwNummer, null) { }
        public BtwNummerAttribute(string conditionPropertyName) : base(RegularExpressions.BtwNummer, conditionPropertyName) { }
    }
}
