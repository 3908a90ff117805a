using System;

namespace BRANODEX
{
  /// <summary>
  /// Base of the exceptions that the services throw with a message meant for the user.
  /// </summary>
  [Serializable]
  public class ServiceException : Exception
  {
    public ServiceException(string message) : base(message) { }
    public ServiceException(string message, Exception innerException) : base(message, innerException) { }
  }
}
