/*
 * Turns exceptions from CRM and portal client calls into user-facing dialogs, and returns true
 * when a handler has dealt with the exception. HandleCrmClientException tries the specific
 * handlers in a fixed order and stops at the first one that returns true. HandleException comes
 * last; it logs the exception, shows a generic error and always returns true, so the chain as a
 * whole never returns false. Canceled operations are treated as handled without showing anything.
 * FormatValidationFailedException builds a separate multi-line message from a set of validation
 * results.
 */
using System;
using System.Net.Http;
using System.Net.Sockets;
using System.Text;

using BRANODEX.Online.Crm;
using BRANODEX.Services;
using UserInterface.MVVM;

namespace UserInterface.Online
{
	internal static class ExceptionExtensions
	{
		/// <summary>
		/// The || chain short-circuits, so order matters. HandleException accepts every exception
		/// and must stay last, because any handler placed after it would never run. An empty
		/// licensee number throws ArgumentNullException, the same as a null one.
		/// </summary>
		public static bool HandleCrmClientException(this Exception exception, string licenseeNumber)
		{
			if (exception == null)
			{
				throw new ArgumentNullException(nameof(exception));
			}

			if (string.IsNullOrEmpty(licenseeNumber))
			{
				throw new ArgumentNullException(nameof(licenseeNumber));
			}

			return
				HandleConnectionException(exception, licenseeNumber) ||
				HandleUnauthorizedAccessException(exception, licenseeNumber) ||
				HandleOperationCanceledException(exception) ||
				HandleUserFriendlyException(exception) ||
				HandleException(exception);
		}

		public static bool HandleConnectionException(this Exception exception, string licenseeNumber)
		{
			if (exception == null)
			{
				throw new ArgumentNullException(nameof(exception));
			}

			if (string.IsNullOrEmpty(licenseeNumber))
			{
				throw new ArgumentNullException(nameof(licenseeNumber));
			}

			// Matches only this exact nesting: HttpRequestException wrapping a WebException that
			// wraps a SocketException. A socket error wrapped any other way falls through to the
			// later handlers. The dialog receives the innermost SocketException, not the outer
			// exception.
			if (exception is HttpRequestException httpRequestException &&
			    httpRequestException.InnerException is System.Net.WebException webException &&
			    webException.InnerException is SocketException socketException)
			{
				WindowService.Current.ShowErrorDialog(socketException, $"Het is niet gelukt een verbinding te maken met BRANODEX CRM omgeving {licenseeNumber}.");
				return true;
			}

			return false;
		}

		public static bool HandleUnauthorizedAccessException(this Exception exception, string licenseeNumber)
		{
			if (exception == null)
			{
				throw new ArgumentNullException(nameof(exception));
			}

			if (string.IsNullOrEmpty(licenseeNumber))
			{
				throw new ArgumentNullException(nameof(licenseeNumber));
			}

			if (exception is UnauthorizedAccessException unauthorizedAccessException)
			{
				// This is a message dialog rather than an error dialog. It shows the exception's
				// own Message between blank lines, followed by advice to ask the licensee
				// administrator for changed authorizations.
				WindowService.Current.ShowMessageDialog($"U heeft geen toegang tot BRANODEX CRM omgeving {licenseeNumber}." +
				                                        $"{Environment.NewLine}" +
				                                        $"{Environment.NewLine}" +
				                                        $"Foutmelding: {unauthorizedAccessException.Message}" +
				                                        $"{Environment.NewLine}" +
				                                        $"{Environment.NewLine}" +
				                                        $"Laat eventueel uw autorisaties aanpassen door de licentiebeheerder van deze omgeving.");

				return true;
			}

			return false;
		}

		public static bool HandleUserFriendlyException(this Exception exception)
		{
			if (exception == null)
			{
				throw new ArgumentNullException(nameof(exception));
			}

			if (exception is UserFriendlyException userFriendlyException)
			{
				WindowService.Current.ShowErrorDialog(userFriendlyException, userFriendlyException.Message);
				return true;
			}

			return false;
		}

		public static bool HandleOperationCanceledException(this Exception exception)
		{
			if (exception == null)
			{
				throw new ArgumentNullException(nameof(exception));
			}

			// Returns true without logging or showing a dialog, so a canceled call ends silently.
			return exception is OperationCanceledException;
		}

		public static bool HandleException(this Exception exception)
		{
			if (exception == null)
			{
				throw new ArgumentNullException(nameof(exception));
			}

			// Logging happens before the dialog, so the exception is recorded even while the
			// dialog stays open.
			LoggingService.Current.Log(exception);
			WindowService.Current.ShowErrorDialog(exception);
			return true;
		}

		public static string FormatValidationFailedException(this ValidationFailedException exception, object obj)
		{
			StringBuilder builder = new StringBuilder();
			// When obj is null, the heading omits it; otherwise obj is inserted through its string
			// form. For example, two results give a heading, a blank line, and then " - first
			// message" and " - second message", each on its own line.
			if (obj != null)
			{
				builder.Append("De validatie van ");
				builder.Append(obj);
				builder.AppendLine(" is mislukt:");
			}
			else
			{
				builder.AppendLine("De validatie is mislukt:");
			}

			builder.AppendLine();
			foreach (System.ComponentModel.DataAnnotations.ValidationResult result in exception.ValidationResults)
			{
				builder.Append(" - ");
				builder.AppendLine(result.ErrorMessage);
			}

			return builder.ToString();
		}
	}
}
