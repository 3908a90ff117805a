/*
 * Fails a value that is null or equal to MissingValue, and reports it with the localized required
 * message and the member's display name.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.File.Registration
{
	[AttributeUsage(AttributeTargets.All, AllowMultiple = true)]
	public class LocalizedRequiredAttribute : ValidationAttribute
	{
		#region Properties

		public object MissingValue
		{
			get; set;
		}

		#endregion

		#region Methods

		protected override ValidationResult IsValid(object value, ValidationContext validationContext)
		{
			// Equals compares by value, so a boxed 0 set as MissingValue rejects an int member
			// holding 0.
			if (value == null || Equals(value, MissingValue))
			{
				ErrorMessageResourceName = "ErrorMessage_Required";
				return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
			}

			return ValidationResult.Success;
		}

		public override string FormatErrorMessage(string displayName)
		{
			return string.Format(LocalizationSource.Instance[ErrorMessageResourceName],
				displayName);
		}

		#endregion
	}
}
