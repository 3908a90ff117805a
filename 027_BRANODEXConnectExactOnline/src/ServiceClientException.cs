using System;

namespace BRANODEX.Connect.ExactOnline
{
	/// <summary>
	/// The service answered with an error message; the message is its text.
	/// </summary>
	public class ServiceClientException : Exception
	{
		public ServiceClientException(string message) : base(message)
		{
		}
	}
}
