/*
 * Checks a string member's trimmed length against optional bounds and builds localized messages.
 * IsValid sets ErrorMessageResourceName to the key of the first rule that fails.
 * FormatErrorMessage switches on that key to add the limit and the plural suffix to the display
 * name.
 */
using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.File.Registration
{
	[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Parameter)]
	public class LocalizedStringLengthAttribute : ValidationAttribute
	{
		#region Properties

		public bool IsRequired
		{
			get; set;
		}

		public int MinimumLength
		{
			get; set;
		}

		public int MaximumLength
		{
			get; set;
		}

		#endregion

		#region Methods

		protected override ValidationResult IsValid(object value, ValidationContext validationContext)
		{
			// Only null counts as missing here; whitespace-only text trims to an empty string, so
			// it passes when IsRequired is set with no MinimumLength, and it fails only the
			// minimum-length check.
			var text = ((string)value)?.Trim();

			if (text == null)
			{
				if (IsRequired)
				{
					ErrorMessageResourceName = "ErrorMessage_Required";
					return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
				}
				else if (MinimumLength > 0)
				{
					ErrorMessageResourceName = "ErrorMessage_StringLength_MinimumLength";
					return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
				}

				return ValidationResult.Success;
			}

			if (MinimumLength > 0 && text.Length < MinimumLength)
			{
				ErrorMessageResourceName = "ErrorMessage_StringLength_MinimumLength";
				return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
			}

			// A MaximumLength of 0 means no upper bound; with 5, "abcdef" fails and the message
			// gets 5 and "s".
			if (MaximumLength > 0 && text.Length > MaximumLength)
			{
				ErrorMessageResourceName = "ErrorMessage_StringLength_MaximumLength";
				return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
			}

			return ValidationResult.Success;
		}

		public override string FormatErrorMessage(string displayName)
		{
			return ErrorMessageResourceName switch
			{
				"ErrorMessage_StringLength_MinimumLength" => string.Format(LocalizationSource.Instance[ErrorMessageResourceName], displayName, MinimumLength, MinimumLength == 1 ? "" : "s"),
				"ErrorMessage_StringLength_MaximumLength" => string.Format(LocalizationSource.Instance[ErrorMessageResourceName], displayName, MaximumLength, MaximumLength == 1 ? "" : "s"),
				_ => string.Format(LocalizationSource.Instance[ErrorMessageResourceName], displayName),
			};
		}

		#endregion
	}
}
