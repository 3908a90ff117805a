/*
 * Turns a service cError into an exception: a non-empty LastErrorCode throws
 * ServiceClientException with that code and description, otherwise nothing happens.
 */
using System;
using BRANODEX.Connect.EBoekhouden.ServiceReference;

namespace BRANODEX.Connect.EBoekhouden.Services
{
  internal static class ErrorMessageExtensions
  {
    public static void ThrowOnError(this cError error)
    {
      if (error == null) throw new ArgumentNullException("error");

      if (!string.IsNullOrEmpty(error.LastErrorCode))
      {
        throw new ServiceClientException(error.LastErrorCode, error.LastErrorDescription);
      }
    }
  }
}
