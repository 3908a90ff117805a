/*
 * Validates a string member as a path and builds localized error messages. IsValid trims the value
 * and accepts a missing one unless IsRequired is set. It then rejects text longer than
 * MaximumLength and text that holds any character from Path.GetInvalidPathChars, and it stops at
 * the first failure. IsValid sets the resource key and the invalid-character list before
 * FormatErrorMessage reads them to pick its arguments.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.IO;
using System.Linq;
using System.Collections.Generic;
using System.Reflection;

namespace BRANODEX.File.Registration
{
	[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Parameter)]
	public class LocalizedPathAttribute : ValidationAttribute
	{
		#region Properties

		private IEnumerable<char> _invalidCharacters = Enumerable.Empty<char>();

		public bool IsRequired
		{
			get; set;
		}

		/// <summary>
		/// Reads the non-public static MaxPath field of Path by reflection on every access, and
		/// uses 260 when that field is absent or not an int.
		/// </summary>
		public int MaximumLength => (typeof(Path).GetField("MaxPath", BindingFlags.Static | BindingFlags.NonPublic | BindingFlags.GetField)?.GetValue(null) as int?).GetValueOrDefault(260);

		#endregion

		#region Methods

		protected override ValidationResult IsValid(object value, ValidationContext validationContext)
		{
			var path = string.IsNullOrWhiteSpace(value as string) ? null : (value as string).Trim();

			if (path == null)
			{
				if (IsRequired)
				{
					ErrorMessageResourceName = "ErrorMessage_Required";
					return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
				}

				return ValidationResult.Success;
			}

			if (MaximumLength > 0 && path.Length > MaximumLength)
			{
				ErrorMessageResourceName = "ErrorMessage_StringLength_MaximumLength";
				return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
			}

			// This list is overwritten for every value that reaches this step, so a value that
			// passes leaves it empty.
			_invalidCharacters = Path.GetInvalidPathChars().Where(invalidCharacter => path.Contains(invalidCharacter)).ToArray();
			if (_invalidCharacters.Any())
			{
				ErrorMessageResourceName = "ErrorMessage_Path";
				return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
			}

			return ValidationResult.Success;
		}

		public override string FormatErrorMessage(string displayName)
		{
			// {2} is the plural suffix, which is empty only when MaximumLength is 1.
			return ErrorMessageResourceName switch
			{
				"ErrorMessage_StringLength_MaximumLength" => string.Format(LocalizationSource.Instance[ErrorMessageResourceName], displayName, MaximumLength, MaximumLength == 1 ? "" : "s"),
				"ErrorMessage_Path" => string.Format(LocalizationSource.Instance[ErrorMessageResourceName], displayName, string.Join(", ", _invalidCharacters)),
				_ => string.Format(LocalizationSource.Instance[ErrorMessageResourceName], displayName),
			};
		}

		#endregion
	}
}
