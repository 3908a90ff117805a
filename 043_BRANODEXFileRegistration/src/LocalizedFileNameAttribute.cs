/*
 * Validates a string member as a single file name and builds localized error messages. IsValid
 * trims the value and treats null, empty or whitespace as missing. It then checks, in order, the
 * required rule, the length limits and the characters from Path.GetInvalidFileNameChars, and it
 * stops at the first failure. Each failure first sets ErrorMessageResourceName, and for bad
 * characters also _invalidCharacters, before it calls FormatErrorMessage. FormatErrorMessage
 * switches on that key to choose its format arguments, so this setting must come before the call.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.IO;
using System.Linq;
using System.Collections.Generic;

namespace BRANODEX.File.Registration
{
	[AttributeUsage(AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Parameter)]
	public class LocalizedFileNameAttribute : ValidationAttribute
	{
		#region Properties

		/// <summary>
		/// Invalid characters found in the last value rejected for its characters, read by
		/// FormatErrorMessage for the file-name message; it is replaced only when a value fails the
		/// character check.
		/// </summary>
		private IEnumerable<char> _invalidCharacters = Enumerable.Empty<char>();

		public virtual bool IsRequired
		{
			get; set;
		}

		public virtual int MinimumLength
		{
			get; set;
		}

		public virtual int MaximumLength
		{
			get; set;
		}

		#endregion

		#region Ctors

		public LocalizedFileNameAttribute()
		{
			// Gives FormatErrorMessage a key to switch on even before any validation has run.
			ErrorMessageResourceName = "ErrorMessage_FileName";
		}

		#endregion

		#region Methods

		protected override ValidationResult IsValid(object value, ValidationContext validationContext)
		{
			var fileName = string.IsNullOrWhiteSpace(value as string) ? null : (value as string).Trim();

			if (fileName == null)
			{
				if (IsRequired)
				{
					ErrorMessageResourceName = "ErrorMessage_Required";
					return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
				}
				else if (MinimumLength > 0)
				{
					// A missing value that isn't required still fails when a minimum length is
					// set, and it is reported as too short.
					ErrorMessageResourceName = "ErrorMessage_StringLength_MinimumLength";
					return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
				}

				return ValidationResult.Success;
			}

			// Lengths count trimmed characters, and a limit of 0 or less turns its check off: with
			// MinimumLength 3, "  ab " becomes "ab" of length 2 and fails.
			if (MinimumLength > 0 && fileName.Length < MinimumLength)
			{
				ErrorMessageResourceName = "ErrorMessage_StringLength_MinimumLength";
				return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
			}

			if (MaximumLength > 0 && fileName.Length > MaximumLength)
			{
				ErrorMessageResourceName = "ErrorMessage_StringLength_MaximumLength";
				return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
			}

			// Keeps each invalid character that occurs in the name, in the order
			// Path.GetInvalidFileNameChars returns them; on Windows "a<b?" yields '<' and '?'.
			var invalidCharacters = Path.GetInvalidFileNameChars().Where(invalidCharacter => fileName.Contains(invalidCharacter)).ToArray();
			if (invalidCharacters.Any())
			{
				ErrorMessageResourceName = "ErrorMessage_FileName";
				_invalidCharacters = invalidCharacters;
				return new ValidationResult(FormatErrorMessage(validationContext.DisplayName));
			}

			return ValidationResult.Success;
		}

		public override string FormatErrorMessage(string displayName)
		{
			// {0} is the display name and {1} the limit or the comma-joined characters, while {2}
			// is "s" unless the limit is 1, so MaximumLength 1 gets an empty suffix.
			return ErrorMessageResourceName switch
			{
				"ErrorMessage_StringLength_MinimumLength" => string.Format(LocalizationSource.Instance[ErrorMessageResourceName], displayName, MinimumLength, MinimumLength == 1 ? "" : "s"),
				"ErrorMessage_StringLength_MaximumLength" => string.Format(LocalizationSource.Instance[ErrorMessageResourceName], displayName, MaximumLength, MaximumLength == 1 ? "" : "s"),
				"ErrorMessage_FileName" => string.Format(LocalizationSource.Instance[ErrorMessageResourceName], displayName, string.Join(", ", _invalidCharacters)),
				_ => string.Format(LocalizationSource.Instance[ErrorMessageResourceName], displayName),
			};
		}

		#endregion
	}
}
