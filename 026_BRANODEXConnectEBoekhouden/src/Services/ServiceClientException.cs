/*
 * Exception for errors the service reports, with the description as its message and the code kept
 * in ErrorCode.
 */
using System;

namespace BRANODEX.Connect.EBoekhouden.Services
{
  public class ServiceClientException : Exception
  {
    public ServiceClientException(string code, string description)
      : base(description)
    {
      ErrorCode = code;
    }

    public string ErrorCode { get; }
  }
}
