/*
 * Defines three exception types that share KvkClientException as their base, so callers can catch
 * them together or one kind at a time. Each type offers the same four constructors. They pair a
 * message with an optional inner exception and an optional sequence of errors, and pass every
 * argument unchanged to the matching base constructor. No type adds fields or logic of its own.
 */
using System;
using System.Collections.Generic;

using ContractError = BRANODEX.Kvk.Error;

namespace BRANODEX.Kvk {
  public class InvalidRequestException : KvkClientException {
    public InvalidRequestException(string message) : base(message) {
    }

    /// <summary>
    /// The errors sequence holds BRANODEX.Kvk.Error items through the ContractError alias.
    /// </summary>
    public InvalidRequestException(string message, IEnumerable<ContractError> errors) : base(message, errors) {
    }

    public InvalidRequestException(string message, Exception innerException) : base(message, innerException) {
    }

    /// <summary>
    /// Argument order is message, inner exception, then errors, in every class.
    /// </summary>
    public InvalidRequestException(string message, Exception innerException, IEnumerable<ContractError> errors) : base(message, innerException, errors) {
    }
  }

  public class ServiceException : KvkClientException {
    public ServiceException(string message) : base(message) {
    }

    public ServiceException(string message, IEnumerable<ContractError> errors) : base(message, errors) {
    }

    public ServiceException(string message, Exception innerException) : base(message, innerException) {
    }

    public ServiceException(string message, Exception innerException, IEnumerable<ContractError> errors) : base(message, innerException, errors) {
    }
  }

  public class ServiceNotAvailableException : KvkClientException {
    public ServiceNotAvailableException(string message) : base(message) {
    }

    public ServiceNotAvailableException(string message, IEnumerable<ContractError> errors) : base(message, errors) {
    }

    public ServiceNotAvailableException(string message, Exception innerException) : base(message, innerException) {
    }

    public ServiceNotAvailableException(string message, Exception innerException, IEnumerable<ContractError> errors) : base(message, innerException, errors) {
    }
  }
}
